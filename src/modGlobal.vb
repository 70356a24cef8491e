''' <summary>
''' Types and helpers shared by the form and the unit commands: the unit's measurement methods,
''' the operating modes, one result and one streamed sample as a unit sends them, and the
''' statistics of the trials.
''' </summary>
Public Module modGlobal

    Public Enum MeasurementMethodType
        Averaging
        Stable
        Streaming
    End Enum

    Public Enum OperatingModeType
        AdHoc
        FixedInteractive
        FullyAutomatic
    End Enum

    ''' <summary>
    ''' One result of Averaging or Stable mode: the unit's address, the subject (animal) and
    ''' experiment numbers the unit was set to, and the grams on the left and right plates.
    ''' </summary>
    Public Structure InCapData
        Public Unit As Integer
        Public Animal As Integer
        Public Experiment As Integer
        Public Left As Double
        Public Right As Double
    End Structure

    ''' <summary>
    ''' One streamed sample: the grams on the left and right plates.
    ''' </summary>
    Public Structure InCapRaw
        Public Left As Double
        Public Right As Double
    End Structure

    ' The result record of Averaging and Stable mode is 96 characters in fixed columns, counted
    ' from 0:
    '    0- 3  "@" and the unit's address, 3 digits
    '    4- 7  a space and the subject (animal) number as SANI set it, 3 digits
    '    8-11  a space and the experiment number as SEXP set it, 3 digits
    '   12-22  a space and the left grams, 10 characters, right-aligned, 2 decimals, "." as point
    '   23-33  a space and the right grams, the same way
    '   34-93  spaces
    '   94-95  CR LF
    ' For example "@001 012 003    1234.50     987.25" followed by 60 spaces and CR LF.
    Public Function TranslateMeasurement(ByVal Record As String) As InCapData
        TranslateMeasurement.Unit = CInt(Record.Substring(1, 3))
        TranslateMeasurement.Animal = CInt(Record.Substring(5, 3))
        TranslateMeasurement.Experiment = CInt(Record.Substring(9, 3))
        TranslateMeasurement.Left = Val(Record.Substring(13, 10))
        TranslateMeasurement.Right = Val(Record.Substring(24, 10))
    End Function

    ''' <summary>
    ''' A streamed sample is the line "left,right" in grams. Val passes over a leading LF or
    ''' spaces.
    ''' </summary>
    Public Function TranslateRaw(ByVal Line As String) As InCapRaw
        Dim Fields() As String = Line.Split(","c)

        TranslateRaw.Left = Val(Fields(0))
        TranslateRaw.Right = Val(Fields(1))
    End Function

    Public Function Average(ByVal Values As List(Of Double)) As Double
        Dim Sum As Double = 0

        For Each Value As Double In Values
            Sum += Value
        Next

        Return Sum / Values.Count
    End Function

    ''' <summary>
    ''' The standard deviation of a sample of trials, divided by n - 1. One trial gives 0.
    ''' </summary>
    Public Function StdDev(ByVal Values As List(Of Double), ByVal Mean As Double) As Double
        Dim Sum As Double = 0

        If Values.Count < 2 Then Return 0

        For Each Value As Double In Values
            Sum += (Value - Mean) ^ 2
        Next

        Return Math.Sqrt(Sum / (Values.Count - 1))
    End Function

End Module

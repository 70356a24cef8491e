''' <summary>
''' The rules the measurement paths rest on, in src/modGlobal.vb.
''' </summary>
Public Class RecordTests

    <Fact>
    Public Sub ResultRecordIsReadFromItsFixedColumnsWithNulsAfterIt()
        ' The record is padded to 94 characters before its CR LF and is followed by 40 NUL
        ' characters, so each value has to come from its column position and the NULs have to be
        ' ignored.
        Dim Record As String = "@003 012 004    1234.50     987.25".PadRight(94) & vbCrLf & New String(ControlChars.NullChar, 40)

        Dim Data As InCapData = TranslateMeasurement(Record)

        Assert.Equal(3, Data.Unit)
        Assert.Equal(12, Data.Animal)
        Assert.Equal(4, Data.Experiment)
        Assert.Equal(1234.5, Data.Left)
        Assert.Equal(987.25, Data.Right)
    End Sub

    <Fact>
    Public Sub StreamedLineKeepsItsLeadingLineFeedAndSpaces()
        Dim Raw As InCapRaw = TranslateRaw(vbLf & "  12.50,7.25")

        Assert.Equal(12.5, Raw.Left)
        Assert.Equal(7.25, Raw.Right)
    End Sub

    <Fact>
    Public Sub StandardDeviationIsThatOfASampleOfTrials()
        Dim Trials As New List(Of Double) From {2, 4, 4, 4, 5, 5, 7, 9}

        Assert.Equal(5.0, Average(Trials))
        ' The mean is 5 and the squared deviations sum to 32; dividing by n - 1 = 7 gives
        ' sqrt(32/7), about 2.14, and not the population value of 2.
        Assert.Equal(Math.Sqrt(32 / 7), StdDev(Trials, 5.0), 10)
        ' A single trial gives 0, even though n - 1 is zero there.
        Assert.Equal(0.0, StdDev(New List(Of Double) From {3.5}, 3.5))
    End Sub

End Class

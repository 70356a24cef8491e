''' <summary>
''' The grid of the subjects and of the experiments, where the user types new rows into the grid's
''' new row. Mono's DataGridView calls the data source's AddNew as soon as its current cell enters
''' the new row, cancels itself on the way and calls AddNew again, which leaves an empty row in the
''' table. It also enters the new row when the list merely changes (a file read, an import), and
''' the row it then holds pending keeps it from showing the rows read. So where the current cell is
''' on the new row when OnUserAddedRow runs, which .NET never has, this grid calls no AddNew: only
''' when the user begins to type into the new row does it add a row to the table and move the edit
''' onto it, and it takes that row out again once the user has left it without typing anything.
''' </summary>
Public Class EntryGrid
    Inherits DataGridView

    Private AddedRow As DataRow
    Private AddedValues() As Object

    Protected Overrides Sub OnUserAddedRow(ByVal e As DataGridViewRowEventArgs)
        If CurrentCell Is Nothing OrElse CurrentCell.RowIndex <> NewRowIndex Then MyBase.OnUserAddedRow(e)
    End Sub

    Protected Overrides Sub OnCellBeginEdit(ByVal e As DataGridViewCellCancelEventArgs)
        Dim View As DataView = CType(CType(BindingContext(DataSource, DataMember), CurrencyManager).List, DataView)

        ' On .NET the new row already stands for a row that the grid added to the view.
        If e.RowIndex <> NewRowIndex OrElse View.Count > NewRowIndex Then
            MyBase.OnCellBeginEdit(e)
            Exit Sub
        End If
        e.Cancel = True

        AddedRow = View.Table.NewRow()
        AddedValues = AddedRow.ItemArray
        Try
            View.Table.Rows.Add(AddedRow)
        Catch Ex As ConstraintException
            ' Another row already holds the new row's empty values, such as a subject without a
            ' name: reported as the grid reports a rejected entry.
            AddedRow = Nothing
            CurrentCell = Rows(NewRowIndex - 1).Cells(e.ColumnIndex)
            OnDataError(True, New DataGridViewDataErrorEventArgs(Ex, e.ColumnIndex, NewRowIndex - 1, DataGridViewDataErrorContexts.Commit))
            Exit Sub
        End Try
        CurrentCell = Rows(NewRowIndex - 1).Cells(e.ColumnIndex)
        BeginEdit(True)
    End Sub

    Protected Overrides Sub OnRowLeave(ByVal e As DataGridViewCellEventArgs)
        MyBase.OnRowLeave(e)
        If AddedRow IsNot Nothing Then BeginInvoke(New MethodInvoker(AddressOf RemoveUntypedRow))
    End Sub

    ''' <summary>
    ''' Mono also raises Leave when the focus stays in the grid, as when the form is activated
    ''' again after a message box: the grid would then end the edit once more and refuse a bad
    ''' value again with a new message. A leave counts only when the form's active control lies
    ''' outside the grid.
    ''' </summary>
    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        Dim Active As Control = FindForm()

        Do While TypeOf Active Is ContainerControl AndAlso CType(Active, ContainerControl).ActiveControl IsNot Nothing
            Active = CType(Active, ContainerControl).ActiveControl
        Loop
        If Active Is Me OrElse Contains(Active) Then Exit Sub
        MyBase.OnLeave(e)
        If AddedRow IsNot Nothing Then BeginInvoke(New MethodInvoker(AddressOf RemoveUntypedRow))
    End Sub

    ''' <summary>
    ''' Takes out the row added for the user once the user is elsewhere and none of its values was
    ''' typed.
    ''' </summary>
    Private Sub RemoveUntypedRow()
        Dim Column As Integer = CurrentCellAddress.X

        If IsCurrentCellInEditMode OrElse Not Untyped() Then Exit Sub
        If ContainsFocus AndAlso CurrentRow IsNot Nothing AndAlso CurrentRow.DataBoundItem IsNot Nothing Then
            If CType(CurrentRow.DataBoundItem, DataRowView).Row Is AddedRow Then Exit Sub
        End If

        AddedRow.Delete()
        AddedRow = Nothing
        ' Mono drops the current cell when the row above it goes.
        If CurrentCell Is Nothing AndAlso Column >= 0 Then CurrentCell = Rows(NewRowIndex).Cells(Column)
    End Sub

    ''' <summary>
    ''' Whether the row added for the user is still in the table with none of its values typed.
    ''' </summary>
    Private Function Untyped() As Boolean
        If AddedRow Is Nothing OrElse AddedRow.RowState = DataRowState.Detached Then Return False
        For i As Integer = 0 To AddedValues.Length - 1
            If Not Object.Equals(AddedRow(i), AddedValues(i)) Then Return False
        Next
        Return True
    End Function

End Class

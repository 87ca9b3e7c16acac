''' <summary>
''' The grid of both tables. Under Mono it adds the data row for the "*" new row itself, when an
''' edit begins there: Mono's DataGridView adds rows through the binding as soon as the current cell
''' lands on the new row, keeps the first, empty one and loses what is typed. On .NET it is a plain
''' DataGridView.
''' </summary>
Public Class DAVGrid
    Inherits DataGridView

    Private Shared ReadOnly UnterMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    Protected Overrides Sub OnUserAddedRow(e As DataGridViewRowEventArgs)
        If Not UnterMono OrElse DataSource Is Nothing Then
            MyBase.OnUserAddedRow(e)
        ElseIf CurrentCell IsNot Nothing AndAlso CurrentCell.RowIndex <> NewRowIndex Then
            ' Mono has moved the binding's position, and with it the current cell, to the last row.
            CurrentCell = Rows(NewRowIndex).Cells(CurrentCell.ColumnIndex)
        End If
    End Sub

    Protected Overrides Sub OnCellBeginEdit(e As DataGridViewCellCancelEventArgs)
        If UnterMono AndAlso DataSource IsNot Nothing AndAlso Rows(e.RowIndex).DataBoundItem Is Nothing Then
            ' A click alone adds no row; typing does.
            e.Cancel = True
            If Control.MouseButtons = MouseButtons.None Then
                Dim table As DataTable = DataSource
                table.Rows.Add(table.NewRow())
                CurrentCell = Rows(NewRowIndex - 1).Cells(e.ColumnIndex)
                BeginEdit(True)
            End If
        Else
            MyBase.OnCellBeginEdit(e)
        End If
    End Sub

End Class

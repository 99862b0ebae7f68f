''' <summary>Helpers the window tests share.</summary>
Public Module TestHelp

    ''' <summary>Answers the island dialog (Dialog4kaku) with "Outside only".</summary>
    Public Sub OutsideOnly(ByVal d As Form)
        CType(d, Dialog4kaku).RbtnSoto.Checked = True
        CType(d, Dialog4kaku).OK_Button.PerformClick()
    End Sub

    ''' <summary>The grid's rows (not the new row) as text, the cell values separated by spaces.</summary>
    Public Function GridRows(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join(" ", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))).ToArray()
    End Function

End Module

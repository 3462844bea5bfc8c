''' <summary>
''' The grid class of dgv and dgv2. Form1 uses only DataGridView's own members on it. Form1 copies
''' a choice to every channel from CellParsing, which Windows' grid raises when an edit is
''' committed; Mono's grid never raises it, so under Mono it is raised from the commit's
''' validation, with the edited value.
''' </summary>
Public Class DataGridViewPlus
    Inherits DataGridView

    Private Shared ReadOnly noCellParsing As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    Protected Overrides Sub OnCellValidating(ByVal e As DataGridViewCellValidatingEventArgs)
        MyBase.OnCellValidating(e)
        If noCellParsing AndAlso Not e.Cancel AndAlso IsCurrentCellInEditMode Then
            OnCellParsing(New DataGridViewCellParsingEventArgs(e.RowIndex, e.ColumnIndex, e.FormattedValue,
                                                               CurrentCell.ValueType, CurrentCell.InheritedStyle))
        End If
    End Sub
End Class

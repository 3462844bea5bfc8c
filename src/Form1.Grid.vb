' Handles the channel grid and the model radio buttons. Combo columns drop open as soon as a cell
' is entered. A picked item is committed the moment its list closes. When the all-channels box is
' ticked, a parsed value is copied down the whole column, with fixed rows then reset for the 351
' categories. Model radio changes are routed to ModelChanged.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic.ApplicationServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sending F4 opens the combo list of the entered cell, so one click shows the choices without
    ''' a second click on the arrow.
    ''' </summary>
    Private Sub dgv_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgv.CellEnter
        ' The double negation is true when the column is pow, uc, scrCode, scrType, scrEx, skip or
        ' chAssign, and false for any other column.
        If Not (sender.Columns(e.ColumnIndex).Name <> "pow" _
            AndAlso sender.Columns(e.ColumnIndex).Name <> "uc" _
            AndAlso sender.Columns(e.ColumnIndex).Name <> "scrCode" _
            AndAlso sender.Columns(e.ColumnIndex).Name <> "scrType" _
            AndAlso sender.Columns(e.ColumnIndex).Name <> "scrEx" _
            AndAlso sender.Columns(e.ColumnIndex).Name <> "skip") _
            OrElse sender.Columns(e.ColumnIndex).Name = "chAssign" Then
            SendKeys.Send("{F4}")
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless the all-channels box is ticked. The parsed text is then written into
    ''' every row of the current column, the current row included. For example, an edit in column 3
    ''' under CAT_467N sets rows 0 through CH_467N_MAX minus 1 of column 3. Column 0 is never
    ''' filled, because every loop starts at 1.
    ''' </summary>
    Private Sub dgv_CellParsing(sender As Object, e As DataGridViewCellParsingEventArgs) Handles dgv.CellParsing
        If chkAllch.Checked = False Then Exit Sub
        Dim strValue As String = e.Value
        Dim intRowIndex As Integer
        Dim intColIndex As Integer

        '-----------------------------------------
        GetSelectedModelType()

        ' The category picks both the row count and the highest column that is filled: 7 for the
        ' 467 categories and 6 for the 351 ones. An edit in any other column changes nothing.
        If selectedCat = CAT_467N Then
            For intColIndex = 1 To 7
                If dgv.CurrentCell.ColumnIndex = intColIndex Then
                    For intRowIndex = 1 To CH_467N_MAX
                        dgv(intColIndex, intRowIndex - 1).Value = strValue
                    Next
                End If
            Next
        ElseIf selectedCat = CAT_467E Then
            For intColIndex = 1 To 7
                If dgv.CurrentCell.ColumnIndex = intColIndex Then
                    For intRowIndex = 1 To CH_467E_MAX
                        dgv(intColIndex, intRowIndex - 1).Value = strValue
                    Next
                End If
            Next
        ElseIf selectedCat = CAT_351N Then
            For intColIndex = 1 To 6
                If dgv.CurrentCell.ColumnIndex = intColIndex Then
                    For intRowIndex = 1 To CH_351N_MAX
                        dgv(intColIndex, intRowIndex - 1).Value = strValue
                    Next
                End If
            Next
            '-------------pow-------------------
            For intRowIndex = CH_351N_SKY_MIN To CH_351N_SKY_MAX
                ' This reset runs after the fill, so the sky rows of column 1 always end up
                ' holding strPow(0), even when the edit was made in that column.
                dgv(1, intRowIndex - 1).Value = strPow(0)
            Next
            '-------uc---------------------
            dgv(2, 14).Value = strUC(0)
            ' With the line above, row index 14 has columns 2 to 5 put back to the first entries
            ' of their lists after any all-channels fill.
            dgv(3, 14).Value = strScrCode(0)
            dgv(4, 14).Value = strScrType(0)
            dgv(5, 14).Value = strScrEx(0)
        ElseIf selectedCat = CAT_351E Then
            For intColIndex = 1 To 6
                If dgv.CurrentCell.ColumnIndex = intColIndex Then
                    For intRowIndex = 1 To CH_351E_MAX
                        dgv(intColIndex, intRowIndex - 1).Value = strValue
                    Next
                End If
            Next
            '-------------pow-------------------
            For intRowIndex = CH_351E_SKY_MIN To CH_351E_SKY_MAX
                dgv(1, intRowIndex - 1).Value = strPow(0)
            Next
            '-------uc---------------------
            dgv(2, 14).Value = strUC(0)
            dgv(3, 14).Value = strScrCode(0)
            dgv(4, 14).Value = strScrType(0)
            dgv(5, 14).Value = strScrEx(0)
        End If
    End Sub

    Private Sub dgv_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgv.CellValueChanged

    End Sub

    Private Sub dgv_KeyDown(sender As Object, e As KeyEventArgs) Handles dgv.KeyDown

    End Sub

    Private Sub dgv_LostFocus(sender As Object, e As EventArgs) Handles dgv.LostFocus

    End Sub

    Private Sub dgv_MouseEnter(sender As Object, e As EventArgs) Handles dgv.MouseEnter

    End Sub

    Private Sub dgv_MouseUp(sender As Object, e As MouseEventArgs) Handles dgv.MouseUp

    End Sub

    Private Sub dgv_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgv.EditingControlShowing

        ' Remove an existing event-handler, if present, to avoid  
        ' adding multiple handlers when the editing control is  
        ' reused. 

        Dim comboBox1 As DataGridViewComboBoxEditingControl = TryCast(e.Control, DataGridViewComboBoxEditingControl)
        If comboBox1 IsNot Nothing Then
            ' Removing before adding keeps exactly one handler on a reused editing control. This
            ' works because delegates to the same method on the same form compare equal. Removing
            ' a handler that was never attached has no effect.
            RemoveHandler comboBox1.DropDownClosed, New EventHandler(AddressOf dataGridViewComboBox_DropDownClosed)
            AddHandler comboBox1.DropDownClosed, New EventHandler(AddressOf dataGridViewComboBox_DropDownClosed)
        End If
    End Sub

    Private Sub dataGridViewComboBox_DropDownClosed(sender As Object, e As EventArgs)

        Dim dataGridViewComboBoxEditingControl As DataGridViewComboBoxEditingControl = DirectCast(sender, DataGridViewComboBoxEditingControl)
        ' Marking the cell dirty before EndEdit commits the chosen item as soon as the list
        ' closes, instead of when the user leaves the cell.
        dataGridViewComboBoxEditingControl.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        dataGridViewComboBoxEditingControl.EditingControlDataGridView.EndEdit()
    End Sub

    Private Sub rdoModelS70_CheckedChanged(sender As Object, e As EventArgs) Handles rdoModelS70.CheckedChanged, rdoModelBU70D.CheckedChanged
        ' Before blModelChangedOnceDone is set, ModelChanged also runs when a button is unchecked.
        ' After that, it runs only for the button becoming checked.
        If sender.Checked = True OrElse Not blModelChangedOnceDone Then
            ModelChanged(sender, e)
        End If
    End Sub

    Private Sub rdoModelS71_CheckedChanged(sender As Object, e As EventArgs) Handles rdoModelM60.CheckedChanged, rdoModelBU60D.CheckedChanged, rdoModelS71.CheckedChanged, rdoModelBU71D.CheckedChanged, rdoModelM61.CheckedChanged, rdoModelBU61D.CheckedChanged, rdoModelM62.CheckedChanged, rdoModelS72.CheckedChanged, rdoModelBU61DE.CheckedChanged, rdoModelM61E.CheckedChanged, rdoModelBU71DE.CheckedChanged, rdoModelS71E.CheckedChanged, rdoModelBU60DE.CheckedChanged, rdoModelBU70DE.CheckedChanged, rdoModelM60E.CheckedChanged, rdoModelS70E.CheckedChanged, rdoModelM80.CheckedChanged
        ' Checking only for True means one call per selection, because moving the selection raises
        ' CheckedChanged on both the old and the new button.
        If sender.Checked = True Then
            ModelChanged(sender, e) '20200528 add enclosure
        End If
    End Sub

End Class

' Rebuilds the channel grid and switches the settings controls to match the selected model.
' RefreshControls first calls GetSelectedModelType so that selectedCat is current. It then refills
' dgv only when its row count differs from that category's channel maximum, so a repeat call for
' the same category keeps the existing rows and edits. It next chooses, slot by slot, whether a
' settings checkbox or label is shown, and shows the import-route combo for one distributor name
' only. Finally it adds or removes the Bluetooth tab according to the checked model radio button.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "初期化関係ルーチン"
    Private Sub RefreshControls()
        Dim i As Integer
        Dim rowcount As Integer

        rowcount = dgv.RowCount

        Call GetSelectedModelType()
        '選択データに基づき、行数と見出しを設定する
        If selectedCat = CAT_467N Then
            If dgv.RowCount <> CH_467N_MAX Then
                dgv.Rows.Clear()
                ' The loop counter is 1-based: row i-1 takes header strChNumber467N(i-1), and
                ' InitChData is passed the channel number i.
                For i = 1 To CH_467N_MAX
                    dgv.Rows.Add()
                    dgv.Rows(i - 1).HeaderCell.Value = strChNumber467N(i - 1)
                    Call InitChData(i)
                Next
            End If

        ElseIf selectedCat = CAT_467E Then
            If dgv.RowCount <> CH_467E_MAX Then
                dgv.Rows.Clear()
                For i = 1 To CH_467E_MAX
                    dgv.Rows.Add()
                    dgv.Rows(i - 1).HeaderCell.Value = strChNumber467E(i - 1)
                    Call InitChData(i)
                Next
            End If
        ElseIf selectedCat = CAT_351N Then
            If dgv.RowCount <> CH_351N_MAX Then
                dgv.Rows.Clear()
                For i = 1 To CH_351N_MAX
                    dgv.Rows.Add()
                    dgv.Rows(i - 1).HeaderCell.Value = strChNumber351N(i - 1)
                    Call InitChData(i)
                Next
                ' Each channel from CH_351N_SKY_MIN to CH_351N_SKY_MAX has column 1 of zero-based
                ' row i-1 locked and greyed. Rows.Clear drops this styling, so it is reapplied
                ' only on a rebuild.
                For i = CH_351N_SKY_MIN To CH_351N_SKY_MAX
                    dgv(1, i - 1).ReadOnly = True
                    dgv(1, i - 1).Style.BackColor = Color.Gray
                Next
                ' Row index 14, the fifteenth channel, also has columns 2 to 5 locked and greyed.
                dgv(2, 14).ReadOnly = True
                dgv(3, 14).ReadOnly = True
                dgv(4, 14).ReadOnly = True
                dgv(5, 14).ReadOnly = True

                dgv(2, 14).Style.BackColor = Color.Gray
                dgv(3, 14).Style.BackColor = Color.Gray
                dgv(4, 14).Style.BackColor = Color.Gray
                dgv(5, 14).Style.BackColor = Color.Gray
            End If

        ElseIf selectedCat = CAT_351E Then
            If dgv.RowCount <> CH_351E_MAX Then
                dgv.Rows.Clear()
                For i = 1 To CH_351E_MAX
                    dgv.Rows.Add()
                    dgv.Rows(i - 1).HeaderCell.Value = strChNumber351E(i - 1)
                    Call InitChData(i)
                Next
                ' The 351E branch applies the same locking as 351N, using its own sky range and
                ' the same row 14.
                For i = CH_351E_SKY_MIN To CH_351E_SKY_MAX
                    dgv(1, i - 1).ReadOnly = True
                    dgv(1, i - 1).Style.BackColor = Color.Gray
                Next
                dgv(2, 14).ReadOnly = True
                dgv(3, 14).ReadOnly = True
                dgv(4, 14).ReadOnly = True
                dgv(5, 14).ReadOnly = True

                dgv(2, 14).Style.BackColor = Color.Gray
                dgv(3, 14).Style.BackColor = Color.Gray
                dgv(4, 14).Style.BackColor = Color.Gray
                dgv(5, 14).Style.BackColor = Color.Gray
            End If
        End If
        dgv.Visible = True

        'chkの種別による制御
        For i = 0 To arSettingsLabel.Length - 1 - 6
            ' This loop covers every slot except the last six. 467N and 467E models show the
            ' checkbox and hide the label; other models do the reverse.
            If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                chkSettings(i).Visible = True
                lblSettings(i).Visible = False
            Else
                chkSettings(i).Visible = False
                lblSettings(i).Visible = True
            End If
        Next
        ' This loop covers the last six slots. For example, if Length is 113, it runs over 107 to
        ' 112. The combos and labels are hidden, and the checkboxes are shown only for 467 models.
        For i = arSettingsLabel.Length - 1 - 5 To arSettingsLabel.Length - 1
            cmbSettings(i).Visible = False
            lblSettings(i).Visible = False
            If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                chkSettings(i).Visible = True
            Else
                chkSettings(i).Visible = False
            End If
        Next
        ' Whatever the category, slots 107 to 112 then end with their checkboxes hidden,
        ' overriding the loop above.
        chkSettings(107).Visible = False
        chkSettings(112).Visible = False
        chkSettings(108).Visible = False
        chkSettings(109).Visible = False
        chkSettings(110).Visible = False
        chkSettings(111).Visible = False
        lblSettings(107).Visible = True
        '輸入経路
        If txtDistributor.Text = "サンプル貿易合同会社" Then
            ' The label and combo for slot 112 appear only when the distributor text exactly
            ' matches this name.
            lblSettings(112).Visible = True
            cmbSettings(112).Visible = True
        Else
            lblSettings(112).Visible = False
            cmbSettings(112).Visible = False
        End If

        lblSettings(108).Visible = True
        lblSettings(109).Visible = True
        lblSettings(110).Visible = True
        lblSettings(111).Visible = True

        'Bluetoothの対応
        If rdoModelS71.Checked OrElse rdoModelM61.Checked OrElse rdoModelBU61D.Checked OrElse rdoModelS71E.Checked OrElse rdoModelM61E.Checked OrElse rdoModelBU61DE.Checked Then
            ' A count of three means the Bluetooth tab is already present, so exiting here avoids
            ' adding it a second time.
            If TabControl1.TabCount = 3 Then Exit Sub
            TabControl1.TabPages.Add(TabBluetooth)
        Else
            ' Index 2 is moved to 1 before the Bluetooth tab is removed.
            If TabControl1.SelectedIndex = 2 Then TabControl1.SelectedIndex = 1
            If TabControl1.TabCount = 3 Then TabControl1.TabPages.Remove(TabBluetooth)
        End If

    End Sub

#End Region
End Class

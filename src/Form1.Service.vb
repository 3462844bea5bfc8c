Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '起動PIN
    Private Sub chkMasterPIN_CheckedChanged(sender As Object, e As EventArgs) Handles chkMasterPIN.CheckedChanged
        ' Setting chkMasterPIN.Checked from ExpandPINM raises this handler too, so a read reply
        ' also shows or hides both PIN combos.
        cmbMasterPIN.Visible = chkMasterPIN.Checked
        cmbMasterPINlimit.Visible = chkMasterPIN.Checked
    End Sub

    'セットモードPIN
    Private Sub chkSetmodePIN_CheckedChanged(sender As Object, e As EventArgs) Handles chkSetmodePIN.CheckedChanged
        cmbSetmodePIN.Visible = chkSetmodePIN.Checked
    End Sub

    'オリジナル秘話
    Private Sub chkScrSp_CheckedChanged(sender As Object, e As EventArgs) Handles chkScrSp.CheckedChanged
        grpScrSp.Visible = chkScrSp.Checked
    End Sub

    'チェック一括
    Private Sub btChkAll_Click(sender As Object, e As EventArgs) Handles btChkAll.Click
        ' Entries of chkSettings can be Nothing, and those are skipped rather than dereferenced.
        For Each chk As CheckBox In chkSettings
            If chk IsNot Nothing Then chk.Checked = True
        Next
    End Sub

    Private Sub btCSMclear_Click(sender As Object, e As EventArgs) Handles btCSMclear.Click
        txtCSM.Text = ""
    End Sub

    Private Sub btSERclear_Click(sender As Object, e As EventArgs) Handles btSERclear.Click
        txtSER.Text = ""
    End Sub

    '起動PIN (AL~PINM の応答) を表示
    Private Sub ExpandPINM()
        ' The reply must be exactly five digits: the first four pick the PIN item and the fifth
        ' the limit item. For example "01237" gives index 123 and limit index 7; each combo must
        ' hold enough items or setting SelectedIndex throws. Any other reply clears the check box.
        If Regex.IsMatch(strRx, "^[0-9]{5}$") = True Then
            chkMasterPIN.Checked = True
            cmbMasterPIN.SelectedIndex = Val(Mid(strRx, 1, 4))
            cmbMasterPINlimit.SelectedIndex = Val(Mid(strRx, 5, 1))
        Else
            chkMasterPIN.Checked = False
        End If
    End Sub

    'セットモードPIN (AL~PINS の応答) を表示
    Private Sub ExpandPINS()
        ' Same five-digit format as ExpandPINM, but only the first four digits are used and the
        ' fifth is ignored.
        If Regex.IsMatch(strRx, "^[0-9]{5}$") = True Then
            chkSetmodePIN.Checked = True
            cmbSetmodePIN.SelectedIndex = Val(Mid(strRx, 1, 4))
        Else
            chkSetmodePIN.Checked = False
        End If
    End Sub

    'PINの読み出し (ロック中の無線機からも読める)
    Private Sub btReadPIN_Click(sender As Object, e As EventArgs) Handles btReadPIN.Click
        SetControl(False)
        sio.BAUD_RATE = BR_NML
        SendALmodelName()
        ' The model-name exchange leaves its reply in strRx. "Locked" is accepted as well as "OK",
        ' so the PINs can be read from a locked radio.
        If strRx = "OK" OrElse strRx = "Locked" Then
        Else : GoTo ERR_HANDLE
        End If

        ' Each reply overwrites strRx, which the following Expand call reads, so every send must
        ' come directly before its own Expand call.
        strRx = sio.SioSendData("AL~PINM", 1000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        ExpandPINM()

        strRx = sio.SioSendData("AL~PINS", 1000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        ExpandPINS()
        GoTo QUIT

ERR_HANDLE:
        MsgBox("ERROR")
QUIT:
        ' Both the error path and the normal path end here, so the port is always closed and the
        ' controls are enabled again.
        sio.SioClose()
        SetControl(True)
    End Sub

    '旧ファームのコントラストを初期化: 機種の初期値 (コントラストのバイト) を書いてリセット
    Private Sub btnOldFirmContrast_Click(sender As Object, e As EventArgs) Handles btnOldFirmContrast.Click
        Dim strTmp As String

        SetControl(False)
        sio.BAUD_RATE = BR_NML
        SendALmodelName()
        ' Unlike the PIN read, a "Locked" reply is treated as an error here.
        If strRx <> "OK" Then GoTo ERR_HANDLE

        GetSelectedModelType()
        If selectedCab = CAB_MOBILE Then
            ' Mid is 1-based, so 3*2+1 = 7 takes characters 7 and 8, the two hex digits of byte 3
            ' in the model's default string.
            strTmp = Mid(strSysAllM60, 3 * 2 + 1, 2)
        Else
            strTmp = Mid(strSysAllS70, 3 * 2 + 1, 2)
        End If
        If sio.SioSendData("AL~F0003W" & strTmp, 500) <> "OK" Then GoTo ERR_HANDLE
        If sio.SioSendData("AL~RESET", 100) <> "OK" Then GoTo ERR_HANDLE
        GoTo QUIT

ERR_HANDLE:
        MsgBox("ERROR")
QUIT:
        sio.SioClose()
        SetControl(True)
    End Sub

    '---------- Bluetooth ----------
    'ペアリング済みの機器を一覧に入れる。応答がなければ False
    Private Function ReadPairingList() As Boolean
        ' An empty reply returns False and leaves the list untouched. "NG" empties the list but
        ' still counts as success.
        strRx = sio.SioSendData("AL~BTLIST", 1000)
        If String.IsNullOrEmpty(strRx) = True Then Return False
        listPairing.Items.Clear()
        If strRx <> "NG" Then
            ' List positions follow the order of the reply, and the connect and delete handlers
            ' send these positions to the radio.
            For Each item As String In Split(strRx, ",")
                listPairing.Items.Add(item)
            Next
        End If
        Return True
    End Function

    Private Sub btReadPairing_Click(sender As Object, e As EventArgs) Handles btReadPairing.Click
        SetControl(False)
        If ReadPairingList() = False Then MsgBox("ERROR")
        sio.SioClose()
        SetControl(True)
    End Sub

    Private Sub btConnectPairing_Click(sender As Object, e As EventArgs) Handles btConnectPairing.Click, btDeletePairing.Click
        If listPairing.SelectedIndex < 0 Then Exit Sub

        Dim strCmd As String
        If sender Is btConnectPairing Then
            strCmd = "AL~BTCON"
        Else
            strCmd = "AL~BTDEL"
        End If

        SetControl(False)
        ' The zero-based list index is appended in decimal, for example "AL~BTDEL2". OrElse skips
        ' the list reload when the command fails.
        If sio.SioSendData(strCmd & listPairing.SelectedIndex, 1000) <> "OK" OrElse ReadPairingList() = False Then
            MsgBox("ERROR")
        End If
        sio.SioClose()
        SetControl(True)
    End Sub

    Private Sub btnListClear_Click(sender As Object, e As EventArgs) Handles btnListClear.Click
        listPairing.Items.Clear()
    End Sub

    '---------- RX113 ファームウェア ----------
    Private Sub btnOpenMOT_Click(sender As Object, e As EventArgs) Handles btnOpenMOT.Click
        Dim strName As String = SelectOpenFile("mot files(*.mot)|*.mot")
        If String.IsNullOrEmpty(strName) = True Then
            Exit Sub
        End If

        ' Flashing is only enabled after a file has loaded, and a failed load disables it again.
        If cpu.LoadMot(strName) Then
            txtMOT.Text = strName
            btnFlash.Enabled = True
        Else
            txtMOT.Text = ""
            btnFlash.Enabled = False
            MessageBox.Show("motファイルを読み込めません", "ERROR")
        End If
    End Sub

    Private Sub btnFlash_Click(sender As Object, e As EventArgs) Handles btnFlash.Click
        SetControl(False)
        btnFlash.Enabled = False
        txtFlash.Text = ""
        ' The serial link is closed before cpu.Flash is given the port selected in cmbCom.
        sio.SioClose()
        If cpu.Flash(cmbCom.SelectedItem) Then
            txtFlash.Text = "OK"
        Else
            txtFlash.Text = "NG"
        End If
        ' The button is enabled again whatever the result; txtFlash alone shows OK or NG.
        btnFlash.Enabled = True
        SetControl(True)
    End Sub

End Class

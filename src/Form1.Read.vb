' Reads a radio's full configuration over the serial link into the form when the read button is
' clicked. The handler sends a fixed sequence of requests through sio.SioSendData, checks that
' each reply is non-empty and exactly the expected length, and slices it into fixed-width pieces.
' Those pieces are stored in shared form fields (strSys*, strCh, strID, strSMS and others) and
' handed to Expand* routines that fill the controls. Which requests run, and how many channel
' records are expanded, depend on selectedCat as set by GetSelectedModelType. Any empty or
' wrong-length reply jumps to ERR_HANDLE, and every exit passes through QUIT, which closes the
' port and re-enables the controls.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub btRead_Click(sender As Object, e As EventArgs) Handles btRead.Click
        Dim i As Integer

        ' Controls are disabled here and re-enabled only at QUIT, so every exit path must reach
        ' that label rather than returning directly.
        SetControl(False)
        sio.BAUD_RATE = BR_NML
        ' SendALmodelName leaves its reply in the shared strRx field: an empty reply is an error,
        ' "Locked" stops with a message asking to unlock the radio, and anything other than "OK"
        ' is an error.
        SendALmodelName()
        If String.IsNullOrEmpty(strRx) = True Then
            GoTo ERR_HANDLE
        ElseIf strRx = "Locked" Then
            MsgBox("無線機のロックを解除してください")
            GoTo QUIT
        ElseIf strRx <> "OK" Then
            GoTo ERR_HANDLE
        End If

        ' Each information query runs only when its text box is visible, with a 100 ms timeout,
        ' and an empty reply aborts the whole read.
        If txtCSM.Visible = True Then
            strRx = sio.SioSendData("AL~CSM", 100)
            If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
            txtCSM.Text = strRx
        End If
        If txtSER.Visible = True Then
            strRx = sio.SioSendData("AL~SER", 100)
            If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
            txtSER.Text = strRx
        End If
        If txtVer.Visible = True Then
            strRx = sio.SioSendData("AL~VER", 100)
            If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
            txtVer.Text = strRx
        End If
        If txtDSP.Visible = True Then
            strRx = sio.SioSendData("AL~DSPVER", 100)
            If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
            txtDSP.Text = strRx
        End If

        ' selectedCat must be set here before any of the category-dependent branches below read
        ' it.
        GetSelectedModelType()

        Dim ch As Integer
        Dim str As String

        ' The ownership check runs when the category is 467N or 467E, when the distributor text is
        ' exactly "*俺", or when thisIsMyPc is 1.
        If Not ((selectedCat <> CAT_467N) AndAlso (selectedCat <> CAT_467E) AndAlso (txtDistributor.Text <> "*俺")) OrElse thisIsMyPc = 1 Then
            strRx = sio.SioSendData("AL~F0450R", 1000)
            If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
            If strRx.Length <> 128 Then GoTo ERR_HANDLE
            ' The first 32 of the 128 returned characters hold the stored distributor; if the
            ' local distributor text starts with "*", the stored value is only displayed, not
            ' compared.
            str = ExpandHex2characters(Mid(strRx, 1, 32))
            If Regex.IsMatch(txtDistributor.Text, "^\*") = True Then
                txtDistributor2.Text = str
            ElseIf Regex.IsMatch(str, "^\*") = True OrElse str = "" Then
                '無線機に書き込まれたデータがないか*ならアクセスしてOK
            ElseIf MakeCharacters2hex(txtDistributor.Text) <> Mid(strRx, 1, 32) Then
                MsgBox("別のライターで書き込まれた無線機にはアクセスできません")
                GoTo QUIT
            End If
        End If

        ' The base of 17 matches the unconditional progress steps; the extra 3 or 1 is one more
        ' than the conditional steps for that category, e.g. 467N adds two steps (F0100M, F2800L)
        ' against a maximum of 20.
        pbar.Value = 0
        pbar.Maximum = 17
        If (selectedCat = CAT_467N) OrElse (selectedCat = CAT_467E) Then
            pbar.Maximum += 3
        ElseIf selectedCat = CAT_351E Then
            pbar.Maximum += 3
        Else
            pbar.Maximum += 1
        End If
        pbar.Visible = True

        ' Each += 2 then -= 1 pair advances the bar by a net one step.
        pbar.Value += 2
        pbar.Value -= 1

        strRx = sio.SioSendData("AL~F0000M", 1000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 512 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        strSysAll = strRx
        ' The 512-character reply is cut into four 128-character blocks, taken at offsets 1, 129,
        ' 257 and 385.
        strSys = Mid(strSysAll, 1, 128)
        strSys1 = Mid(strSysAll, 129, 128)
        strSys2 = Mid(strSysAll, 257, 128)
        strLis = Mid(strSysAll, 385, 128)

        strRx = sio.SioSendData("AL~F0180R", 1000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 128 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        strSys22 = strRx
        ' ExpandSettings runs only after all four blocks above and strSys22 have been set.
        ExpandSettings()

        strRx = sio.SioSendData("AL~F0204R", 1000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 128 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        ' Only the first two characters of the 128-character reply are kept.
        strDisEntSet = Mid(strRx, 1, 2)
        ExpandDisEntSet()

        strRx = sio.SioSendData("AL~F0205R", 1000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 128 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        strDisReset = Mid(strRx, 1, 2)

        ExpandDisReset()

        pbar.Value += 2
        pbar.Value -= 1

        If (selectedCat = CAT_467N) OrElse (selectedCat = CAT_467E) Then
            strRx = sio.SioSendData("AL~F0100M", 1000)
            If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
            If strRx.Length <> 512 Then GoTo ERR_HANDLE

            pbar.Value += 2
            pbar.Value -= 1

            ' Only the first 256 (128 * 2) of the 512 characters are kept.
            strHideSetmode = Mid(strRx, 1, 128 * 2)
            ExpandHideSetmode()
        End If

        strRx = sio.SioSendData("AL~F0400R", 1000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 128 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        ' The 128 characters split into four 32-character entries, each shown in the matching
        ' txtOpen box.
        strOpen(0) = Mid(strRx, 1, 32)
        strOpen(1) = Mid(strRx, 33, 32)
        strOpen(2) = Mid(strRx, 65, 32)
        strOpen(3) = Mid(strRx, 97, 32)
        For idx As Integer = 0 To 3
            txtOpen(idx).Text = ExpandHex2characters(strOpen(idx))
        Next

        strRx = sio.SioSendData("AL~F0900M", 1000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 512 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        strSMS(0) = Mid(strRx, 1, 128)
        strSMS(1) = Mid(strRx, 129, 128)
        strSMS(2) = Mid(strRx, 257, 128)
        strSMS(3) = Mid(strRx, 385, 128)

        ExpandSMS(0)
        ExpandSMS(1)
        ExpandSMS(2)
        ExpandSMS(3)

        strRx = sio.SioSendData("AL~F2000L", 2000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 2048 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        ' 2048 characters make 32 records of 64; each pass takes the front 64 characters and drops
        ' them from strRx, so strCh(0) to strCh(31) come from this block.
        For ch = 0 To 31
            strCh(ch) = Mid(strRx, 1, 64)
            strRx = Mid(strRx, 64 + 1)
        Next

        strRx = sio.SioSendData("AL~F2400L", 2000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 2048 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        For ch = 32 To 63
            strCh(ch) = Mid(strRx, 1, 64)
            strRx = Mid(strRx, 64 + 1)
        Next

        ' A third 32-record block (strCh 64 to 95) is read only for 467N, 467E and 351E.
        If (selectedCat = CAT_467N) OrElse (selectedCat = CAT_467E) OrElse (selectedCat = CAT_351E) Then
            strRx = sio.SioSendData("AL~F2800L", 1000)
            If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
            If strRx.Length <> 2048 Then GoTo ERR_HANDLE

            pbar.Value += 2
            pbar.Value -= 1

            For ch = 64 To 95
                strCh(ch) = Mid(strRx, 1, 64)
                strRx = Mid(strRx, 64 + 1)
            Next
        End If
        If selectedCat = CAT_351E Then
            strRx = sio.SioSendData("AL~F2C00L", 1000)
            If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
            If strRx.Length <> 2048 Then GoTo ERR_HANDLE

            pbar.Value += 2
            pbar.Value -= 1

            ' Only two records (strCh 96 and 97) are taken from this 2048-character block.
            For ch = 96 To 97
                strCh(ch) = Mid(strRx, 1, 64)
                strRx = Mid(strRx, 64 + 1)
            Next
        End If

        ' i keeps its initial 0 if selectedCat matches none of these, and then the ExpandCh loop
        ' does not run.
        If selectedCat = CAT_467N Then
            i = CH_467N_MAX
        ElseIf selectedCat = CAT_467E Then
            i = CH_467E_MAX
        ElseIf selectedCat = CAT_351N Then
            i = CH_351N_MAX
        ElseIf selectedCat = CAT_351E Then
            i = CH_351E_MAX
        End If
        For ch = 1 To i
            ExpandCh(ch)
        Next

        strRx = sio.SioSendData("AL~F1000L", 2000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 2048 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        ' Each ID record is 32 characters, so a 2048-character block yields 64 IDs; the fourth
        ' block contributes only strID 192 to 210.
        For ch = 0 To 63
            strID(ch) = Mid(strRx, 1, 32)
            strRx = Mid(strRx, 33)
        Next

        strRx = sio.SioSendData("AL~F1400L", 2000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 2048 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        For ch = 64 To 127
            strID(ch) = Mid(strRx, 1, 32)
            strRx = Mid(strRx, 33)
        Next

        strRx = sio.SioSendData("AL~F1800L", 2000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 2048 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        For ch = 128 To 191
            strID(ch) = Mid(strRx, 1, 32)
            strRx = Mid(strRx, 33)
        Next

        strRx = sio.SioSendData("AL~F1C00L", 2000)
        If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
        If strRx.Length <> 2048 Then GoTo ERR_HANDLE

        pbar.Value += 2
        pbar.Value -= 1

        For ch = 192 To 210
            strID(ch) = Mid(strRx, 1, 32)
            strRx = Mid(strRx, 33)
        Next

        ' Grid row ch - 1 receives strID(ch), so row 0 shows strID(1) and row 209 shows
        ' strID(210).
        For ch = 1 To 210
            dgv2(0, ch - 1).Value = ExpandHex2characters(strID(ch))
        Next

        ' The PIN-S request is sent only after PIN-M succeeds, and an empty reply to either clears
        ' its check box before the error exit.
        strRx = sio.SioSendData("AL~PINM", 1000)
        If String.IsNullOrEmpty(strRx) = True Then
            chkMasterPIN.Checked = False
            GoTo ERR_HANDLE
        Else
            pbar.Value += 2
            pbar.Value -= 1
            ExpandPINM()

            strRx = sio.SioSendData("AL~PINS", 1000)
            If String.IsNullOrEmpty(strRx) = True Then
                chkSetmodePIN.Checked = False
                GoTo ERR_HANDLE
            Else
                pbar.Value += 2
                pbar.Value -= 1
                ExpandPINS()

                If chkScrSp.Visible = True Then
                    strRx = sio.SioSendData("AL~SCREX", 1000)
                    If String.IsNullOrEmpty(strRx) = True Then GoTo ERR_HANDLE
                    '           DR GRP   CD
                    If Regex.IsMatch(strRx, "^[0-9]{2}[0-9]{3}[0-9]{2}[0-9]{2}[0-9A-F]{16}$") = True Then
                        chkScrSp.Checked = True

                        Dim value As Integer
                        ' A type of 16 to 63 maps to index value - 16, so "20" selects index 4;
                        ' any field out of range clears chkScrSp, while the later fields are still
                        ' parsed.
                        value = Val(Mid(strRx, 1, 2))
                        If (value >= 16) And (value <= 63) Then
                            cmbScrSpType.SelectedIndex = (value - 16)
                        Else
                            chkScrSp.Checked = False
                        End If

                        ' Group 1 to 511 and code 1 to 50 map to index value - 1, so "005" selects
                        ' group index 4 and "03" selects code index 2.
                        value = Val(Mid(strRx, 3, 3))
                        If (value >= 1) And (value <= 511) Then
                            cmbScrSpGrp.SelectedIndex = (value - 1)
                        Else
                            chkScrSp.Checked = False
                        End If

                        value = Val(Mid(strRx, 6, 2))
                        If (value >= 1) And (value <= 50) Then
                            cmbScrSpCode.SelectedIndex = (value - 1)
                        Else
                            chkScrSp.Checked = False
                        End If

                        value = Val(Mid(strRx, 8, 2))
                        ' Val gives 0 or more for these two digits, so only "00" or "01" pass and
                        ' become index 0 or 1.
                        If (value <= 1) Then
                            cmbScrSpVisible.SelectedIndex = (value)
                        Else
                            chkScrSp.Checked = False
                        End If

                        ' Everything from character 10 on, the 16 trailing characters, is
                        ' converted into the displayed name.
                        txtScrSpName.Text = ExpandHex2characters(Mid(strRx, 10))
                    Else
                        chkScrSp.Checked = False
                    End If
                End If
            End If
        End If

        pbar.Value += 2
        pbar.Value -= 1

        ' On a complete read the value ends one below the maximum, e.g. 351N reaches 17 against
        ' 18, so shrinking the maximum by one shows the bar as full.
        If pbar.Value = pbar.Maximum - 1 Then
            pbar.Maximum -= 1
        End If

        ' The title file name is cleared before SetTitleBar redraws the caption.
        TITLE_FILE_NAME = ""
        SetTitleBar()
        ' The success path jumps over ERR_HANDLE so that the error message is shown only on
        ' failure.
        GoTo QUIT

ERR_HANDLE:
        MsgBox("ERROR")
' Both success and error paths close the port, hide the bar and re-enable the controls here.
QUIT:
        sio.SioClose()
        pbar.Visible = False
        SetControl(True)
    End Sub

End Class

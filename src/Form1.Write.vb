' Moves radio settings between the form and a device reached through the sio serial object. The
' write handler first checks the model reply and the lock state. It confirms CSM and serial-number
' overwrites and refuses radios whose distributor field belongs to another writer. It then reads
' the current system blocks into strSysAll, strSys, strSys1, strSys2, strLis and strSys22, lets
' the Make routines run, and writes every block, channel, ID and PIN back with "AL~" commands,
' ending with a reset. ExpandSettings works in the other direction, decoding hex pairs from
' strSysAll and strSys22 into the cmbSettings combos, so it depends on those strings already
' holding a full read.
Imports Microsoft.VisualBasic.Constants
Imports System.Text.RegularExpressions
Imports System.Runtime.InteropServices


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs as one linear sequence of GoTo jumps. Any empty reply, wrong reply length or unexpected
    ''' reply goes to NG, which shows "ERROR". Refusals shown to the user go straight to Quit
    ''' without that box. Every write command must answer "OK", except the PIN and SCREX commands,
    ''' which also accept "NG".
    ''' </summary>
    Private Sub btWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btWrite.Click, WriteALLDataToolStripMenuItem.Click
        Dim j As Integer
        Dim chMax As Integer
        Dim ch As Integer
        Dim id As Integer
        Dim strTmp As String
        Dim scrsp As Boolean

        ' Evaluated once, before SetControl(False); later steps test scrsp, not the control.
        If chkScrSp.Visible AndAlso chkScrSp.Enabled Then
            scrsp = True
        Else
            scrsp = False
        End If

        ' Controls stay disabled until Quit, so the form cannot change while the sequence runs.
        ' The port is set to BR_NML before the first command.
        SetControl(False)
        sio.BAUD_RATE = BR_NML
        SendALmodelName()
        ' The reply tested here is whatever SendALmodelName leaves in strRx. An empty reply
        ' abandons the whole write.
        If String.IsNullOrEmpty(strRx) = True Then
            GoTo NG
        Else
            GetSelectedModelType()
            If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                ' For the 467 categories a locked radio is not unlocked here. The user is asked to
                ' unlock it, and the sequence quits without the ERROR box.
                If strRx = "Locked" Then
                    MsgBox("無線機のロックを解除してください")
                    GoTo Quit
                ElseIf strRx = "OK" Then
                Else : GoTo NG
                End If
            Else
                If strRx = "Locked" Then
                    ' For the other categories a locked radio is cleared with AL~PINMCLR and the
                    ' model name is asked for again. If the clear does not return "OK", strRx
                    ' stays "Locked" and the next test sends control to NG.
                    If sio.SioSendData("AL~PINMCLR", 1000) = "OK" Then SendALmodelName()
                End If
                If strRx = "OK" Then
                Else : GoTo NG
                End If
            End If

            If txtCSM.Visible Then
                If txtCSM.Text <> "" Then
                    ' The stored CSM is read first with a short timeout. The user is asked only
                    ' when it differs, with No as the default. Answering No skips the write and
                    ' the sequence carries on.
                    strRx = sio.SioSendData("AL~CSM", 100)
                    If String.IsNullOrEmpty(strRx) = True Then GoTo NG
                    If txtCSM.Text <> strRx Then
                        Dim result As DialogResult = MessageBox.Show("[" & strRx & "]が書かれていますがCSMを上書きしますか？", _
                                                                     "上書き確認", MessageBoxButtons.YesNo, _
                                                                     MessageBoxIcon.Question, _
                                                                     MessageBoxDefaultButton.Button2)
                        If result = DialogResult.Yes Then
                            strRx = sio.SioSendData("AL~CSM" & txtCSM.Text, 1000)
                            If strRx = "OK" Then
                            Else : GoTo NG
                            End If
                        End If
                    End If
                End If
            End If
            If txtSER.Visible Then
                If txtSER.Text <> "" Then
                    ' The serial number goes through the same read, compare and confirm steps as
                    ' the CSM block above.
                    strRx = sio.SioSendData("AL~SER", 100)
                    If String.IsNullOrEmpty(strRx) = True Then GoTo NG
                    If txtSER.Text <> strRx Then
                        Dim result As DialogResult = MessageBox.Show("[" & strRx & "]が書かれていますがシリアルナンバーを上書きしますか？", _
                                                                     "上書き確認", MessageBoxButtons.YesNo, _
                                                                     MessageBoxIcon.Question, _
                                                                     MessageBoxDefaultButton.Button2)
                        If result = DialogResult.Yes Then
                            strRx = sio.SioSendData("AL~SER" & txtSER.Text, 1000)
                            If strRx = "OK" Then
                            Else : GoTo NG
                            End If
                        End If
                    End If
                End If
            End If

            If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                ' The distributor reply must be exactly 128 characters, and only its first 32 are
                ' compared.
                strRx = sio.SioSendData("AL~F0450R", 1000)
                If String.IsNullOrEmpty(strRx) = True Then
                    GoTo NG
                ElseIf strRx.Length = 128 Then
                Else : GoTo NG
                End If
                strTmp = ExpandHex2characters(Mid(strRx, 1, 32))
                ' Distributor text starting with "*" accepts any radio and just shows the stored
                ' value in txtDistributor2. Otherwise, a stored value that is non-empty and does
                ' not start with "*" must equal the hex form of txtDistributor, or the write
                ' stops.
                If Regex.IsMatch(txtDistributor.Text, "^\*") Then
                    txtDistributor2.Text = strTmp
                Else
                    If (Regex.IsMatch(strTmp, "^\*") = False AndAlso _
                        strTmp <> "") Then
                        If MakeCharacters2hex(txtDistributor.Text) = Mid(strRx, 1, 32) Then
                        Else
                            MsgBox("別のライターで書き込まれた無線機にはアクセスできません")
                            GoTo Quit
                        End If
                    End If
                End If
            End If

            SetTitleBar()
            pbar.Value = 0
            ' Maximum is sized so the steps below end exactly one short of it. A 351 category runs
            ' 11 setup steps, 8 from the j loop, chMax channels, 210 IDs and 3 PIN/scrsp steps:
            ' 232 + chMax against 233 + chMax. The 467 categories add two hide-setmode steps and
            ' one distributor step, hence the extra 3. If selectedCat matches none of the four,
            ' chMax stays 0 and no channels are written.
            pbar.Maximum = 23 + 210
            If selectedCat = CAT_467N Then
                pbar.Maximum = pbar.Maximum + CH_467N_MAX + 3
                chMax = CH_467N_MAX
            ElseIf selectedCat = CAT_467E Then
                pbar.Maximum = pbar.Maximum + CH_467E_MAX + 3
                chMax = CH_467E_MAX
            ElseIf selectedCat = CAT_351N Then
                pbar.Maximum = pbar.Maximum + CH_351N_MAX
                chMax = CH_351N_MAX
            ElseIf selectedCat = CAT_351E Then
                pbar.Maximum = pbar.Maximum + CH_351E_MAX
                chMax = CH_351E_MAX
            End If
            pbar.Visible = True

            ' Each += 2 then -= 1 pair advances the bar by one net step. The check at the end
            ' depends on every pair being kept in step with Maximum.
            pbar.Value += 2
            pbar.Value -= 1
            '制約情報設定を見る
            strRx = sio.SioSendData("AL~F0000M", 1000)
            If String.IsNullOrEmpty(strRx) = True Then
                GoTo NG
            ElseIf strRx.Length = 512 Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            strSysAll = strRx
            strSys = Mid(strSysAll, 1, 128)
            strSys1 = Mid(strSysAll, 1 + 128, 128)
            strSys2 = Mid(strSysAll, 1 + 128 * 2, 128)
            strLis = Mid(strSysAll, 1 + 128 * 3, 128)

            '基本設定２を見る
            strRx = sio.SioSendData("AL~F0180R", 1000) 'Sys22みる
            If String.IsNullOrEmpty(strRx) = True Then GoTo NG
            If strRx.Length = 128 Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            strSys22 = strRx

            ' These calls run after both reads and before any write. The writes then send strSys,
            ' strSys1, strSys2, strLis, strSys22, strDisEntSet, strDisReset and strHideSetmode as
            ' they stand when these calls return.
            MakeSettings()
            MakeSettingsDisReset()
            MakeSettingsDisEntSet()
            MakeAppearRptCh()
            MakeHideSetmode()

            'Sys系書き込み
            If sio.SioSendData("AL~F0000W" & strSys, 500) = "OK" Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            If sio.SioSendData("AL~F0040W" & strSys1, 500) = "OK" Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            If sio.SioSendData("AL~F0080W" & strSys2, 500) = "OK" Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            If sio.SioSendData("AL~F00C0W" & strLis, 500) = "OK" Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            If sio.SioSendData("AL~F0180W" & strSys22, 500) = "OK" Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            If sio.SioSendData("AL~F0204W" & strDisEntSet, 500) = "OK" Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            If sio.SioSendData("AL~F0205W" & strDisReset, 500) = "OK" Then
            Else : GoTo NG
            End If
            pbar.Value += 2
            pbar.Value -= 1
            pbar.Value += 2
            pbar.Value -= 1
            If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                ' Only the 467 categories write strHideSetmode, split into its first and second
                ' 128-character halves.
                If sio.SioSendData("AL~F0100W" & Mid(strHideSetmode, 1, 128), 500) = "OK" Then
                Else : GoTo NG
                End If
                pbar.Value += 2
                pbar.Value -= 1
                If sio.SioSendData("AL~F0140W" & Mid(strHideSetmode, 129, 128), 500) = "OK" Then
                Else : GoTo NG
                End If
                pbar.Value += 2
                pbar.Value -= 1
            End If

            ' Open text j goes to F04j0, and message j goes to F09 & Hex(j*4) & 0. For j = 0 to 3
            ' that gives F0900, F0940, F0980 and F09C0. strOpen keeps the hex that was sent.
            For j = 0 To 3
                strOpen(j) = MakeCharacters2hex(txtOpen(j).Text)
                If sio.SioSendData("AL~F04" & Hex(j) & "0W" & strOpen(j), 500) = "OK" Then
                Else : GoTo NG
                End If
                pbar.Value += 2
                pbar.Value -= 1
                If sio.SioSendData("AL~F09" & Hex(j * 4) & "0W" & MakeSMS(j), 500) = "OK" Then
                Else : GoTo NG
                End If
                pbar.Value += 2
                pbar.Value -= 1
            Next

            'Ch系書き込み
            For ch = 1 To chMax
                ' Channels run from 1 to chMax, and MakeChAdr builds each address from base &H2000
                ' and the channel number.
                If sio.SioSendData("AL~F" & MakeChAdr(&H2000, ch) & "W" & MakeCh(ch), 500) = "OK" Then
                Else : GoTo NG
                End If
                pbar.Value += 2
                pbar.Value -= 1
            Next

            'PID書き込み
            For id = 1 To 210
                ' ID number id comes from grid row id - 1, so rows 0 to 209 of column 0 are
                ' written. The hex sent is kept in strID(id).
                strID(id) = MakeCharacters2hex(dgv2.Item(0, id - 1).Value)
                If sio.SioSendData("AL~F" & MakeIDadr(&H1000, id) & "W" & strID(id), 500) = "OK" Then
                Else : GoTo NG
                End If
                pbar.Value += 2
                pbar.Value -= 1
            Next
            'マスタPIN
            If chkMasterPIN.Checked = False Then
                strRx = sio.SioSendData("AL~PINMCLR", 1000)
                ' Both "OK" and "NG" count as success here. Any other reply, including an empty
                ' one, goes to NG.
                If strRx = "OK" OrElse strRx = "NG" Then
                Else : GoTo NG
                End If
            Else
                ' The PIN is the combo index padded to four digits, followed by the limit index.
                ' For example, index 42 with limit index 1 sends "AL~PINM00421".
                strTmp = "AL~PINM" & Format(cmbMasterPIN.SelectedIndex, "0000") & cmbMasterPINlimit.SelectedIndex
                strRx = sio.SioSendData(strTmp, 1000)
                If strRx = "OK" OrElse strRx = "NG" Then
                Else : GoTo NG
                End If
            End If
            pbar.Value += 2
            pbar.Value -= 1
            'セットモードPIN
            If chkSetmodePIN.Checked = False Then
                strRx = sio.SioSendData("AL~PINSCLR", 1000)
                If strRx = "OK" OrElse strRx = "NG" Then
                Else : GoTo NG
                End If
            Else
                ' The set mode PIN uses the same four-digit index, followed by a fixed trailing
                ' "0".
                strTmp = "AL~PINS" & Format(cmbSetmodePIN.SelectedIndex, "0000") & "0"
                strRx = sio.SioSendData(strTmp, 1000)
                If strRx = "OK" OrElse strRx = "NG" Then
                Else : GoTo NG
                End If
            End If
            pbar.Value += 2
            pbar.Value -= 1

            'ACなし
            If scrsp Then
                ' With the group shown and checked, everything goes in one AL~SCREX command: type
                ' index + 16 in two digits, group index + 1 in three, code index + 1 in two,
                ' visible index in two, then the first 16 hex characters of the name. With every
                ' first item chosen, the command starts "AL~SCREX160010100". Otherwise AL~FEX and
                ' a write of 00 to F0FD0 must both return "OK".
                If chkScrSp.Checked = True AndAlso grpScrSp.Visible = True Then
                    strTmp = "AL~SCREX" & Format(cmbScrSpType.SelectedIndex + 16, "00") & Format(cmbScrSpGrp.SelectedIndex + 1, "000") _
                                & Format(cmbScrSpCode.SelectedIndex + 1, "00") & Format(cmbScrSpVisible.SelectedIndex, "00") _
                                & Mid(MakeCharacters2hex(txtScrSpName.Text), 1, 16)
                    strRx = sio.SioSendData(strTmp, 1000)
                    If strRx = "OK" OrElse strRx = "NG" Then
                    Else : GoTo NG
                    End If
                Else
                    strRx = sio.SioSendData("AL~FEX", 1000)
                    If strRx = "OK" Then
                    Else : GoTo NG
                    End If
                    strRx = sio.SioSendData("AL~F0FD0W00", 1000)
                    If strRx = "OK" Then
                    Else : GoTo NG
                    End If
                End If
            End If
            pbar.Value += 2
            pbar.Value -= 1

            ' The distributor text is written for the 467 categories and whenever scrsp was set at
            ' the start. The bar advances only for the 467 categories, matching the +3 added to
            ' Maximum.
            If selectedCat = CAT_467N OrElse selectedCat = CAT_467E OrElse scrsp = True Then
                strTmp = MakeCharacters2hex(txtDistributor.Text)
                If sio.SioSendData("AL~F0450W" & strTmp, 500) = "OK" Then
                Else : GoTo NG
                End If
                If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
                    pbar.Value += 2
                    pbar.Value -= 1
                End If
            End If

            ' Every path reaches here at Maximum - 1, so Maximum is lowered to make the bar show
            ' full before the reset.
            If pbar.Value = pbar.Maximum - 1 Then
                pbar.Maximum -= 1
            End If
            ' AL~RESET is sent only after all data is written. A reply other than "OK" still
            ' reports ERROR.
            If sio.SioSendData("AL~RESET", 100) = "OK" Then
            Else : GoTo NG
            End If
            GoTo Quit
        End If
' NG reports the failure and then falls through into Quit.
NG:
        MsgBox("ERROR")
Quit:

        ' Quit runs at the end of every path, including early refusals, so the port is closed and
        ' the controls re-enabled.
        sio.SioClose()
        pbar.Visible = False
        SetControl(True)

    End Sub

    ''' <summary>
    ''' Fills the settings combos from strSysAll and strSys22, which must already hold a complete
    ''' read. Mid(strSysAll, n + 1, 2) takes the two hex characters at zero-based offset n, and
    ''' CInt("&amp;H" &amp; ...) turns them into a number. GetSelectedModelType runs first so that
    ''' selectedCab matches the current selection.
    ''' </summary>
    Private Sub ExpandSettings()
        GetSelectedModelType()
        Dim val As Integer

        If selectedCab = CAB_HANDY Then
            strMinAll = strMinAllS70
            ExpandSettingsSub(69, 189)
        ElseIf selectedCab = CAB_MOBILE Then
            strMinAll = strMinAllM60
            If Not rdoModelM80.Checked Then
                ' On mobile models other than M80, values of 4 and above are lowered by 2 before
                ' selecting. So 5 selects index 3, while 0 to 3 are used as read.
                val = CInt("&H" & Mid(strSysAll, 378 + 1, 2))
                If val < 4 Then
                Else
                    val -= 2
                End If
                cmbSettings(69).SelectedIndex = val
            End If
        End If

        ' The mode value decides how setting 7 is shown. Mode 4 selects index 0, mode 2 uses
        ' another byte directly, and mode 3 adds 200 to another byte, so &H0A gives index 210. Any
        ' other mode leaves the combo unchanged.
        val = CInt("&H" & Mid(strSysAll, 298 + 1, 2))
        If val = 4 Then
            cmbSettings(7).SelectedIndex = 0
        ElseIf val = 2 Then
            val = CInt("&H" & Mid(strSysAll, 98 + 1, 2))
            cmbSettings(7).SelectedIndex = val
        ElseIf val = 3 Then
            val = CInt("&H" & Mid(strSysAll, 294 + 1, 2))
            cmbSettings(7).SelectedIndex = 200 + val
        Else
        End If

        ' Setting 14 follows the same mode rules, read from its own offsets.
        val = CInt("&H" & Mid(strSysAll, 316 + 1, 2))
        If val = 4 Then
            cmbSettings(14).SelectedIndex = 0
        ElseIf val = 2 Then
            val = CInt("&H" & Mid(strSysAll, 166 + 1, 2))
            cmbSettings(14).SelectedIndex = val
        ElseIf val = 3 Then
            val = CInt("&H" & Mid(strSysAll, 168 + 1, 2))
            cmbSettings(14).SelectedIndex = 200 + val
        Else
        End If

        ' Setting 13 adds a mode 1, which selects index 211.
        val = CInt("&H" & Mid(strSysAll, 152 + 1, 2))
        If val = 4 Then
            cmbSettings(13).SelectedIndex = 0
        ElseIf val = 2 Then
            val = CInt("&H" & Mid(strSysAll, 148 + 1, 2))
            cmbSettings(13).SelectedIndex = val
        ElseIf val = 3 Then
            val = CInt("&H" & Mid(strSysAll, 150 + 1, 2))
            cmbSettings(13).SelectedIndex = 200 + val
        ElseIf val = 1 Then
            cmbSettings(13).SelectedIndex = 211
        Else
        End If

        ' The two bytes are stored low byte first, so they are joined high then low. Characters
        ' 9-10 "2C" and 11-12 "01" give &H012C, which is index 300. Values above 511 fall back to
        ' index 0.
        val = CInt("&H" & Mid(strSys22, 11, 2) & Mid(strSys22, 9, 2))
        If val > 511 Then
            val = 0
        End If
        cmbSettings(1).SelectedIndex = val

        ' Setting 2 uses the same low-byte-first order, with values above 32767 mapped to 0.
        val = CInt("&H" & Mid(strSys22, 15, 2) & Mid(strSys22, 13, 2))
        If val > 32767 Then
            val = 0
        End If
        cmbSettings(2).SelectedIndex = val

        ' Order matters where a later step sets the same combo again: index 107 is set in this
        ' list and may be overwritten by the block after it.
        ExpandSettingsSub(3, 62)
        ExpandSettingsSub(5, 143)
        ExpandSettingsSub(6, 148)
        ExpandSettingsSub(8, 48)
        ExpandSettingsSub(9, 146)
        ExpandSettingsSub(10, 152)
        ExpandSettingsSub(11, 153)
        ExpandSettingsSub(12, 154)
        ExpandSettingsSub(15, 38)
        ExpandSettingsSub(16, 177)
        ExpandSettingsSub(17, 178)
        ExpandSettingsSub(18, 78)
        ExpandSettingsSub(19, 79)
        ExpandSettingsSub(4, 14)
        ExpandSettingsSub(20, 130)
        ExpandSettingsSub(21, 171)
        ExpandSettingsSub(22, 172)
        ExpandSettingsSub(23, 20)
        ExpandSettingsSub(24, 47)
        ExpandSettingsSub(25, 10)
        ExpandSettingsSub(26, 106)
        ExpandSettingsSub(27, 80)
        ExpandSettingsSub(28, 22)
        ExpandSettingsSub(29, 159)
        ExpandSettingsSub(30, 161)
        ExpandSettingsSub(31, 140)
        ExpandSettingsSub(32, 50)
        ExpandSettingsSub(33, 70)
        ExpandSettingsSub(34, 71)
        ExpandSettingsSub(65, 73)
        ExpandSettingsSub(35, 81)
        ExpandSettingsSub(36, 142)
        ExpandSettingsSub(37, 156)
        ExpandSettingsSub(38, 8)
        ExpandSettingsSub(39, 59)
        ExpandSettingsSub(40, 51)
        ExpandSettingsSub(41, 41)
        ExpandSettingsSub(42, 18)
        ExpandSettingsSub(43, 63)
        ExpandSettingsSub(44, 186)
        ExpandSettingsSub(46, 19)
        ExpandSettingsSub(49, 3)
        ExpandSettingsSub(51, 17)
        ExpandSettingsSub(52, 53)
        ExpandSettingsSub(53, 187)
        ExpandSettingsSub(54, 100)
        ExpandSettingsSub(55, 5)
        ExpandSettingsSub(56, 23)
        ExpandSettingsSub(57, 30)
        ExpandSettingsSub(58, 7)
        ExpandSettingsSub(59, 6)
        ExpandSettingsSub(60, 40)
        ExpandSettingsSub(0, 25)
        ExpandSettingsSub(68, 191)
        ExpandSettingsSub(70, 190)
        ExpandSettingsSub(71, 157)
        ExpandSettingsSub(72, 91)
        ExpandSettingsSub(73, 66)
        ExpandSettingsSub(74, 67)
        ExpandSettingsSub(75, 69)
        ExpandSettingsSub(76, 68)
        ExpandSettingsSub(83, 34)
        ExpandSettingsSub(84, 35)
        ExpandSettingsSub(85, 36)
        ExpandSettingsSub(86, 37)
        ExpandSettingsSub(87, 42)
        ExpandSettingsSub(89, 94)
        ExpandSettingsSub(90, 203)
        ExpandSettingsSub(91, 204)
        ExpandSettingsSub(92, 205)
        ExpandSettingsSub(93, 206)
        ExpandSettingsSub(94, 207)
        ExpandSettingsSub(95, 208)
        ExpandSettingsSub(96, 209)
        ExpandSettingsSub(97, 26)
        ExpandSettingsSub(98, 24)
        ExpandSettingsSub(99, 32)
        ExpandSettingsSub(100, 199)
        ExpandSettingsSub(101, 195)
        ExpandSettingsSub(102, 200)
        ExpandSettingsSub(103, 196)
        ExpandSettingsSub(104, 27)
        ExpandSettingsSub(105, 29)
        ExpandSettingsSub(106, 28)
        ExpandSettingsSub(107, 9)
        ExpandSettingsSub(112, 2)
        ExpandSettingsSub(67, 108)
        ExpandSettingsSub(66, 136)

        ' When characters 67-68 read "01" or "02", setting 107 is chosen again by item text. "02"
        ' selects that item only on S72 and M62, and index 0 on other models. Any other value
        ' keeps the earlier result.
        If Mid(strSysAll, 67, 2) = "01" Then
            cmbSettings(107).SelectedItem = "デュアル"
        ElseIf Mid(strSysAll, 67, 2) = "02" Then
            If rdoModelS72.Checked OrElse rdoModelM62.Checked Then
                cmbSettings(107).SelectedItem = "アプリ専用"
            Else
                cmbSettings(107).SelectedIndex = 0
            End If

        End If

        ExpandSettingsSub(108, 13)
        ExpandSettingsSub(47, 58)
        ExpandSettingsSub(48, 184)
        ExpandSettingsSub(50, 139)

        ' Setting 61 is not loaded for M80, matching the M80 exclusion in the mobile branch above.
        If Not rdoModelM80.Checked Then
            ExpandSettingsSub(61, 150)
        End If

        ExpandSettingsSub(88, 144)
        ExpandSettingsSub(111, 179)
        ExpandSettingsSub(77, 210)
        ExpandSettingsSub(78, 211)
        ExpandSettingsSub(79, 212)
        ExpandSettingsSub(80, 213)
        ExpandSettingsSub(81, 214)

        ' Setting 82 is loaded only for the listed models. On other models the combo keeps its
        ' current selection.
        If rdoModelS71.Checked OrElse _
            rdoModelS72.Checked OrElse _
            rdoModelBU71D.Checked OrElse _
            rdoModelS71E.Checked OrElse _
            rdoModelBU71DE.Checked OrElse _
            rdoModelM61.Checked OrElse _
            rdoModelM62.Checked OrElse _
            rdoModelBU61D.Checked OrElse _
            rdoModelM61E.Checked OrElse _
            rdoModelBU61DE.Checked Then
            ExpandSettingsSub(82, 31)
        End If

        ExpandSettingsSub(45, 216)

        ' The five combos passed to ExpandSysSub are filled only when CheckBousaiExpandPC returns
        ' True.
        If CheckBousaiExpandPC() Then
            ExpandSysSub(cmbBousaiFunc, 117)
            ExpandSysSub(cmbUplinkChime, 118)
            ExpandSysSub(cmbDownlinkChime, 119)
            ExpandSysSub(cmbEmgSiren, 120)
            ExpandSysSub(cmbBousaiCh, 121)
        End If

        ' The byte at characters 31-32 carries three flags: bit &H2 drives setting 62, &H4 setting
        ' 63 and &H8 setting 64, each selecting index 1 when set. For example, &H06 gives 1, 1 and
        ' 0. Bit &H1 is not read here.
        val = CInt("&H" & Mid(strSysAll, 31, 2))
        If val And &H2 Then
            cmbSettings(62).SelectedIndex = 1
        Else
            cmbSettings(62).SelectedIndex = 0
        End If

        If val And &H4 Then
            cmbSettings(63).SelectedIndex = 1
        Else
            cmbSettings(63).SelectedIndex = 0
        End If

        If val And &H8 Then
            cmbSettings(64).SelectedIndex = 1
        Else
            cmbSettings(64).SelectedIndex = 0
        End If
    End Sub

End Class

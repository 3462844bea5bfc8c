' Converts between the form's controls and hex-string images of the device settings, where each
' byte is two hex digits and byte offset ofs starts at 1-based position ofs*2+1. The Expand
' routines read strSysAll, strMinAll, strHideSetmode, strSMS and strCh into combo boxes, check
' boxes, text boxes and the channel grid. The Make routines read the controls back into the same
' strings and return them. Several routines first call GetSelectedModelType so that selectedCab
' and selectedCat match the chosen model. A combo value is stored as its index plus a per-offset
' minimum byte from strMinAll, and text is stored as hex character codes.
Imports DPM60_win.DPM


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'GT-DCR64B対応


    Private Sub ExpandDisReset()
        ' Only the exact text "01" selects the second item; every other value falls back to the
        ' first.
        If strDisReset = "01" Then
            cmbSettings(109).SelectedIndex = 1
        Else
            cmbSettings(109).SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Same two-way mapping as ExpandDisReset, for cmbSettings(110) and strDisEntSet.
    ''' </summary>
    Private Sub ExpandDisEntSet()
        If strDisEntSet = "01" Then
            cmbSettings(110).SelectedIndex = 1
        Else
            cmbSettings(110).SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Unlike MakeAppearRptCh, this routine does not check the category.
    ''' </summary>
    Private Sub ExpandAppearRptCh()
        If strAppearRptCh = "01" Then
            cmbAppearRptCh.SelectedIndex = 1
        Else
            cmbAppearRptCh.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Only the two 467 categories use hidden settings; for other categories the check boxes are
    ''' left untouched.
    ''' </summary>
    Private Sub ExpandHideSetmode()

        Call GetSelectedModelType()

        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then

            Dim row, chksetNumber As Integer
            ' arHideSettingsPosition holds rows of (check box index, byte offset), so Length / 2
            ' is the row count because each row has two columns.
            For row = 0 To arHideSettingsPosition.Length / 2 - 1
                chksetNumber = arHideSettingsPosition(row, 1)
                ' "A5" marks a hidden setting, which matches what MakeHideSetmode writes for an
                ' unchecked box.
                If Mid(strHideSetmode, chksetNumber * 2 + 1, 2) = "A5" Then
                    chkSettings(arHideSettingsPosition(row, 0)).Checked = False
                Else
                    chkSettings(arHideSettingsPosition(row, 0)).Checked = True
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Shows the byte at ofs as index data - min of cmbSettings(item). If the byte is below its
    ''' minimum, the combo keeps its current selection. Example: min &amp;H64 and data &amp;H6A
    ''' select index 6.
    ''' </summary>
    Private Sub ExpandSettingsSub(ByVal item As Integer, ByVal ofs As Integer)

        Call GetSelectedModelType()

        Dim n As Integer
        ' Assigning the "&H.." string to an Integer converts it as a hex literal, so "1A" becomes
        ' 26.
        Dim data As Integer = "&H" & Mid(strSysAll, ofs * 2 + 1, 2)
        Dim min As Integer = "&H" & Mid(strMinAll, ofs * 2 + 1, 2)

        If data < min Then
            Exit Sub
        End If

        n = cmbSettings(item).Items.Count
        ' A value past the last item is overwritten inside strSysAll with the default byte and
        ' then reread, so this routine also repairs the image. The default comes from strSysAllS70
        ' for CAB_HANDY and from strSysAllM60 otherwise.
        If n <= data - min Then
            If selectedCab = CAB_HANDY Then
                Mid(strSysAll, ofs * 2 + 1, 2) = Mid(strSysAllS70, ofs * 2 + 1, 2)
            Else
                Mid(strSysAll, ofs * 2 + 1, 2) = Mid(strSysAllM60, ofs * 2 + 1, 2)
            End If

            data = "&H" & Mid(strSysAll, ofs * 2 + 1, 2)
        End If

        cmbSettings(item).SelectedIndex = data - min

    End Sub

    ''' <summary>
    ''' Same logic as ExpandSettingsSub, but for any combo box outside cmbSettings.
    ''' </summary>
    Private Sub ExpandSysSub(ByVal combo As ComboBox, ByVal ofs As Integer)

        Call GetSelectedModelType()

        Dim n As Integer
        Dim data As Integer = "&H" & Mid(strSysAll, ofs * 2 + 1, 2)
        Dim min As Integer = "&H" & Mid(strMinAll, ofs * 2 + 1, 2)

        If data < min Then
            Exit Sub
        End If

        n = combo.Items.Count
        If n <= data - min Then
            If selectedCab = CAB_HANDY Then
                Mid(strSysAll, ofs * 2 + 1, 2) = Mid(strSysAllS70, ofs * 2 + 1, 2)
            Else
                Mid(strSysAll, ofs * 2 + 1, 2) = Mid(strSysAllM60, ofs * 2 + 1, 2)
            End If

            data = "&H" & Mid(strSysAll, ofs * 2 + 1, 2)
        End If

        combo.SelectedIndex = data - min
    End Sub


    ''' <summary>
    ''' Writes the settings combos back into strSysAll, then splits it into four 64-byte blocks.
    ''' strMinAll must be set before MakeSettingsSub and MakeSysSub run, because they add its
    ''' minimum bytes. When selectedCab is neither CAB_HANDY nor CAB_MOBILE, strSysAll is returned
    ''' unchanged.
    ''' </summary>
    Private Function MakeSettings() As String
        Call GetSelectedModelType()

        Dim val As String
        Dim bit As Integer

        If selectedCab = CAB_HANDY Then
            strMinAll = strMinAllS70
            Call MakeSettingsSub(69, 189)

        ElseIf selectedCab = CAB_MOBILE Then
            strMinAll = strMinAllM60
            ' M60/M80
            If rdoModelM80.Checked = False Then
                ' For non-M80 models, indices 0 and 1 are stored as they are and higher indices
                ' skip two codes: index 2 writes "04" and index 3 writes "05". Position 379 is
                ' offset 189, the same byte that CAB_HANDY fills through MakeSettingsSub(69, 189).
                bit = cmbSettings(69).SelectedIndex
                If bit >= 2 Then bit += 2
                val = Hex(bit)
                Do While Len(val) < 2
                    val = "0" & val
                Loop
                Mid(strSysAll, 379, 2) = val
            End If

        Else
            Return strSysAll
        End If

        '完全ワイル
        If cmbSettings(7).SelectedIndex = 0 Then
            ' Each of the three delay combos uses a mode byte and two value bytes. Index 0 stores
            ' mode "04". Indices 1 to 200 store mode "02" and the index in the first value byte.
            ' Higher indices store mode "03" and index - 200 in the second value byte. Example:
            ' index 205 writes "03" at offset 149 and "05" at offset 147. The value byte that is
            ' not used keeps its old content.
            Mid(strSysAll, 299, 2) = "04"
        ElseIf cmbSettings(7).SelectedIndex <= 200 Then
            Mid(strSysAll, 299, 2) = "02"
            val = Hex(cmbSettings(7).SelectedIndex)
            Do While Len(val) < 2
                val = "0" & val
            Loop
            Mid(strSysAll, 99, 2) = val
        Else
            Mid(strSysAll, 299, 2) = "03"
            val = Hex(cmbSettings(7).SelectedIndex - 200)
            Do While Len(val) < 2
                val = "0" & val
            Loop
            Mid(strSysAll, 295, 2) = val
        End If
        '遅延時間（遅延発信）
        If cmbSettings(14).SelectedIndex = 0 Then
            ' Same scheme, with the mode at offset 158 and the values at offsets 83 and 84.
            Mid(strSysAll, 317, 2) = "04"
        ElseIf cmbSettings(14).SelectedIndex <= 200 Then
            Mid(strSysAll, 317, 2) = "02"
            val = Hex(cmbSettings(14).SelectedIndex)
            Do While Len(val) < 2
                val = "0" & val
            Loop
            Mid(strSysAll, 167, 2) = val
        Else
            Mid(strSysAll, 317, 2) = "03"
            val = Hex(cmbSettings(14).SelectedIndex - 200)
            Do While Len(val) < 2
                val = "0" & val
            Loop
            Mid(strSysAll, 169, 2) = val
        End If
        '遅延時間（遅延着信）
        If cmbSettings(13).SelectedIndex = 0 Then
            ' The mode is at offset 76 and the values at offsets 74 and 75. This combo has a
            ' fourth range: indices above 210 store mode "01" and no value.
            Mid(strSysAll, 153, 2) = "04"
        ElseIf cmbSettings(13).SelectedIndex <= 200 Then
            Mid(strSysAll, 153, 2) = "02"
            val = Hex(cmbSettings(13).SelectedIndex)
            Do While Len(val) < 2
                val = "0" & val
            Loop
            Mid(strSysAll, 149, 2) = val
        ElseIf cmbSettings(13).SelectedIndex <= 210 Then
            Mid(strSysAll, 153, 2) = "03"
            val = Hex(cmbSettings(13).SelectedIndex - 200)
            Do While Len(val) < 2
                val = "0" & val
            Loop
            Mid(strSysAll, 151, 2) = val
        Else
            Mid(strSysAll, 153, 2) = "01"
        End If

        '2バイトコマンド
        Call MakeSettingsSub22(1, 2)
        ' These two 16-bit values go into strSys22, not strSysAll.
        Call MakeSettingsSub22(2, 3)

        ' Each call stores cmbSettings(item).SelectedIndex plus the minimum byte for that offset;
        ' every pair is a fixed mapping from a combo to a byte offset.
        Call MakeSettingsSub(3, 62)
        Call MakeSettingsSub(5, 143)
        Call MakeSettingsSub(6, 148)
        Call MakeSettingsSub(8, 48)
        Call MakeSettingsSub(9, 146)
        Call MakeSettingsSub(10, 152)
        Call MakeSettingsSub(11, 153)
        Call MakeSettingsSub(12, 154)
        Call MakeSettingsSub(15, 38)
        Call MakeSettingsSub(16, 177)
        Call MakeSettingsSub(17, 178)
        Call MakeSettingsSub(18, 78)
        Call MakeSettingsSub(19, 79)
        Call MakeSettingsSub(4, 14)
        Call MakeSettingsSub(20, 130)
        Call MakeSettingsSub(21, 171)
        Call MakeSettingsSub(22, 172)
        Call MakeSettingsSub(23, 20)
        Call MakeSettingsSub(24, 47)
        Call MakeSettingsSub(25, 10)
        Call MakeSettingsSub(26, 106)
        Call MakeSettingsSub(27, 80)
        Call MakeSettingsSub(28, 22)
        Call MakeSettingsSub(29, 159)
        Call MakeSettingsSub(30, 161)
        Call MakeSettingsSub(31, 140)
        Call MakeSettingsSub(32, 50)
        Call MakeSettingsSub(33, 70)
        Call MakeSettingsSub(34, 71)
        Call MakeSettingsSub(65, 73)

        Call MakeSettingsSub(35, 81)
        Call MakeSettingsSub(36, 142)
        Call MakeSettingsSub(37, 156)
        Call MakeSettingsSub(38, 8)

        Call MakeSettingsSub(39, 59)

        Call MakeSettingsSub(40, 51)
        Call MakeSettingsSub(41, 41)
        Call MakeSettingsSub(42, 18)
        Call MakeSettingsSub(43, 63)
        Call MakeSettingsSub(44, 186)

        Call MakeSettingsSub(46, 19)

        Call MakeSettingsSub(49, 3)
        Call MakeSettingsSub(51, 17)
        Call MakeSettingsSub(52, 53)
        Call MakeSettingsSub(53, 187)
        Call MakeSettingsSub(54, 100)
        Call MakeSettingsSub(55, 5)
        Call MakeSettingsSub(56, 23)
        Call MakeSettingsSub(57, 30)
        Call MakeSettingsSub(58, 7)
        Call MakeSettingsSub(59, 6)
        Call MakeSettingsSub(60, 40)

        Call MakeSettingsSub(0, 25)

        'CH191-CH200
        Call MakeSettingsSub(68, 191)
        Call MakeSettingsSub(70, 190)
        Call MakeSettingsSub(71, 157)

        Call MakeSettingsSub(72, 91)

        Call MakeSettingsSub(73, 66)

        Call MakeSettingsSub(74, 67)

        Call MakeSettingsSub(75, 69)
        Call MakeSettingsSub(76, 68)
        Call MakeSettingsSub(83, 34)

        Call MakeSettingsSub(84, 35)

        Call MakeSettingsSub(85, 36)
        Call MakeSettingsSub(86, 37)
        Call MakeSettingsSub(87, 42)
        Call MakeSettingsSub(89, 94)
        Call MakeSettingsSub(90, 203)
        Call MakeSettingsSub(91, 204)
        Call MakeSettingsSub(92, 205)
        Call MakeSettingsSub(93, 206)
        Call MakeSettingsSub(94, 207)
        Call MakeSettingsSub(95, 208)
        Call MakeSettingsSub(96, 209)
        Call MakeSettingsSub(97, 26)
        Call MakeSettingsSub(98, 24)
        Call MakeSettingsSub(99, 32)
        Call MakeSettingsSub(100, 199)
        Call MakeSettingsSub(101, 195)
        Call MakeSettingsSub(102, 200)
        Call MakeSettingsSub(103, 196)
        Call MakeSettingsSub(104, 27)
        Call MakeSettingsSub(105, 29)
        Call MakeSettingsSub(106, 28)

        Call MakeSettingsSub(67, 108)
        Call MakeSettingsSub(66, 136)

        '追加公共
        If cmbSettings(107).SelectedItem = "デュアル" Then
            ' Each of the two named items stores its own code at offset 33. Any other choice
            ' stores "00" and writes its index at offset 9.
            Mid(strSysAll, 67, 2) = "01"
        ElseIf cmbSettings(107).SelectedItem = "アプリ専用" Then
            Mid(strSysAll, 67, 2) = "02"
        Else
            Mid(strSysAll, 67, 2) = "00"
            Call MakeSettingsSub(107, 9)
        End If

        ' Item 112 is written to offset 2 only when the distributor text box holds this one
        ' specific name.
        If txtDistributor.Text = "東亜株式会社" Then Call MakeSettingsSub(112, 2)
        Call MakeSettingsSub(108, 13)

        Call MakeSettingsSub(47, 58)
        Call MakeSettingsSub(48, 184)
        Call MakeSettingsSub(50, 139)

        If rdoModelM80.Checked = False Then
            ' Not written for M80 models, so offset 150 keeps its previous value for them.
            Call MakeSettingsSub(61, 150)
        End If

        Call MakeSettingsSub(88, 144)

        Call MakeSettingsSub(111, 179)


        Call MakeSettingsSub(77, 210)
        Call MakeSettingsSub(78, 211)
        Call MakeSettingsSub(79, 212)
        Call MakeSettingsSub(80, 213)
        Call MakeSettingsSub(81, 214)
        '内蔵スピーカー
        If rdoModelS71.Checked OrElse rdoModelS72.Checked _
            OrElse rdoModelBU71D.Checked OrElse rdoModelS71E.Checked _
            OrElse rdoModelBU71DE.Checked OrElse rdoModelM61.Checked _
            OrElse rdoModelM62.Checked OrElse rdoModelBU61D.Checked OrElse rdoModelM61E.Checked OrElse rdoModelBU61DE.Checked Then
            ' Item 82 is written at offset 31 only for the models listed above.
            Call MakeSettingsSub(82, 31)

        End If
        Call MakeSettingsSub(45, 216)

        If CheckBousaiExpandPC() Then

            ' These five combos are written only when CheckBousaiExpandPC returns True.
            Call MakeSysSub(cmbBousaiFunc, 117)

            Call MakeSysSub(cmbUplinkChime, 118)

            Call MakeSysSub(cmbDownlinkChime, 119)

            Call MakeSysSub(cmbEmgSiren, 120)

            Call MakeSysSub(cmbBousaiCh, 121)
        End If
        ' Choosing the second item in cmbSettings 62, 63 or 64 sets bit 1, 2 or 3 of offset 15.
        ' Bit 0 and the higher bits are cleared. Example: 62 and 64 set gives 10, written as "0A".
        bit = 0
        If cmbSettings(62).SelectedIndex = 1 Then bit = bit + 2
        If cmbSettings(63).SelectedIndex = 1 Then bit = bit + 4
        If cmbSettings(64).SelectedIndex = 1 Then bit = bit + 8

        val = Hex(bit)
        Do While Len(val) < 2
            val = "0" & val
        Loop
        Mid(strSysAll, 31, 2) = val

        ' Splits the 256-byte image into four 128-digit blocks: bytes 0-63, 64-127, 128-191 and
        ' 192-255.
        strSys = Mid(strSysAll, 1, 128)
        strSys1 = Mid(strSysAll, 129, 128)
        strSys2 = Mid(strSysAll, 257, 128)
        strLis = Mid(strSysAll, 385, 128)

        Return strSysAll
    End Function
    ''' <summary>
    ''' Rebuilds strHideSetmode as 128 bytes of "FF". For the 467 categories only, it then writes
    ''' "A5" at the offset of each unchecked hidden-setting box; ExpandHideSetmode reads these marks
    ''' back.
    ''' </summary>
    Private Function MakeHideSetmode() As String
        Call GetSelectedModelType()


        strHideSetmode = ""
        Do While Len(strHideSetmode) < 2 * (64 * 2)
            strHideSetmode = strHideSetmode & "F"
        Loop

        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then

            Dim row, chksetNumber As Integer
            For row = 0 To arHideSettingsPosition.Length / 2 - 1
                If chkSettings(arHideSettingsPosition(row, 0)).Checked = False Then
                    chksetNumber = arHideSettingsPosition(row, 1)
                    Mid(strHideSetmode, chksetNumber * 2 + 1, 2) = "A5"
                End If
            Next
        End If

        Return strHideSetmode
    End Function

    '電池切れ動作設定 Setting
    Private Function MakeSettingsDisReset() As String
        ' Uses selectedCat from an earlier GetSelectedModelType call, because this function does
        ' not call it.
        If selectedCat <> CAT_UNKNOWN Then
            If cmbSettings(109).SelectedIndex = 0 Then
                strDisReset = "00"
            Else
                strDisReset = "01"
            End If
        Else
            '未接続時
            strDisReset = "00"
        End If

        Return strDisReset
    End Function
    '電池切れ動作設定 Setting
    Private Function MakeSettingsDisEntSet() As String
        ' Same as MakeSettingsDisReset, for cmbSettings(110) and strDisEntSet.
        If selectedCat <> CAT_UNKNOWN Then
            If cmbSettings(110).SelectedIndex = 0 Then
                strDisEntSet = "00"
            Else
                strDisEntSet = "01"
            End If
        Else
            '未接続時
            strDisEntSet = "00"
        End If

        Return strDisEntSet
    End Function

    '中継器チャンネル表示設定 Setting

    Private Function MakeAppearRptCh() As String
        Call GetSelectedModelType()


        ' Only CAT_467E reads the combo; every other category stores "00".
        If selectedCat = CAT_467E Then
            If cmbAppearRptCh.SelectedIndex = 0 Then
                strAppearRptCh = "00"
            Else
                strAppearRptCh = "01"
            End If
        Else
            strAppearRptCh = "00"
        End If

        Return strAppearRptCh
    End Function
    ''' <summary>
    ''' Stores index + min as two hex digits at offset ofs, the reverse of ExpandSettingsSub.
    ''' Example: index 3 with min &amp;H64 writes "67".
    ''' </summary>
    Private Sub MakeSettingsSub(ByVal item As Integer, ByVal ofs As Integer)
        Dim n As Integer

        '0,100,200-209
        Dim min As Integer = "&H" & Mid(strMinAll, ofs * 2 + 1, 2)

        n = cmbSettings(item).SelectedIndex + min
        Dim val As String = Hex(n)
        Do While Len(val) < 2
            val = "0" & val
        Loop
        Mid(strSysAll, ofs * 2 + 1, 2) = val
    End Sub


    ''' <summary>
    ''' Same as MakeSettingsSub, for a combo box outside cmbSettings.
    ''' </summary>
    Private Sub MakeSysSub(ByVal combo As ComboBox, ByVal ofs As Integer)
        Dim n As Integer

        '0,100,200-209
        Dim min As Integer = "&H" & Mid(strMinAll, ofs * 2 + 1, 2)

        n = combo.SelectedIndex + min
        Dim val As String = Hex(n)
        Do While Len(val) < 2
            val = "0" & val
        Loop
        Mid(strSysAll, ofs * 2 + 1, 2) = val
    End Sub

    ''' <summary>
    ''' Writes the index as a 16-bit value, low byte first, into 4-digit slot ofs of strSys22.
    ''' Example: index 300 is "012C", which is stored as "2C01".
    ''' </summary>
    Private Sub MakeSettingsSub22(ByVal item As Integer, ByVal ofs As Integer)
        Dim n As Integer

        n = cmbSettings(item).SelectedIndex
        Dim val As String = Hex(n)
        Do While Len(val) < 4
            val = "0" & val
        Loop
        val = Mid(val, 3, 2) & Mid(val, 1, 2)
        Mid(strSys22, ofs * 4 + 1, 4) = val
    End Sub



    ''' <summary>
    ''' Encodes each character's Asc code as the last four of its hex digits. The result is padded
    ''' with "0" and cut to 128 digits, so at most 32 characters are kept. Example: "AB" becomes
    ''' "00410042" followed by zeros. The result is stored in strSMS(index) and also returned.
    ''' </summary>
    Private Function MakeSMS(ByVal index As Integer) As String
        Dim smsHex As String = ""
        Dim txt As String = txtSMS(index).Text

        Do While Len(txt) > 0
            Dim strExpand As String = Mid(txt, 1, 1)
            Dim iAsc As Integer = Asc(strExpand)
            strExpand = Hex(iAsc)
            Do While Len(strExpand) < 4
                strExpand = "0" & strExpand
            Loop
            smsHex = smsHex & Mid(strExpand, Len(strExpand) - 3, 4)

            txt = Mid(txt, 2)
        Loop
        Do While Len(smsHex) < 128
            smsHex = smsHex & "0"
        Loop
        strSMS(index) = Mid(smsHex, 1, 128)

        Return strSMS(index)
    End Function

    '顧客通知メッセージ　表示
    Private Sub ExpandSMS(ByVal index As Integer)
        ' Decodes 32 groups of four hex digits into one Chr each, the reverse of MakeSMS. Zero
        ' padding groups also become Chr(0) characters in the text box.
        Dim hexData As String = strSMS(index)
        Dim charData As String
        charData = ""
        Dim code As Integer
        Dim i As Integer

        For i = 1 To 32
            code = Val("&H" & Mid(hexData, 1, 2) & Mid(hexData, 3, 2))
            charData = charData & Chr(code)

            hexData = Mid(hexData, 5)
        Next

        txtSMS(index).Text = charData
    End Sub

    ''' <summary>
    ''' Encodes text as at most 16 bytes of hex. A two-digit code is one byte; a longer code keeps
    ''' its last four digits as two bytes. The result is padded with "0" and cut to 32 digits.
    ''' </summary>
    Private Function MakeCharacters2hex(ByVal strText As String) As String
        Dim s As String = ""

        Do While Len(strText) > 0
            Dim code As String = Mid(strText, 1, 1)
            Dim iAsc As Integer = Asc(code)
            code = Hex(iAsc)
            Do While Len(code) < 2
                code = "0" & code
            Loop
            '1バイトか判断
            If Len(code) = 2 Then
                s = s & code
            Else
                s = s & Mid(code, Len(code) - 3, 4)
            End If

            strText = Mid(strText, 2)
        Loop
        Do While Len(s) < 32
            s = s & "0"
        Loop

        Return Mid(s, 1, 32)

    End Function
    ''' <summary>
    ''' Decodes a hex string byte by byte. A lead byte in 81-9F or E0-EF, the Shift_JIS lead-byte
    ''' ranges, joins with the next byte to form one double-byte code. Printable ASCII (20-7E) and
    ''' half-width katakana (A1-DF) become one character each. Every other single byte, such as 00
    ''' padding, is dropped. Example: "414200" yields "AB".
    ''' </summary>
    Private Function ExpandHex2characters(ByVal hexData As String) As String
        Dim characters As String
        Dim data As String = hexData
        characters = ""
        Do While data <> ""
            Dim ch As Integer = Val("&H" & Mid(data, 1, 2))
            If (ch >= 129 AndAlso ch <= 159) OrElse (ch >= 224 AndAlso ch <= 239) Then
                '2バイトコードの場合
                ch = Val("&H" & Mid(data, 1, 2) & Mid(data, 3, 2))

                data = Mid(data, 5)
                characters = characters & Chr(ch)

            Else
                data = Mid(data, 3)
                If (ch >= 32 AndAlso ch <= 126) OrElse (ch >= 161 AndAlso ch <= 223) Then

                    characters = characters & Chr(ch)
                ElseIf ch < 255 Then

                End If
            End If
        Loop

        Return characters
    End Function

    ''' <summary>
    ''' Fills grid row ch - 1 from the channel record strCh(ch), where byte k starts at position
    ''' k*2+1. Multi-byte fields are stored low byte first, so the later pair is read first. Power,
    ''' scramble type and skip codes are used as list indexes exactly as read.
    ''' </summary>
    Private Sub ExpandCh(ByVal ch As Integer)

        Call GetSelectedModelType()

        'Power
        Dim n As Integer
        n = "&H" & Mid(strCh(ch), 5, 2)
        dgv(1, ch - 1).Value = strPow(n)

        'UC 
        n = "&H" & Mid(strCh(ch), 11, 2) & Mid(strCh(ch), 9, 2)

        ' The value is built from bytes 4 and 5: bytes "2C" then "01" read as &H012C = 300. Values
        ' above 511 fall back to entry 0.
        If n > 511 Then    '0x01FF
            n = 0
        End If
        dgv(2, ch - 1).Value = strUC(n)

        '    Randomid

        n = "&H" & Mid(strCh(ch), 15, 2) & Mid(strCh(ch), 13, 2)
        ' Values above 32767 fall back to entry 0 of strScrCode.
        If n > 32767 Then  '0x7fff
            n = 0
        End If
        dgv(3, ch - 1).Value = strScrCode(n)

        '    Scramble Type

        n = "&H" & Mid(strCh(ch), 17, 2)
        dgv(4, ch - 1).Value = strScrType(n)

        '    Scramble Ex Pattern

        n = "&H" & Mid(strCh(ch), 23, 2) & Mid(strCh(ch), 21, 2)
        ' Stored patterns run from 1 to 50, while strScrEx is indexed from 0; any other value is
        ' treated as pattern 1.
        If n < 1 OrElse n > 50 Then
            n = 1
        End If
        dgv(5, ch - 1).Value = strScrEx(n - 1)

        '    Skip
        n = "&H" & Mid(strCh(ch), 7, 2)
        dgv(6, ch - 1).Value = strSkip(n)

        'UC Assign  16進数から変換
        n = "&H" & Mid(strCh(ch), 3, 2)
        ' A5 selects the last entry of the 467N or 467E assignment list; other values above the
        ' category maximum fall back to 0.
        If n = &HA5 Then

            If selectedCat = CAT_467N Then
                n = arChAssignN.Length - 1
            ElseIf selectedCat = CAT_467E Then
                n = arChAssignE.Length - 1
            End If

        Else
            If selectedCat = CAT_467N Then
                If n > CH_467N_MAX Then
                    n = 0
                End If

            ElseIf selectedCat = CAT_467E Then

                If n > CH_467E_MAX Then
                    n = 0
                End If
            ElseIf selectedCat = CAT_351N Then

                If n > CH_351N_MAX Then
                    n = 0
                End If
            ElseIf selectedCat = CAT_351E Then

                If n > CH_351E_MAX Then
                    n = 0
                End If
            End If
        End If

        ' Column 7 is filled only for the two 467 categories.
        If selectedCat = CAT_467N Then
            dgv(7, ch - 1).Value = arChAssignN(n)
        ElseIf selectedCat = CAT_467E Then
            dgv(7, ch - 1).Value = arChAssignE(n)

        End If


        '    Text
        Dim text As String
        ' Bytes 15 to 30: the 32 hex digits produced by MakeCharacters2hex.
        text = Mid(strCh(ch), 31, 32)
        dgv(0, ch - 1).Value = ExpandHex2characters(text)


    End Sub


End Class

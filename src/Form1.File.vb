' Moves a channel-programming configuration between the form's controls and a Shift_JIS text file
' made of KEY:value lines. Saving picks a file through SelectSaveFile and writes a START header
' for the checked model. It then appends one line per settings block, opening text, SMS slot,
' channel, ID and PIN, each value built by the Make helpers (MakeCh for channel rows), and ends
' with an END line. Opening reverses this: each line's key is matched by a regular expression, and
' its value is stored in the shared strCh, strOpen, strSMS and strID fields and handed to the
' Expand routines or decoded straight into controls. Both handlers call GetSelectedModelType
' first, so the current category decides how many channels are read or written.
Imports System.IO

Imports System.Text
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Overwrites fixed positions of the existing hex record strCh(ch) with fields taken from grid
    ''' row ch-1, and returns the updated record; ch is 1-based. Each column's cell value is looked
    ''' up in its list, and the matching index becomes hex. A value found in no list leaves that
    ''' field's previous characters untouched. The Mid statement never changes a string's length, so
    ''' strCh(ch) must already hold a full record of at least 62 characters, such as one loaded from
    ''' a file.
    ''' </summary>
    Private Function MakeCh(ch As Integer) As String

        ' selectedCat is checked further down to choose the assignment field, so it is refreshed
        ' here first.
        GetSelectedModelType()

        Dim tmp As String

        ' Column 1 becomes one byte at positions 5-6. The index is left-padded to two hex digits,
        ' so index 10 gives "A" and then "0A".
        For i As Integer = 0 To strPow.Length - 1
            If dgv(1, ch - 1).Value = strPow(i) Then
                tmp = Hex(i)
                Do Until Len(tmp) >= 2
                    tmp = "0" & tmp
                Loop
                Mid(strCh(ch), 5, 2) = tmp
                Exit For
            End If
        Next


        ' Column 2 is a 16-bit index stored low byte first. For example, index 300 gives Hex
        ' "12C", which is padded to "012C"; "2C" goes to positions 9-10 and "01" to 11-12, so the
        ' record reads "2C01".
        For i As Integer = 0 To strUC.Length - 1
            If dgv(2, ch - 1).Value = strUC(i) Then
                tmp = Hex(i)
                Do Until Len(tmp) >= 4
                    tmp = "0" & tmp
                Loop
                Mid(strCh(ch), 11, 2) = Mid(tmp, 1, 2)
                Mid(strCh(ch), 9, 2) = Mid(tmp, 3, 2)
                Exit For
            End If
        Next


        ' Column 3 uses the same low-byte-first layout at positions 13-16.
        For i As Integer = 0 To strScrCode.Length - 1
            If dgv(3, ch - 1).Value = strScrCode(i) Then
                tmp = Hex(i)
                Do Until Len(tmp) >= 4
                    tmp = "0" & tmp
                Loop
                Mid(strCh(ch), 15, 2) = Mid(tmp, 1, 2)
                Mid(strCh(ch), 13, 2) = Mid(tmp, 3, 2)
                Exit For
            End If
        Next


        ' Column 4 becomes one byte at positions 17-18.
        For i As Integer = 0 To strScrType.Length - 1
            If dgv(4, ch - 1).Value = strScrType(i) Then
                tmp = Hex(i)
                Do Until Len(tmp) >= 2
                    tmp = "0" & tmp
                Loop
                Mid(strCh(ch), 17, 2) = tmp
                Exit For
            End If
        Next


        ' Column 5 stores the index plus one, so the first list entry writes 0001 and a match
        ' never writes 0000. For example, the third entry (i = 2) gives "0003": "03" goes to
        ' positions 21-22 and "00" to 23-24.
        For i As Integer = 0 To strScrEx.Length - 1
            If dgv(5, ch - 1).Value = strScrEx(i) Then
                tmp = Hex(i + 1)
                Do Until Len(tmp) >= 4
                    tmp = "0" & tmp
                Loop
                Mid(strCh(ch), 23, 2) = Mid(tmp, 1, 2)
                Mid(strCh(ch), 21, 2) = Mid(tmp, 3, 2)
                Exit For
            End If
        Next


        ' Column 6 becomes one byte at positions 7-8, between the column 1 byte and the 16-bit
        ' column 2 field.
        For i As Integer = 0 To strSkip.Length - 1
            If dgv(6, ch - 1).Value = strSkip(i) Then
                tmp = Hex(i)
                Do Until Len(tmp) >= 2
                    tmp = "0" & tmp
                Loop
                Mid(strCh(ch), 7, 2) = tmp
                Exit For
            End If
        Next


        ' Positions 3-4 depend on the category. For CAT_467N and CAT_467E, the last entry of that
        ' category's list writes the fixed "A5" instead of its index, and every other entry writes
        ' its own index. Any other category always gets "00".
        If selectedCat = CAT_467N Then
            For i As Integer = 0 To arChAssignN.Length - 1
                If dgv(7, ch - 1).Value = arChAssignN(i) Then
                    If i = arChAssignN.Length - 1 Then
                        tmp = "A5"
                    Else
                        tmp = Hex(i)
                        Do Until Len(tmp) >= 2
                            tmp = "0" & tmp
                        Loop
                    End If
                    Mid(strCh(ch), 3, 2) = tmp
                    Exit For
                End If
            Next
        ElseIf selectedCat = CAT_467E Then
            For i As Integer = 0 To arChAssignE.Length - 1
                If dgv(7, ch - 1).Value = arChAssignE(i) Then
                    If i = arChAssignE.Length - 1 Then
                        tmp = "A5"
                    Else
                        tmp = Hex(i)
                        Do Until Len(tmp) >= 2
                            tmp = "0" & tmp
                        Loop
                    End If
                    Mid(strCh(ch), 3, 2) = tmp
                    Exit For
                End If
            Next
        Else
            Mid(strCh(ch), 3, 2) = "00"
        End If


        ' The channel name takes 32 hex characters (16 bytes) starting at position 31 in every
        ' category. The Mid statement replaces no more characters than the converted name holds,
        ' so a shorter result leaves the rest of the old field in place.
        Mid(strCh(ch), 31, 32) = MakeCharacters2hex(dgv(0, ch - 1).Value)


        Return strCh(ch)

    End Function


    ''' <summary>
    ''' Shows an open dialog with the given filter and returns the chosen path, or "" when the user
    ''' cancels; callers treat "" as "do nothing". CheckFileExists is False, so a name that doesn't
    ''' exist is accepted here and fails only when the file is read. RestoreDirectory puts the
    ''' process's current directory back once the dialog closes.
    ''' </summary>
    Private Function SelectOpenFile(ByVal filter As String) As String

        Dim openFileDialog1 As New OpenFileDialog()

        SelectOpenFile = ""

        If Not String.IsNullOrEmpty(filter) Then
            openFileDialog1.Filter = filter
        End If

        openFileDialog1.FilterIndex = 0
        openFileDialog1.RestoreDirectory = True

        openFileDialog1.CheckFileExists = False
        openFileDialog1.CheckPathExists = True

        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            SelectOpenFile = openFileDialog1.FileName
        End If
    End Function


    ''' <summary>
    ''' Works like SelectOpenFile but for saving. When the SER box is shown, the suggested name is
    ''' the receipt number followed by the SER text in parentheses; for example, receipt "123" and
    ''' SER "A1" give "123(A1)". An empty SER leaves just the receipt number.
    ''' </summary>
    Private Function SelectSaveFile(ByVal filter As String) As String

        Dim saveFileDialog1 As New SaveFileDialog()

        SelectSaveFile = ""

        If txtSER.Visible = True Then
            saveFileDialog1.FileName = txtReceiptNo.Text
            If txtSER.Text <> "" Then
                saveFileDialog1.FileName = saveFileDialog1.FileName & "(" & txtSER.Text & ")"
            End If
        End If

        If Not String.IsNullOrEmpty(filter) Then
            saveFileDialog1.Filter = filter
        End If

        saveFileDialog1.FilterIndex = 0
        saveFileDialog1.RestoreDirectory = True

        saveFileDialog1.CheckFileExists = False
        saveFileDialog1.CheckPathExists = True

        If saveFileDialog1.ShowDialog() = DialogResult.OK Then
            SelectSaveFile = saveFileDialog1.FileName
        End If
    End Function


    ''' <summary>
    ''' Picks a file by the checked model's extension, reads it as Shift_JIS and applies each line
    ''' in file order. Lines whose key matches no branch, such as START and END, are ignored. The
    ''' START model is not compared with the selected model; the channel limit comes from
    ''' selectedCat as it stands when the menu is used.
    ''' </summary>
    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click

        Dim sjisEnc As Encoding = Encoding.GetEncoding("shift_jis")
        Dim buf() As String
        Dim i, ch As Integer, strName As String

        ' selectedCat must be current before any line is read, because it bounds which channel
        ' numbers are accepted.
        GetSelectedModelType()

        strName = ""
        If rdoModelS70.Checked = True Then
            strName = SelectOpenFile("S70 files(*.S70)|*.S70")
        ElseIf rdoModelS71.Checked = True Then
            strName = SelectOpenFile("S71 files(*.S71)|*.S71")
        ElseIf rdoModelS72.Checked = True Then
            strName = SelectOpenFile("S72 files(*.S72)|*.S72")
        ElseIf rdoModelBU70D.Checked = True Then
            strName = SelectOpenFile("BU70D files(*.B70)|*.B70")
        ElseIf rdoModelBU71D.Checked = True Then
            strName = SelectOpenFile("BU71D files(*.B71)|*.B71")
        ElseIf rdoModelM60.Checked = True Then
            strName = SelectOpenFile("M60 files(*.M60)|*.M60")
        ElseIf rdoModelM61.Checked = True Then
            strName = SelectOpenFile("M61 files(*.M61)|*.M61")
        ElseIf rdoModelM62.Checked = True Then
            strName = SelectOpenFile("M62 files(*.M62)|*.M62")
        ElseIf rdoModelM80.Checked = True Then
            strName = SelectOpenFile("M80 files(*.M80)|*.M80")
        ElseIf rdoModelBU60D.Checked = True Then
            strName = SelectOpenFile("BU60D files(*.B60)|*.B60")
        ElseIf rdoModelBU61D.Checked = True Then
            strName = SelectOpenFile("BU61D files(*.B61)|*.B61")
        ElseIf rdoModelS70E.Checked = True Then
            strName = SelectOpenFile("S70E files(*.S70E)|*.S70E")
        ElseIf rdoModelS71E.Checked = True Then
            strName = SelectOpenFile("S71E files(*.S71E)|*.S71E")
        ElseIf rdoModelBU70DE.Checked = True Then
            strName = SelectOpenFile("BU70DE files(*.B70E)|*.B70E")
        ElseIf rdoModelBU71DE.Checked = True Then
            strName = SelectOpenFile("BU71DE files(*.B71E)|*.B71E")
        ElseIf rdoModelM60E.Checked = True Then
            strName = SelectOpenFile("M60E files(*.M60E)|*.M60E")
        ElseIf rdoModelM61E.Checked = True Then
            strName = SelectOpenFile("M61E files(*.M61E)|*.M61E")
        ElseIf rdoModelBU60DE.Checked = True Then
            strName = SelectOpenFile("BU60DE files(*.B60E)|*.B60E")
        ElseIf rdoModelBU61DE.Checked = True Then
            strName = SelectOpenFile("BU61DE files(*.B61E)|*.B61E")
        End If

        ' A cancelled dialog, or no model checked, leaves strName empty, so nothing is read and
        ' the title stays as it was.
        If String.IsNullOrEmpty(strName) = True Then
            Exit Sub
        End If

        Dim addr As Integer

        Try

            ' The whole file is read before anything is applied. A missing or unreadable file
            ' throws here and goes straight to Catch, leaving the form unchanged.
            Dim lines As String() = File.ReadAllLines(strName, sjisEnc)

            For i = 0 To lines.Length - 1

                ' A limit of 2 splits only at the first colon, so a value that contains colons
                ' stays whole in buf(1). A line without a colon yields one element; if its key
                ' then matches a branch, reading buf(1) throws, which ends the load in Catch with
                ' the earlier lines already applied.
                buf = Split(lines(i), ":", 2)

                ' The key must be CH followed by exactly two digits; for example, "CH07" has "CH"
                ' stripped and Val gives 7. Numbers above the category's maximum are skipped, so a
                ' file with more channels loads only the first ones.
                If Regex.IsMatch(buf(0), "^CH\d\d$") Then
                    ch = Val(Regex.Replace(buf(0), "CH", ""))

                    If selectedCat = CAT_467N Then

                        If ch <= CH_467N_MAX Then
                            strCh(ch) = buf(1)
                            ExpandCh(ch)
                        End If

                    ElseIf selectedCat = CAT_467E Then

                        If ch <= CH_467E_MAX Then
                            strCh(ch) = buf(1)
                            ExpandCh(ch)
                        End If

                    ElseIf selectedCat = CAT_351N Then

                        If ch <= CH_351N_MAX Then
                            strCh(ch) = buf(1)
                            ExpandCh(ch)
                        End If

                    ElseIf selectedCat = CAT_351E Then

                        If ch <= CH_351E_MAX Then
                            strCh(ch) = buf(1)
                            ExpandCh(ch)
                        End If

                    End If

                ElseIf Regex.IsMatch(buf(0), "^SETTINGS$") Then

                    ' SETTINGS and SETTINGS22 each store into their own field, and both then call
                    ' the same ExpandSettings.
                    strSysAll = buf(1)
                    ExpandSettings()

                ElseIf Regex.IsMatch(buf(0), "^SETTINGS22$") Then

                    strSys22 = buf(1)
                    ExpandSettings()

                ElseIf Regex.IsMatch(buf(0), "^DIS_RESET$") Then

                    strDisReset = buf(1)
                    ExpandDisReset()

                ElseIf Regex.IsMatch(buf(0), "^DIS_ENTSET$") Then

                    strDisEntSet = buf(1)
                    ExpandDisEntSet()

                ElseIf Regex.IsMatch(buf(0), "^APPEAR_RPT_CH$") Then

                    strAppearRptCh = buf(1)
                    ExpandAppearRptCh()

                ElseIf Regex.IsMatch(buf(0), "^HIDE_SETMODE") Then

                    ' This key pattern has no end anchor, so any key that begins with HIDE_SETMODE
                    ' lands here.
                    strHideSetmode = buf(1)
                    ExpandHideSetmode()

                ElseIf Regex.IsMatch(buf(0), "^OPENING[0123]$") Then
                    ' OPENING0 to OPENING3 give addr 0-3, which indexes strOpen and txtOpen
                    ' directly. The raw hex stays in strOpen and only its decoded text goes into
                    ' the box.
                    addr = Val(Regex.Replace(buf(0), "OPENING", ""))
                    strOpen(addr) = buf(1)
                    txtOpen(addr).Text = ExpandHex2characters(strOpen(addr))


                ElseIf Regex.IsMatch(buf(0), "^SMS[0123]$") Then

                    ' SMS0 to SMS3 likewise index strSMS directly, and ExpandSMS takes that same
                    ' slot number.
                    addr = Val(Regex.Replace(buf(0), "SMS", ""))
                    strSMS(addr) = buf(1)
                    ExpandSMS(addr)

                ElseIf Regex.IsMatch(buf(0), "^ID[012][0-9][0-9]$") Then

                    ' The ID key carries three digits, so "ID015" gives 15: the raw hex goes to
                    ' strID(15) and the decoded text to grid row 14.
                    addr = Val(Regex.Replace(buf(0), "ID", ""))
                    strID(addr) = buf(1)
                    dgv2(0, addr - 1).Value = ExpandHex2characters(strID(addr))

                ElseIf Regex.IsMatch(buf(0), "^PINM$") Then

                    ' The value holds a flag in character 1 ("1" checks the box), the master PIN
                    ' combo index in characters 2-5, and the limit index in character 6. For
                    ' example, "100423" gives checked, index 42 and limit 3. Only one character is
                    ' read for the limit, so limit indexes 0-9 survive a save and reload.
                    If Mid(buf(1), 1, 1) = "1" Then
                        chkMasterPIN.Checked = True
                    Else
                        chkMasterPIN.Checked = False
                    End If
                    cmbMasterPIN.SelectedIndex = Val(Mid(buf(1), 2, 4))
                    cmbMasterPINlimit.SelectedIndex = Val(Mid(buf(1), 6, 1))

                ElseIf Regex.IsMatch(buf(0), "^PINS$") Then

                    ' This uses the same layout as PINM but without the limit character.
                    If Mid(buf(1), 1, 1) = "1" Then
                        chkSetmodePIN.Checked = True
                    Else
                        chkSetmodePIN.Checked = False
                    End If
                    cmbSetmodePIN.SelectedIndex = Val(Mid(buf(1), 2, 4))

                ElseIf Regex.IsMatch(buf(0), "^SCRSP$") Then

                    ' SCRSP is applied only when its checkbox is shown for the current model;
                    ' otherwise the line is ignored.
                    If chkScrSp.Visible = True Then

                        ' The value must be 2+3+2+2 decimal digits followed by exactly 16 hex
                        ' characters. Anything else, including the "0000000" that Save writes when
                        ' the feature is off, simply unchecks the box.
                        If Regex.IsMatch(buf(1), "^[0-9]{2}[0-9]{3}[0-9]{2}[0-9]{2}[0-9A-F]{16}$") Then

                            chkScrSp.Checked = True

                            ' Each field is checked on its own; for example, "20" gives type index
                            ' 4. An out-of-range field unchecks the box, but fields already
                            ' applied stay set and the later fields are still read.
                            ch = Val(Mid(buf(1), 1, 2))
                            If ch >= 16 AndAlso ch <= 63 Then
                                cmbScrSpType.SelectedIndex = ch - 16
                            Else
                                chkScrSp.Checked = False
                            End If

                            ch = Val(Mid(buf(1), 3, 3))
                            If ch >= 1 AndAlso ch <= 511 Then
                                cmbScrSpGrp.SelectedIndex = ch - 1
                            Else
                                chkScrSp.Checked = False
                            End If

                            ch = Val(Mid(buf(1), 6, 2))
                            If ch >= 1 AndAlso ch <= 50 Then
                                cmbScrSpCode.SelectedIndex = ch - 1
                            Else
                                chkScrSp.Checked = False
                            End If

                            ' The pattern allows digits only, so Val is never negative here and
                            ' only 0 or 1 is accepted.
                            ch = Val(Mid(buf(1), 8, 2))
                            If ch <= 1 Then
                                cmbScrSpVisible.SelectedIndex = ch
                            Else
                                chkScrSp.Checked = False
                            End If

                            ' Mid with no length takes everything from position 10, which is the
                            ' 16 hex characters the pattern guarantees.
                            txtScrSpName.Text = ExpandHex2characters(Mid(buf(1), 10))

                        Else
                            chkScrSp.Checked = False
                        End If
                    End If

                ElseIf Regex.IsMatch(buf(0), "^CSM$") Then
                    txtCSM.Text = buf(1)

                ElseIf Regex.IsMatch(buf(0), "^SER$") Then
                    txtSER.Text = buf(1)

                ElseIf Regex.IsMatch(buf(0), "^VER$") Then
                    txtVer.Text = buf(1)

                ElseIf Regex.IsMatch(buf(0), "^RECEIPT_NO$") Then

                    txtReceiptNo.Text = buf(1)

                ElseIf Regex.IsMatch(buf(0), "^DISTRIBUTOR2$") Then

                    txtDistributor2.Text = buf(1)

                ElseIf Regex.IsMatch(buf(0), "^DSP_VER$") Then
                    txtDSP.Text = buf(1)

                End If
            Next

            ' The title shows the new path only when every line was processed without an
            ' exception.
            TITLE_FILE_NAME = " [" & strName & "]"
            Call SetTitleBar()

        Catch ex As Exception
            ' Inside this Catch, Err.Description carries the same message as ex.
            MessageBox.Show(Err.Description, "ERROR")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole configuration to the chosen file in a fixed order: the START header, the
    ''' settings blocks, OPENING0-3, SMS0-3, the CH lines, ID001-ID210, PINM and PINS. Then come
    ''' SCRSP and the text fields, each only for controls that are shown, and finally END. Each line
    ''' uses the KEY:value form that the Open handler parses.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click

        Dim sjisEnc As Encoding = Encoding.GetEncoding("shift_jis")
        Dim tmp As String, addr As Integer, strName As String

        GetSelectedModelType()

        strName = ""
        If rdoModelS70.Checked = True Then
            strName = SelectSaveFile("S70 files(*.S70)|*.S70")
        ElseIf rdoModelS71.Checked = True Then
            strName = SelectSaveFile("S71 files(*.S71)|*.S71")
        ElseIf rdoModelS72.Checked = True Then
            strName = SelectSaveFile("S72 files(*.S72)|*.S72")
        ElseIf rdoModelBU70D.Checked = True Then
            strName = SelectSaveFile("BU70D files(*.B70)|*.B70")
        ElseIf rdoModelBU71D.Checked = True Then
            strName = SelectSaveFile("BU71D files(*.B71)|*.B71")
        ElseIf rdoModelM60.Checked = True Then
            strName = SelectSaveFile("M60 files(*.M60)|*.M60")
        ElseIf rdoModelM61.Checked = True Then
            strName = SelectSaveFile("M61 files(*.M61)|*.M61")
        ElseIf rdoModelM62.Checked = True Then
            strName = SelectSaveFile("M62 files(*.M62)|*.M62")
        ElseIf rdoModelM80.Checked = True Then
            strName = SelectSaveFile("M80 files(*.M80)|*.M80")
        ElseIf rdoModelBU60D.Checked = True Then
            strName = SelectSaveFile("BU60D files(*.B60)|*.B60")
        ElseIf rdoModelBU61D.Checked = True Then
            strName = SelectSaveFile("BU61D files(*.B61)|*.B61")
        ElseIf rdoModelS70E.Checked = True Then
            strName = SelectSaveFile("S70E files(*.S70E)|*.S70E")
        ElseIf rdoModelS71E.Checked = True Then
            strName = SelectSaveFile("S71E files(*.S71E)|*.S71E")
        ElseIf rdoModelBU70DE.Checked = True Then
            strName = SelectSaveFile("BU70DE files(*.B70E)|*.B70E")
        ElseIf rdoModelBU71DE.Checked = True Then
            strName = SelectSaveFile("BU71DE files(*.B71E)|*.B71E")
        ElseIf rdoModelM60E.Checked = True Then
            strName = SelectSaveFile("M60E files(*.M60E)|*.M60E")
        ElseIf rdoModelM61E.Checked = True Then
            strName = SelectSaveFile("M61E files(*.M61E)|*.M61E")
        ElseIf rdoModelBU60DE.Checked = True Then
            strName = SelectSaveFile("BU60DE files(*.B60E)|*.B60E")
        ElseIf rdoModelBU61DE.Checked = True Then
            strName = SelectSaveFile("BU61DE files(*.B61E)|*.B61E")
        End If

        If String.IsNullOrEmpty(strName) = True Then
            Exit Sub
        End If

        Try

            ' WriteAllText creates or overwrites the file with just the header, so any earlier
            ' content is dropped. Every later line is appended, and each AppendAllText call
            ' reopens the file.
            If rdoModelS70.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:S70" & vbCrLf, sjisEnc)
            ElseIf rdoModelS71.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:S71" & vbCrLf, sjisEnc)
            ElseIf rdoModelS72.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:S72" & vbCrLf, sjisEnc)
            ElseIf rdoModelBU70D.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:BU70D" & vbCrLf, sjisEnc)
            ElseIf rdoModelBU71D.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:BU71D" & vbCrLf, sjisEnc)
            ElseIf rdoModelM60.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:M60" & vbCrLf, sjisEnc)
            ElseIf rdoModelM61.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:M61" & vbCrLf, sjisEnc)
            ElseIf rdoModelM62.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:M62" & vbCrLf, sjisEnc)
            ElseIf rdoModelM80.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:M80" & vbCrLf, sjisEnc)
            ElseIf rdoModelBU60D.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:BU60D" & vbCrLf, sjisEnc)
            ElseIf rdoModelBU61D.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:BU61D" & vbCrLf, sjisEnc)
            ElseIf rdoModelS70E.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:S70E" & vbCrLf, sjisEnc)
            ElseIf rdoModelS71E.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:S71E" & vbCrLf, sjisEnc)
            ElseIf rdoModelBU70DE.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:BU70DE" & vbCrLf, sjisEnc)
            ElseIf rdoModelBU71DE.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:BU71DE" & vbCrLf, sjisEnc)
            ElseIf rdoModelM60E.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:M60E" & vbCrLf, sjisEnc)
            ElseIf rdoModelM61E.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:M61E" & vbCrLf, sjisEnc)
            ElseIf rdoModelBU60DE.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:BU60DE" & vbCrLf, sjisEnc)
            ElseIf rdoModelBU61DE.Checked = True Then
                System.IO.File.WriteAllText(strName, "START:BU61DE" & vbCrLf, sjisEnc)
            End If

            ' Most settings lines are rebuilt from the controls by their Make functions, but
            ' SETTINGS22 is written from strSys22 exactly as it is currently held.
            System.IO.File.AppendAllText(strName, "SETTINGS:" & MakeSettings() & vbCrLf, sjisEnc)
            System.IO.File.AppendAllText(strName, "SETTINGS22:" & strSys22 & vbCrLf, sjisEnc)
            System.IO.File.AppendAllText(strName, "DIS_RESET:" & MakeSettingsDisReset() & vbCrLf, sjisEnc)
            System.IO.File.AppendAllText(strName, "DIS_ENTSET:" & MakeSettingsDisEntSet() & vbCrLf, sjisEnc)
            System.IO.File.AppendAllText(strName, "APPEAR_RPT_CH:" & MakeAppearRptCh() & vbCrLf, sjisEnc)
            System.IO.File.AppendAllText(strName, "HIDE_SETMODE:" & MakeHideSetmode() & vbCrLf, sjisEnc)

            For addr = 0 To 3
                ' strOpen is refreshed from its text box before writing, so the shared field
                ' matches what is saved.
                strOpen(addr) = MakeCharacters2hex(txtOpen(addr).Text)
                System.IO.File.AppendAllText(strName, "OPENING" & addr & ":" & strOpen(addr) & vbCrLf, sjisEnc)
            Next

            For addr = 0 To 3
                System.IO.File.AppendAllText(strName, "SMS" & addr & ":" & MakeSMS(addr) & vbCrLf, sjisEnc)
            Next


            ' chMax starts at 0, so if selectedCat matches none of the four categories, no CH
            ' lines are written.
            Dim chMax As Integer
            If selectedCat = CAT_467N Then
                chMax = CH_467N_MAX
            ElseIf selectedCat = CAT_467E Then
                chMax = CH_467E_MAX
            ElseIf selectedCat = CAT_351N Then
                chMax = CH_351N_MAX
            ElseIf selectedCat = CAT_351E Then
                chMax = CH_351E_MAX
            End If

            ' Format "00" gives keys CH01 to CH09 and up, matching Open's two-digit pattern.
            ' MakeCh also updates strCh(ch) as it builds each line.
            For ch As Integer = 1 To chMax
                System.IO.File.AppendAllText(strName, "CH" & Format(ch, "00") & ":" & MakeCh(ch) & vbCrLf, sjisEnc)
            Next

            ' Exactly 210 IDs are written whatever the category. The three-digit keys match Open's
            ' ID pattern, and grid row addr-1 holds ID addr.
            For addr = 1 To 210
                strID(addr) = MakeCharacters2hex(dgv2(0, addr - 1).Value)
                System.IO.File.AppendAllText(strName, "ID" & Format(addr, "000") & ":" & strID(addr) & vbCrLf, sjisEnc)
            Next


            If chkMasterPIN.Checked = True Then
                tmp = "1"
            Else
                tmp = "0"
            End If
            ' The line is built as the flag, the index padded to four digits, then the limit
            ' index; for example, checked, index 42 and limit 3 give "PINM:100423".
            System.IO.File.AppendAllText(strName, "PINM:" & tmp & Format(cmbMasterPIN.SelectedIndex, "0000") & cmbMasterPINlimit.SelectedIndex & vbCrLf, sjisEnc)


            If chkSetmodePIN.Checked = True Then
                tmp = "1"
            Else
                tmp = "0"
            End If
            System.IO.File.AppendAllText(strName, "PINS:" & tmp & Format(cmbSetmodePIN.SelectedIndex, "0000") & vbCrLf, sjisEnc)


            ' SCRSP is written only when its checkbox is both shown and enabled; Open also needs
            ' the box shown before it will read the line.
            If chkScrSp.Visible = True AndAlso chkScrSp.Enabled = True Then
                If chkScrSp.Checked = True AndAlso grpScrSp.Visible = True Then
                    ' The fields are type index+16 (index 0 gives "16"), group index+1 in three
                    ' digits, code index+1 in two digits, the visible index in two digits, and the
                    ' first 16 characters of the converted name. These offsets undo the
                    ' subtractions in Open's range checks.
                    tmp = Format(cmbScrSpType.SelectedIndex + 16, "00") & _
                    Format(cmbScrSpGrp.SelectedIndex + 1, "000") & _
                    Format(cmbScrSpCode.SelectedIndex + 1, "00") & _
                    Format(cmbScrSpVisible.SelectedIndex, "00") & _
                    Mid(MakeCharacters2hex(txtScrSpName.Text), 1, 16)
                Else
                    ' Seven zeros don't fit Open's pattern, so reloading this file leaves the box
                    ' unchecked.
                    tmp = "0000000"
                End If
                System.IO.File.AppendAllText(strName, "SCRSP:" & tmp & vbCrLf, sjisEnc)
            End If

            ' Each optional field is written only when its box is visible, but Open applies any
            ' such line it finds, whatever the visibility.
            If txtCSM.Visible = True Then
                System.IO.File.AppendAllText(strName, "CSM:" & txtCSM.Text & vbCrLf, sjisEnc)
            End If

            If txtSER.Visible = True Then
                System.IO.File.AppendAllText(strName, "SER:" & txtSER.Text & vbCrLf, sjisEnc)
            End If

            If txtVer.Visible = True Then
                System.IO.File.AppendAllText(strName, "VER:" & txtVer.Text & vbCrLf, sjisEnc)
            End If

            If txtReceiptNo.Visible = True Then
                System.IO.File.AppendAllText(strName, "RECEIPT_NO:" & txtReceiptNo.Text & vbCrLf, sjisEnc)
            End If

            If txtDSP.Visible = True Then
                System.IO.File.AppendAllText(strName, "DSP_VER:" & txtDSP.Text & vbCrLf, sjisEnc)
            End If

            If txtDistributor2.Visible = True Then
                System.IO.File.AppendAllText(strName, "DISTRIBUTOR2:" & txtDistributor2.Text & vbCrLf, sjisEnc)
            End If

            ' Open matches no branch for END and ignores it.
            System.IO.File.AppendAllText(strName, "END:" & vbCrLf, sjisEnc)


            ' The title shows the new path only after every line has been written.
            TITLE_FILE_NAME = " [" & strName & "]"
            Call SetTitleBar()

        Catch ex As Exception
            ' The title bar keeps the previous file name, and lines already written stay in the file.
            MessageBox.Show(Err.Description, "ERROR")
        End Try


    End Sub

    ''' <summary>
    ''' This runs before the tab actually changes; giving focus to the tab control pulls it off
    ''' whichever control on the old page held it.
    ''' </summary>
    Private Sub TabControl1_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles TabControl1.Selecting
        TabControl1.Focus()
    End Sub

    Private Sub cmbCom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCom.SelectedIndexChanged
        sio.COMM = cmbCom.SelectedItem
    End Sub


    Private Sub bt00_Click(sender As Object, e As EventArgs) Handles bt00.Click
        MakeHideSetmode()
    End Sub


    Private Sub txt1_KeyDown(sender As Object, e As KeyEventArgs) Handles txt1.KeyDown
        If e.KeyCode = Keys.Enter Then
        End If
    End Sub

    Private Sub HelpToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem1.Click
        ' ShowDialog blocks until the Model form closes, so the title bar is rebuilt only after it
        ' is dismissed.
        My.Forms.Model.ShowDialog()
        Call SetTitleBar()
    End Sub
End Class

' Builds the initial state of the main form when it loads. It fills the lookup string arrays and
' default hex data blocks, stacks the model radio buttons, creates the settings controls, and
' sizes and places the window. It then shows or hides features based on the distributor text and
' the machine identity. The order is deliberate: blSkipChangedModel blocks model-change handling
' while controls are being built. Only after PutControls, RefreshControls and InitSetmodeCombobox
' have run is the checked model re-triggered. After that the combo lists are filled and the Expand
' routines push the default strings into the controls.
Imports System.Text.RegularExpressions

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDistributor.Text = ""

        ' blSkipChangedModel stays True until the controls and data exist, so checking rdoModelS70
        ' below is not acted on; it is cleared again before the model radio buttons are
        ' re-triggered near the end of this method.
        blSkipChangedModel = True
        blModelChangedOnceDone = False

        ' S70 is the starting model, which matches the S70 data blocks copied into strSys, strLis
        ' and related fields further down.
        rdoModelS70.Checked = True

        ' All BU variants are hidden, so their positioning blocks further down are skipped and the
        ' model group keeps the fixed height set here.
        rdoModelBU70D.Visible = False
        rdoModelBU70DE.Visible = False
        rdoModelBU71D.Visible = False
        rdoModelBU71DE.Visible = False

        rdoModelBU60D.Visible = False
        rdoModelBU60DE.Visible = False
        rdoModelBU61D.Visible = False
        rdoModelBU61DE.Visible = False

        grpModel.Visible = True
        grpModel.Height = 178

        ' Rows are stacked from y = 40 in 22-pixel steps, and only visible rows take a step; each
        ' E button shares the Top of its base button so the pair sits on one row. For example,
        ' with S71 and S72 both visible, M60 lands at 40 + 22 + 22 = 84.
        Dim top As Integer = 40
        If rdoModelS71.Visible Then
            rdoModelS71.Top = top
            rdoModelS71E.Top = top
            top += 22
        End If
        If rdoModelS72.Visible Then
            rdoModelS72.Top = top
            top += 22
        End If

        ' M60 is always placed, with no visibility test, so it always takes a row.
        rdoModelM60.Top = top
        rdoModelM60E.Top = top
        top += 22

        If rdoModelM61.Visible Then
            rdoModelM61.Top = top
            rdoModelM61E.Top = top
            top += 22
        End If
        If rdoModelM62.Visible Then
            rdoModelM62.Top = top
            top += 22
        End If

        If rdoModelM80.Visible Then
            rdoModelM80.Top = top
            top += 22
        End If

        If rdoModelBU70D.Visible Then
            rdoModelBU70D.Top = top
            rdoModelBU70DE.Top = top
            top += 22
        End If

        If rdoModelBU71D.Visible Then
            rdoModelBU71D.Top = top
            rdoModelBU71DE.Top = top
            top += 22
        End If

        If rdoModelBU60D.Visible Then
            rdoModelBU60D.Top = top
            rdoModelBU60DE.Top = top
            top += 22
        End If


        If rdoModelBU61D.Visible Then
            rdoModelBU61D.Top = top
            rdoModelBU61DE.Top = top
            top += 22
        End If

        ' Index 0 of each lookup table holds a fixed label, and the other indices hold the number
        ' zero-padded, so a combo's SelectedIndex equals the stored value.
        strScrCode(0) = "オフ"
        ' &H100 * &H80 - 1 = 32767, so the table holds entries 1 to 32767 as five-digit text plus
        ' the label at index 0.
        For i As Integer = 1 To &H100 * &H80 - 1
            strScrCode(i) = Format(i, "00000")
        Next
        strUC(0) = "オフ"
        ' &H10 * &H20 - 1 = 511, giving three-digit entries 001 to 511 after index 0.
        For i As Integer = 1 To &H10 * &H20 - 1
            strUC(i) = Format(i, "000")
        Next
        strPow(0) = "受信のみ"
        strPow(1) = "1W"
        strPow(2) = "2W"
        strPow(3) = "5W"
        ' Index 0 gets its own label and indices 1 to 15 get a suffix with the two-digit index,
        ' for example index 7 ends in "07".
        strScrType(0) = "標準秘話"
        For i As Integer = 1 To 15
            strScrType(i) = "強化秘話" & Format(i, "00")
        Next
        ' The list is offset by one: index 0 displays "01" and index 49 displays "50".
        For i As Integer = 0 To 49
            strScrEx(i) = Format(i + 1, "00")
        Next
        strSkip(0) = "オフ"
        strSkip(1) = "オン"

        ' The 351N list has 30 ordinary channels (indices 0 to 29) and the 351E list has 82; index
        ' 14 in both is then relabelled.
        For i As Integer = 0 To 29
            strChNumber351N(i) = "CH" & Format(i + 1, "00")
        Next
        For i As Integer = 0 To 81
            strChNumber351E(i) = "CH" & Format(i + 1, "00")
        Next
        strChNumber351N(14) = "呼出15"
        strChNumber351E(14) = "呼出15"

        ' The extra entries restart their own numbering. Indices 30 to 34 show single digits 1 to
        ' 5, while indices 82 to 96 show 01 to 15.
        For i As Integer = 30 To 34
            strChNumber351N(i) = "上空S" & Format(i + 1 - 30, "0")
        Next
        For i As Integer = 82 To 96
            strChNumber351E(i) = "上空S" & Format(i + 1 - 82, "00")
        Next

        ' The 467N and 467E channel lists have only plain numbered entries, 65 and 75 of them.
        For i As Integer = 0 To 64
            strChNumber467N(i) = "CH" & Format(i + 1, "00")
        Next
        For i As Integer = 0 To 74
            strChNumber467E(i) = "CH" & Format(i + 1, "00")
        Next

        'SMS *****************************
        ReDim txtSMS(4)
        ' The arrays give index access to the four fixed SMS text boxes and their companion boxes.
        ReDim txtOpen(4)
        txtSMS(0) = txtSMS0
        txtSMS(1) = txtSMS1
        txtSMS(2) = txtSMS2
        txtSMS(3) = txtSMS3
        txtOpen(0) = txtOpen0
        txtOpen(1) = txtOpen1
        txtOpen(2) = txtOpen2
        txtOpen(3) = txtOpen3

        Me.Height = 515

        ' Each serial port name found on the computer becomes a choice in cmbCom.
        For Each sp In My.Computer.Ports.SerialPortNames
            cmbCom.Items.Add(sp)
        Next
        If cmbCom.Items.Count > 0 Then
            cmbCom.SelectedIndex = 0
        End If
        ' Index 0 is selected first so that a port is chosen whenever any exists; the saved port
        ' from My.Settings is then requested, and sio.COMM receives whatever item ends up
        ' selected.
        cmbCom.SelectedItem = My.Settings.comm
        sio.COMM = cmbCom.SelectedItem

        ' Each model has four default blocks kept as hex text. The All field joins them in the
        ' fixed order Sys, Sys1, Sys2, Lis, so any code that slices strSysAll depends on that
        ' order and on each block's length.
        strSysS70 = "A5020108010300000001001400000309010001010000000306000600000003010000000102050000000105008905000001010105070000010000000001000000"
        strSys1S70 = "A50000100020000000000101040000010400000101000000000000010404000414000000000001010A000000000000000100090000000101010205083A0600FF"
        strSys2S70 = "A502050000FF000000000002000005000000010100040000000000FF050004010000000001000000000000050517170117000200005D5D5D0A00000008000101"
        strLisS70 = "A500003C070100051E0100001E000000000000040103030000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strSysAllS70 = strSysS70 & strSys1S70 & strSys2S70 & strLisS70
        strSys22S70 = "5AA5010000000000E40CFF032C013200F40100002C010100000064000002"

        strSysM60 = "A5020108010400000001001400000309010001050000000306000600000003010000000102050000000105008909000001010105070000010000000001000000"
        strSys1M60 = "A5000015002A000000000101040000010400000101000000000000010404000414000000000001010A000000000000000100090000000101010205083A0600FF"
        strSys2M60 = "A502050000FF000000000002000205000000010100040000000000FF000004010000000001000000000000050517170117000200005D5D5D0A00000008000101"
        strLisM60 = "A500003C070100061E0100001E000000000000040103030000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strSysAllM60 = strSysM60 & strSys1M60 & strSys2M60 & strLisM60
        strSys22M60 = "5AA5010000000000E40CFF032C013200F40100002C010100000064000002"


        ' These Min blocks run parallel to the default blocks above, one per block, with their own
        ' S70 and M60 versions.
        strSysMinS70 = "00000101000000000001000000000000010000000000000000000000000000000000000101010000000005000905000001010100000000000000000000000000"
        strSys1MinS70 = "000000000000000000000101010000000100000101000000000000000000000114000000000001000000000000000000000000000000000000010101010000FF"
        strSys2MinS70 = "00000000000000000000000000000000000001010002000000000001000002000000000000000000000000000000000001000000000000000000000001000101"
        strLisMinS70 = "00000000030000010000000000000000000000010001010000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strMinAllS70 = strSysMinS70 & strSys1MinS70 & strSys2MinS70 & strLisMinS70

        strSysMinM60 = "00000101000000000001000000000001010000000000000000000000000000000000000101010000000005000909000001010100000000000000000000000000"
        strSys1MinM60 = "000000000000000000000101010000000100000101000000000000000000000114000000000001000000000000000000000000000000000000010101010000FF"
        strSys2MinM60 = "00000000000000000000000000010000000001010002000000000001000002000000000000000000000000000000000001000000000000000000000001000101"
        strLisMinM60 = "00000000030000010000000000000000000000010001010000020102FFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFFF"
        strMinAllM60 = strSysMinM60 & strSys1MinM60 & strSys2MinM60 & strLisMinM60

        strDisReset = "00"
        strDisEntSet = "00"
        strAppearRptCh = "00"

        ' The working fields start as copies of the S70 set, in line with the S70 radio button
        ' checked earlier.
        strSys = strSysS70
        strSys1 = strSys1S70
        strSys2 = strSys2S70
        strLis = strLisS70
        strSysAll = strSysAllS70
        strSys22 = strSys22S70
        strSysMin = strSysMinS70
        strSys1Min = strSys1MinS70
        strSys2Min = strSys2MinS70
        strLisMin = strLisMinS70
        strMinAll = strMinAllS70

        ' PutControls must run first because it creates cmbSettings(0). Before that call the array
        ' element is not a control, and AddHandler would fail on it.
        Call PutControls()
        AddHandler cmbSettings(0).SelectedIndexChanged, AddressOf cmb_Changed
        Call RefreshControls()
        Call InitSetmodeCombobox()

        ' Unchecking and then re-checking the selected model raises CheckedChanged twice. With
        ' blSkipChangedModel now False, handlers that read the flag are no longer suppressed, so
        ' the model selection is applied once the form is complete.
        blSkipChangedModel = False
        If rdoModelBU70D.Checked Then
            rdoModelBU70D.Checked = False
            rdoModelBU70D.Checked = True
        End If
        If rdoModelBU60D.Checked Then
            rdoModelBU60D.Checked = False
            rdoModelBU60D.Checked = True
        End If
        If rdoModelBU71D.Checked Then
            rdoModelBU71D.Checked = False
            rdoModelBU71D.Checked = True
        End If
        If rdoModelS70.Checked Then
            rdoModelS70.Checked = False
            rdoModelS70.Checked = True
        End If
        If rdoModelS71.Checked Then
            rdoModelS71.Checked = False
            rdoModelS71.Checked = True
        End If
        If rdoModelS72.Checked Then
            rdoModelS72.Checked = False
            rdoModelS72.Checked = True
        End If
        If rdoModelM60.Checked Then
            rdoModelM60.Checked = False
            rdoModelM60.Checked = True
        End If
        If rdoModelM61.Checked Then
            rdoModelM61.Checked = False
            rdoModelM61.Checked = True
        End If
        If rdoModelM62.Checked Then
            rdoModelM62.Checked = False
            rdoModelM62.Checked = True
        End If
        If rdoModelM80.Checked Then
            rdoModelM80.Checked = False
            rdoModelM80.Checked = True
        End If
        If rdoModelBU61D.Checked Then
            rdoModelBU61D.Checked = False
            rdoModelBU61D.Checked = True
        End If

        ' The per-channel combos get their item lists only after the model has been applied.
        ' ExpandSettings then runs with these lists in place.
        pow.Items.AddRange(strPow)
        uc.Items.AddRange(strUC)
        scrCode.Items.AddRange(strScrCode)
        scrType.Items.AddRange(strScrType)
        scrEx.Items.AddRange(strScrEx)
        skip.Items.AddRange(strSkip)
        Call ExpandSettings()

        Call ExpandDisReset()
        Call ExpandDisEntSet()
        Call ExpandAppearRptCh()

        dgv.TopLeftHeaderCell.Value = "CH"
        dgv.RowHeadersWidth = 100
        dgv.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' The grid gets 210 rows. Rows 1 to 200 are headed "001" to "200", and rows 201 to 210 are
        ' headed "GRP01" to "GRP10"; for example, i = 205 gives "GRP05".
        For i As Integer = 1 To 210
            dgv2.Rows.Add()
            If i <= 200 Then
                dgv2.Rows(i - 1).HeaderCell.Value = Format(i, "000")
            Else
                dgv2.Rows(i - 1).HeaderCell.Value = "GRP" & Format(i - 200, "00")
            End If
        Next

        dgv2.TopLeftHeaderCell.Value = "ID"
        dgv2.RowHeadersWidth = 100
        dgv2.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgv2.RowHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        'TabControlのサイズを指定
        TabControl1.Width = 1085
        ' The side buttons, port combo and model group line up in a column 10 pixels to the right
        ' of the tab control, so they move if its width changes.
        TabControl1.Height = 620
        '右上のbutton
        btChkAll.Left = TabControl1.Left + TabControl1.Width + 10
        'COM
        cmbCom.Left = TabControl1.Left + TabControl1.Width + 10
        cmbCom.Top = 153
        'READ
        btRead.Left = cmbCom.Left
        btRead.Top = 179
        'WRITE
        btWrite.Left = cmbCom.Left
        btWrite.Top = btChkAll.Top + 60
        '機種
        grpModel.Left = cmbCom.Left
        grpModel.Top = 230
        'TopForm
        Me.Width = TabControl1.Width + 120
        ' Form width ends as 1085 + 120 + 70 = 1275, derived from the tab width.
        Me.Width += 70
        Me.Height = 715
        '転送バー
        pbar.Width = TabControl1.Width - (pbar.Left - TabControl1.Left) - 100
        '初期タブ
        TabControl1.SelectedIndex = 0
        'SMS
        txtSMS0.Text = "了解しました　　　　　　　　　　　　　　　　　　　　　　　　　　"
        ' Each preset message is padded with full-width spaces to a fixed length, so the text box
        ' starts at the full message length.
        txtSMS1.Text = "連絡ください　　　　　　　　　　　　　　　　　　　　　　　　　　"
        txtSMS2.Text = "出発します　　　　　　　　　　　　　　　　　　　　　　　　　　　"
        txtSMS3.Text = "到着しました　　　　　　　　　　　　　　　　　　　　　　　　　　"

        '初期ファイル名
        TITLE_FILE_NAME = ""

        'タイトルバーに表示
        Call SetTitleBar()


        ' Both PIN combos list 0000 to 9999, so SelectedIndex n stands for PIN n.
        cmbMasterPIN.Items.Clear()
        cmbSetmodePIN.Items.Clear()
        For i As Integer = 0 To 9999
            cmbMasterPIN.Items.Add(Format(i, "0000"))
            cmbSetmodePIN.Items.Add(Format(i, "0000"))
        Next
        ' Index 0 is the no-limit entry, and index n for n from 1 to 9 shows n with a counter
        ' suffix.
        cmbMasterPINlimit.Items.Clear()
        cmbMasterPINlimit.Items.Add("制限なし")
        For i As Integer = 1 To 9
            cmbMasterPINlimit.Items.Add(i & "回")
        Next
        cmbMasterPINlimit.SelectedIndex = 0

        cmbMasterPIN.SelectedIndex = 0
        cmbSetmodePIN.SelectedIndex = 0
        cmbScrSpType.Items.Clear()

        ' The list shows 16 to 31, so SelectedIndex 0 stands for 16.
        For i As Integer = 16 To 31
            cmbScrSpType.Items.Add(Format(i, "00"))
        Next

        cmbScrSpGrp.Items.Clear()
        ' &H80 * 4 - 1 = 511 entries, shown as 001 to 511, so the index is one less than the shown
        ' value.
        For i As Integer = 1 To &H80 * 4 - 1
            cmbScrSpGrp.Items.Add(Format(i, "000"))
        Next
        cmbScrSpCode.Items.Clear()
        For i As Integer = 1 To 50
            cmbScrSpCode.Items.Add(Format(i, "00"))
        Next

        'scr_sp_visible
        cmbScrSpVisible.Items.Clear()
        For Each item As String In {"オフ", "オン"}
            cmbScrSpVisible.Items.Add(item)
        Next

        cmbScrSpType.SelectedIndex = 0
        cmbScrSpGrp.SelectedIndex = 0
        cmbScrSpCode.SelectedIndex = 0
        cmbScrSpVisible.SelectedIndex = 0

        txtDistributor.Left = 1062
        txtDistributor.Top = 4
        txtDistributor2.Left = 1062
        txtDistributor2.Top = 29

        txtDistributor2.Top = 4

        strHideSetmode = ""
        ' The loop fills the string with 'F' until it is 128 * 2 = 256 characters long.
        Do Until Len(strHideSetmode) = 128 * 2
            strHideSetmode = strHideSetmode & "F"
        Loop

        ' thisIsMyPc becomes 1 only when the domain name, the MY_PC pattern on the machine name
        ' and the user name all match. Later visibility checks OR this flag with the distributor
        ' patterns.
        If Environment.UserDomainName = "DRARALIN" _
            AndAlso Regex.IsMatch(Environment.MachineName, MY_PC) _
            AndAlso Environment.UserName = "a-user" Then
            thisIsMyPc = 1
        End If

        ' SetToyamaControl sets these controls in both directions, so it has to run before the
        ' checks below. Those checks can then turn chkScrSp, grpScrSp and txtVer back on without
        ' being overwritten.
        If Regex.IsMatch(txtDistributor.Text, "^\*(サンプル販売)?富山") Then
            Call SetToyamaControl(True)
        Else
            Call SetToyamaControl(False)
        End If

        btReadPIN.Left = TabControl1.Left + TabControl1.Width + 10
        btReadPIN.Top = btChkAll.Top + 30

        ' Both patterns are anchored with ^\*, so the distributor text must start with an asterisk
        ' to match.
        If Regex.IsMatch(txtDistributor.Text, "^\*俺") OrElse thisIsMyPc = 1 Then
            btReadPIN.Visible = True
        Else
            btReadPIN.Visible = False
        End If

        If Regex.IsMatch(txtDistributor.Text, "^\*(俺|甲田|乙山|サービス|ALサービス)") OrElse thisIsMyPc = 1 Then
            chkScrSp.Visible = True
            chkScrSp.Enabled = True
            grpScrSp.Enabled = True
        End If

        If Regex.IsMatch(txtDistributor.Text, "^\*(俺|甲田|乙山|サービス|ALサービス)") OrElse thisIsMyPc = 1 Then
            txtVer.Visible = True
        End If

        TITLE_FILE_NAME = ""
        SetTitleBar()

        ' GetSelectedModelType sets selectedCat from the checked model. For the 467 categories, an
        ' empty distributor text shows an error and closes the form, but Close does not leave this
        ' method, so the remaining steps still run.
        Call GetSelectedModelType()
        If selectedCat = CAT_467N OrElse selectedCat = CAT_467E Then
            If txtDistributor.Text = "" Then
                MessageBox.Show("起動できません", "ERROR")
                Me.Close()
            End If
        End If

        ' Only an exact match of the whole text hides the write menu, the read button and the port
        ' combo.
        If Regex.IsMatch(txtDistributor.Text, "^データ作成ツール$") Then
            WriteToolStripMenuItem.Visible = False
            btRead.Visible = False
            cmbCom.Visible = False
        End If

        ' The tab control and the form grow together by 100 pixels to make room for grpBousai.
        If CheckBousaiExpandPC() Then
            TabControl1.Height += 100
            Me.Height += 100
            grpBousai.Visible = True
        End If

        ' Unless the distributor text equals this exact value, the setting at index 112 has its
        ' combo, check box and label hidden.
        If txtDistributor.Text = "サンプル株式会社" Then
            'DO_NOTHING
        Else
            cmbSettings(112).Visible = False
            chkSettings(112).Visible = False
            lblSettings(112).Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The same flag drives the visibility of every listed control. chkScrSp also takes it for
    ''' Enabled, and grpScrSp takes it for Enabled only, which leaves the group's visibility
    ''' unchanged.
    ''' </summary>
    Private Sub SetToyamaControl(val As Boolean)
        lblCSM.Visible = val
        lblSER.Visible = val
        lblVer.Visible = val
        lblReceiptNo.Visible = val
        lblDSP.Visible = val
        txtCSM.Visible = val
        txtSER.Visible = val
        txtVer.Visible = val
        txtReceiptNo.Visible = val
        txtDSP.Visible = val

        btCSMclear.Visible = val
        btSERclear.Visible = val

        btnOpenMOT.Visible = val
        txtMOT.Visible = val
        btnFlash.Visible = val
        txtFlash.Visible = val

        chkScrSp.Visible = val
        chkScrSp.Enabled = val
        grpScrSp.Enabled = val

        btnOldFirmContrast.Visible = val
    End Sub

    Private Sub dgv_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgv.CellPainting

    End Sub

    ''' <summary>
    ''' Resets one channel to a fixed template before redisplaying it, so the stored string and the
    ''' controls agree.
    ''' </summary>
    Private Sub InitChData(ByVal ch As Integer)

        strCh(ch) = "A500030000000000000000000000000000000000000000000000000000000000"
        Call GetSelectedModelType()
        ' For the 351 categories, channels at or above the category's sky minimum have characters
        ' 5 and 6 (1-based Mid), which read "03" in the template, replaced with "00"; other
        ' categories keep the template as it is.
        If selectedCat = CAT_351N Then
            If ch >= CH_351N_SKY_MIN Then Mid(strCh(ch), 5, 2) = "00"
        ElseIf selectedCat = CAT_351E Then
            If ch >= CH_351E_SKY_MIN Then Mid(strCh(ch), 5, 2) = "00"
        End If

        ' ExpandCh is called with the freshly reset string for this channel.
        Call ExpandCh(ch)

    End Sub

    ''' <summary>
    ''' Creates a combo, check box and label for every entry of arSettingsLabel. Entries 0 to 4 go
    ''' on TabCH and the rest go on TabSettings, each in a grid of up to 8 columns 130 pixels apart
    ''' (width 120 + 10 gap).
    ''' </summary>
    Private Sub PutControls()
        Dim item As Integer
        ' On TabCH the check box, label and combo of one entry share a column and sit at y = 330,
        ' 335 and 350, with a new row every 50 pixels after 8 entries.
        For item = 0 To 4
            cmbSettings(item) = New ComboBox
            chkSettings(item) = New CheckBox
            lblSettings(item) = New Label
            With chkSettings(item)
                .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                .Text = arSettingsLabel(item)
                .Size = New System.Drawing.Size(120, 20)
                ' For item = 3: x = 20 + 130 * 3 = 410 and y = 330.
                .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * (item Mod 8), 330 + (item \ 8) * 50)
                .TabStop = False
                .Checked = True
            End With
            With lblSettings(item)
                .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                .Text = arSettingsLabel(item)
                .Size = New System.Drawing.Size(120, 20)
                .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * (item Mod 8), 335 + (item \ 8) * 50)
                .TabStop = False
            End With
            With cmbSettings(item)
                .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                .Size = New System.Drawing.Size(120, 20)
                .Text = ""
                .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * (item Mod 8), 350 + (item \ 8) * 50)
                .TabStop = False
                .DropDownStyle = ComboBoxStyle.DropDownList
            End With

            Me.TabCH.Controls.Add(cmbSettings(item))
            Me.TabCH.Controls.Add(chkSettings(item))
            Me.TabCH.Controls.Add(lblSettings(item))
        Next

        ' On TabSettings the grid index starts at item - 5. For example, item 13 maps to column 0,
        ' row 1, so its combo sits at y = 35 + SETMODE_CONTROL_LAYOUT_PARAM.
        For item = 5 To arSettingsLabel.Length - 1
            cmbSettings(item) = New ComboBox
            chkSettings(item) = New CheckBox
            lblSettings(item) = New Label
            With chkSettings(item)
                .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                .Text = arSettingsLabel(item)
                .Size = New System.Drawing.Size(120, 20)
                ' The last three entries use (item - 8) and y = 35 instead, which places them on
                ' another row.
                If item < arSettingsLabel.Length - 1 - 2 Then
                    ' The check box sits at the row top (15) and the combo 20 pixels lower (35),
                    ' so the two stack within one grid cell.
                    .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * ((item - 5) Mod 8), 15 + ((item - 5) \ 8) * SETMODE_CONTROL_LAYOUT_PARAM)
                Else
                    .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * ((item - 8) Mod 8), 35 + ((item - 8) \ 8) * SETMODE_CONTROL_LAYOUT_PARAM)
                End If

                .TabStop = False
                .Checked = True
            End With
            ' Only entries below Length - 6 get a font, size, position and drop-down style for
            ' their combo and label. The last six keep the defaults they were created with, though
            ' they are still added to the tab below.
            If item < arSettingsLabel.Length - 1 - 5 Then
                With cmbSettings(item)
                    .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                    .Size = New System.Drawing.Size(120, 20)
                    .Text = ""
                    .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * ((item - 5) Mod 8), 35 + ((item - 5) \ 8) * SETMODE_CONTROL_LAYOUT_PARAM)
                    .TabStop = False
                    .DropDownStyle = ComboBoxStyle.DropDownList
                End With
                With lblSettings(item)
                    .Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
                    .Text = arSettingsLabel(item)
                    .Size = New System.Drawing.Size(120, 20)
                    .Location = New System.Drawing.Point(20 + (.Size.Width + 10) * ((item - 5) Mod 8), 15 + ((item - 5) \ 8) * SETMODE_CONTROL_LAYOUT_PARAM + 5)
                    .TabStop = False
                End With
            End If
            ' All three controls of each entry are added to TabSettings whichever branch ran, so
            ' index-based access such as cmbSettings(112) elsewhere always finds a created
            ' control.
            Me.TabSettings.Controls.Add(cmbSettings(item))
            Me.TabSettings.Controls.Add(lblSettings(item))
            Me.TabSettings.Controls.Add(chkSettings(item))
        Next
    End Sub
End Class

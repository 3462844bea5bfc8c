Imports System.IO
Imports System.Text
Imports DPM60_win

Public Class RadioTests

    Private Shared ReadOnly Sjis As Encoding = Encoding.GetEncoding("shift_jis")

    ''' <summary>
    ''' Renders text as uppercase two-digit Shift-JIS hex, the same form RadioLink.Memory returns,
    ''' so the strings compare directly. Name fields are then padded with "0" to 32 digits, that is,
    ''' 16 zero-filled bytes.
    ''' </summary>
    Private Shared Function Hex(text As String) As String
        Return String.Concat(Sjis.GetBytes(text).Select(Function(b) b.ToString("X2")))
    End Function

    ''' <summary>The S70 edits that the write and read jobs carry.</summary>
    Private Shared Sub Edit(ui As Ui)
        ' Edit and AssertEdited are a pair: every value set here is checked there after a write
        ' and read, or a save and open. Two untouched defaults are checked as well: column 6 of
        ' row 0 and the set-mode PIN box.
        Dim f As Form1 = ui.Form
        f.dgv(0, 0).Value = "東京本部"
        f.dgv(0, 1).Value = "Base 2"
        f.dgv(1, 0).Value = "2W"
        f.dgv(2, 0).Value = "300"
        f.dgv(6, 1).Value = "オン"
        f.dgv2(0, 0).Value = "隊長"
        f.dgv2(0, 209).Value = "GROUP-10"
        f.txtSMS1.Text = "すぐ戻ります"
        f.txtOpen0.Text = "ようこそ"
        f.txtOpen3.Text = "Hello"
        ui.Setting(49).SelectedIndex = 4
        ui.Setting(5).SelectedIndex = 1
        ' Index 300 later appears in memory as 2C01, which is 0x012C = 300 stored low byte first.
        ui.Setting(1).SelectedIndex = 300
        ui.Setting(13).SelectedIndex = 205
        f.chkMasterPIN.Checked = True
        ' With the master PIN at index 1234 and its limit at index 3, the radio is expected to
        ' hold the master PIN as "12343".
        f.cmbMasterPIN.SelectedIndex = 1234
        f.cmbMasterPINlimit.SelectedIndex = 3
    End Sub

    Private Shared Sub AssertEdited(ui As Ui)
        Dim f As Form1 = ui.Form
        Assert.Equal("東京本部", f.dgv(0, 0).Value)
        Assert.Equal("Base 2", f.dgv(0, 1).Value)
        Assert.Equal("2W", f.dgv(1, 0).Value)
        Assert.Equal("300", f.dgv(2, 0).Value)
        Assert.Equal("オン", f.dgv(6, 1).Value)
        Assert.Equal("オフ", f.dgv(6, 0).Value)
        Assert.Equal("隊長", f.dgv2(0, 0).Value)
        Assert.Equal("GROUP-10", f.dgv2(0, 209).Value)
        Assert.Equal("すぐ戻ります", f.txtSMS1.Text.TrimEnd(ChrW(0)))
        Assert.Equal("ようこそ", f.txtOpen0.Text)
        Assert.Equal("Hello", f.txtOpen3.Text)
        Assert.Equal(4, ui.Setting(49).SelectedIndex)
        Assert.Equal(1, ui.Setting(5).SelectedIndex)
        Assert.Equal(300, ui.Setting(1).SelectedIndex)
        Assert.Equal(205, ui.Setting(13).SelectedIndex)
        Assert.True(f.chkMasterPIN.Checked)
        Assert.Equal(1234, f.cmbMasterPIN.SelectedIndex)
        Assert.Equal(3, f.cmbMasterPINlimit.SelectedIndex)
        Assert.False(f.chkSetmodePIN.Checked)
    End Sub

    <Fact>
    Public Sub WriteStoresTheEditsAtTheirAddresses()
        Using link As New RadioLink, ui As New Ui
            Edit(ui)
            ' The checks below rely on the whole transfer having finished when PerformClick
            ' returns, with the Ui timer answering any message box.
            ui.Form.WriteALLDataToolStripMenuItem.PerformClick()

            Assert.Empty(ui.Messages)
            ' A write is expected to end with the radio's reset command.
            Assert.EndsWith("AL~RESET -> OK", link.Log.ToString().TrimEnd())
            ' Channel 1's block starts at 0x2020. The Replace blanks out the 300 wherever it falls
            ' in those 8 bytes so the rest can be compared, and the next assertion pins it to
            ' offset 4.
            Assert.Equal("A500020000000000", link.Memory(&H2020, 8).Replace("2C01", "0000"))
            Assert.Equal("2C01", link.Memory(&H2024, 2))
            ' The channel name sits 15 bytes into the block and is 16 bytes long. Channel 2's
            ' block is 0x20 further on, at 0x2040.
            Assert.Equal(Hex("東京本部").PadRight(32, "0"c), link.Memory(&H2020 + 15, 16))
            Assert.Equal("01", link.Memory(&H2040 + 3, 1))
            Assert.Equal(Hex("Base 2").PadRight(32, "0"c), link.Memory(&H2040 + 15, 16))
            ' Group names are 0x10 apart, so row r of dgv2 is at 0x1000 + 0x10 × (r + 1). Row 0 is
            ' at 0x1010 and row 209 at 0x1000 + 0x10 × 210.
            Assert.Equal(Hex("隊長").PadRight(32, "0"c), link.Memory(&H1010, 16))
            Assert.Equal(Hex("GROUP-10").PadRight(32, "0"c), link.Memory(&H1000 + &H10 * 210, 16))
            ' Only the start of the 64-byte message area is checked; its tail is not padded out as
            ' the name fields are. After a read, AssertEdited trims trailing NUL characters from
            ' the same text.
            Assert.StartsWith(Hex("すぐ戻ります"), link.Memory(&H940, 64))
            Assert.Equal(Hex("ようこそ").PadRight(32, "0"c), link.Memory(&H400, 16))
            Assert.Equal(Hex("Hello").PadRight(32, "0"c), link.Memory(&H430, 16))
            Assert.Equal("05", link.Memory(3, 1))
            Assert.Equal("01", link.Memory(143, 1))
            Assert.Equal("2C01", link.Memory(&H180 + 4, 2))
            Assert.Equal("12343", link.Radio.PinM)
            ' The set-mode PIN box stays unchecked in Edit, so no set-mode PIN is expected on the
            ' radio.
            Assert.Equal("", link.Radio.PinS)
        End Using
    End Sub

    <Fact>
    Public Sub ReadShowsWhatWasWritten()
        Using link As New RadioLink
            ' The writing form is disposed before the reading form is built, so only one Form1 is
            ' open at a time while the link keeps the written memory.
            Using writer As New Ui
                Edit(writer)
                writer.Form.WriteALLDataToolStripMenuItem.PerformClick()
            End Using
            Using ui As New Ui
                ' A fresh S70 form reads the radio. Every edit must come back, the title must stay
                ' the S70 one, and Read must be enabled again.
                ui.Form.btRead.PerformClick()
                Assert.Empty(ui.Messages)
                AssertEdited(ui)
                Assert.Equal("DJ-DPS70", ui.Form.Text)
                Assert.True(ui.Form.btRead.Enabled)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub LockedRadioIsNotReadButWriteClearsTheStartPin()
        ' The setup delegate runs before serving starts, so the radio is locked from the first
        ' command.
        Using link As New RadioLink(Sub(r) r.Locked = True), ui As New Ui
            ui.Form.btRead.PerformClick()
            Assert.Equal({"無線機のロックを解除してください"}, ui.Messages)
            ' The AL~F memory commands seen in the other logs never reach a locked radio during a
            ' read.
            Assert.DoesNotContain("AL~F", link.Log.ToString())
            ' The refused read leaves the grid at its empty default.
            Assert.Equal("", ui.Form.dgv(0, 0).Value)

            ui.Form.dgv(0, 0).Value = "ABC"
            ui.Form.WriteALLDataToolStripMenuItem.PerformClick()
            ' The only message is still the one from the refused read, so the write shows none.
            Assert.Single(ui.Messages)
            Assert.False(link.Radio.Locked)
            ' On a locked radio, the write clears the start PIN and unlocks the radio, then stores
            ' the data and ends with the reset.
            Assert.Contains("AL~PINMCLR -> OK", link.Log.ToString())
            Assert.Equal(Hex("ABC").PadRight(32, "0"c), link.Memory(&H2020 + 15, 16))
            Assert.EndsWith("AL~RESET -> OK", link.Log.ToString().TrimEnd())
        End Using
    End Sub

    <Fact>
    Public Sub NoRadioShowsErrorAndGivesTheControlsBack()
        ' No RadioLink is started, so nothing answers on the radio port.
        Using ui As New Ui
            ui.Form.btRead.PerformClick()
            ui.Form.WriteALLDataToolStripMenuItem.PerformClick()
            ' Each failed job shows one "ERROR" box. Afterwards the controls disabled for the
            ' transfer are back and the progress bar is hidden.
            Assert.Equal({"ERROR", "ERROR"}, ui.Messages)
            Assert.True(ui.Form.btRead.Enabled AndAlso ui.Form.TabControl1.Enabled AndAlso ui.Form.cmbCom.Enabled)
            Assert.False(ui.Form.pbar.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub SaveThenOpenGivesTheSameValues()
        ' The file name holds a space, and the save dialog receives the path from Answers through
        ' the Ui timer.
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "dpm60 test.S70")
        File.Delete(path)
        Using ui As New Ui
            Edit(ui)
            ' The timer types this path into the save dialog and clicks Save, after which the
            ' title shows the path in brackets.
            ui.Answers.Enqueue(path)
            ui.Form.SaveToolStripMenuItem.PerformClick()
            Assert.Equal("DJ-DPS70 [" & path & "]", ui.Form.Text)
        End Using
        ' A second Ui opens the file in a fresh form, so every value checked comes from the file.
        Using ui As New Ui
            ui.Answers.Enqueue(path)
            ui.Form.OpenToolStripMenuItem.PerformClick()
            Assert.Empty(ui.Messages)
            AssertEdited(ui)
            Assert.Equal("DJ-DPS70 [" & path & "]", ui.Form.Text)
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub SaveThenOpenCarriesAll97ChannelsOfAnEModel()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "dpm60test.M60E")
        File.Delete(path)
        Using ui As New Ui
            ' The reading form also switches to M60E first, so that it has the 97 rows.
            ui.Form.rdoModelM60E.Checked = True
            ui.Form.dgv(0, 96).Value = "上空15"
            ui.Form.dgv(6, 82).Value = "オン"
            ui.Form.dgv(5, 50).Value = "42"
            ui.Setting(74).SelectedIndex = 42
            ui.Answers.Enqueue(path)
            ui.Form.SaveToolStripMenuItem.PerformClick()
        End Using
        ' The file holds one line starting with "CH" per channel, which is 97 for the E model.
        Assert.Equal(97, File.ReadAllLines(path).Count(Function(l) l.StartsWith("CH")))
        Using ui As New Ui
            ui.Form.rdoModelM60E.Checked = True
            ui.Answers.Enqueue(path)
            ui.Form.OpenToolStripMenuItem.PerformClick()
            Assert.Equal("上空15", ui.Form.dgv(0, 96).Value)
            ' Sky row 96 reads back its fixed receive-only value in column 1.
            Assert.Equal("受信のみ", ui.Form.dgv(1, 96).Value)
            Assert.Equal("オン", ui.Form.dgv(6, 82).Value)
            Assert.Equal("42", ui.Form.dgv(5, 50).Value)
            ' 42 is the last index of the 43 items this model gives Setting(74).
            Assert.Equal(42, ui.Setting(74).SelectedIndex)
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub SaveThenOpenKeepsTheRelayChannelDisplayOfA467EModel()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "dpm60test.B70E")
        File.Delete(path)
        Using ui As New Ui
            ' The BU option is hidden in this build, so it is made visible before it is checked,
            ' both here and in the reading form.
            ui.Form.rdoModelBU70DE.Visible = True
            ui.Form.rdoModelBU70DE.Checked = True
            ui.Form.cmbAppearRptCh.SelectedIndex = 1
            ui.Answers.Enqueue(path)
            ui.Form.SaveToolStripMenuItem.PerformClick()
        End Using
        ' The relay-channel display index is saved as a two-digit line, so index 1 becomes "01".
        Assert.Contains("APPEAR_RPT_CH:01", File.ReadAllLines(path))
        Using ui As New Ui
            ui.Form.rdoModelBU70DE.Visible = True
            ui.Form.rdoModelBU70DE.Checked = True
            ui.Answers.Enqueue(path)
            ui.Form.OpenToolStripMenuItem.PerformClick()
            Assert.Empty(ui.Messages)
            Assert.Equal(1, ui.Form.cmbAppearRptCh.SelectedIndex)
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub OpeningAMissingFileShowsTheErrorAndKeepsTheForm()
        Using ui As New Ui
            ' The directory does not exist, so the open fails. One message is shown, and the
            ' title, menu and 35 rows are left as they were.
            ui.Answers.Enqueue("/tmp/no such dir/none.S70")
            ui.Form.OpenToolStripMenuItem.PerformClick()
            Assert.Single(ui.Messages)
            Assert.Equal("DJ-DPS70", ui.Form.Text)
            Assert.True(ui.Form.FileToolStripMenuItem.Enabled)
            Assert.Equal(35, ui.Form.dgv.RowCount)
        End Using
    End Sub

    ''' <summary>Opens the list of a combo cell, as a click on its arrow does, and chooses an item.</summary>
    Private Shared Sub Choose(f As Form1, column As Integer, row As Integer, item As String)
        ' Making the cell current and starting the edit yields the combo editing control. The list
        ' is opened before the choice and closed after it, as a mouse choice does, and DoEvents
        ' lets the form's handlers run before the checks.
        f.dgv.CurrentCell = f.dgv(column, row)
        f.dgv.BeginEdit(False)
        Dim combo As ComboBox = f.dgv.EditingControl
        combo.DroppedDown = True
        combo.SelectedItem = item
        combo.DroppedDown = False
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub AllChannelsTakeTheChoiceButSkyRowsAndChannel15KeepTheirs()
        Using ui As New Ui
            Dim f As Form1 = ui.Form
            ' With the all-channels box checked, a choice spreads to other rows, but not to all of
            ' them.
            f.chkAllch.Checked = True
            Choose(f, 1, 3, "1W")
            ' Rows 0 to 29 take "1W", while the five sky rows 30 to 34 keep their receive-only
            ' value.
            Assert.True(Enumerable.Range(0, 30).All(Function(r) f.dgv(1, r).Value = "1W"))
            Assert.True(Enumerable.Range(30, 5).All(Function(r) f.dgv(1, r).Value = "受信のみ"))

            Choose(f, 2, 20, "007")
            ' The column-2 choice reaches sky row 34 but not row 14, which is channel 15 and stays
            ' off.
            Assert.Equal("007", f.dgv(2, 34).Value)
            Assert.Equal("オフ", f.dgv(2, 14).Value)

            ' With the box cleared, only the edited row changes.
            f.chkAllch.Checked = False
            Choose(f, 6, 5, "オン")
            Assert.Equal("オン", f.dgv(6, 5).Value)
            Assert.Equal("オフ", f.dgv(6, 6).Value)
        End Using
    End Sub
End Class

Public Class LicensedModelTests

    ''' <summary>
    ''' chkSettings is indexed by the Form1.settings enum value, so an item name picks its checkbox.
    ''' </summary>
    Private Shared Function Chk(ui As Ui, item As Form1.settings) As CheckBox
        Return DirectCast(ui.Field("chkSettings"), CheckBox())(item)
    End Function

    ''' <summary>The BU models are hidden in this build; a distributor's build shows them.</summary>
    Private Shared Sub TakeBU70D(ui As Ui, distributor As String)
        ui.Form.txtDistributor.Text = distributor
        ui.Form.rdoModelBU70D.Visible = True
        ui.Form.rdoModelBU70D.Checked = True
    End Sub

    <Fact>
    Public Sub BuWriteThenReadRoundTripsAssignAndSetModeItems()
        Using link As New RadioLink(Sub(r) r.Model = "DJ-BU70D")
            Using ui As New Ui
                TakeBU70D(ui, "販売店A")
                ' Column 7 takes a frequency on row 0 and the disabled choice on row 1. Row 2
                ' keeps its default, which reads back as "変更なし".
                ui.Form.dgv(7, 0).Value = "467.012500M"
                ui.Form.dgv(7, 1).Value = "無効"
                Chk(ui, Form1.settings.UC).Checked = False
                Chk(ui, Form1.settings.VOX).Checked = False
                ui.Form.WriteALLDataToolStripMenuItem.PerformClick()
                Assert.Empty(ui.Messages)
                ' Offset 1 of the first two channel blocks holds the column-7 result for rows 0
                ' and 1.
                Assert.Equal("03", link.Memory(&H2020 + 1, 1))
                Assert.Equal("A5", link.Memory(&H2040 + 1, 1))
                ' The hidden-settings area from 0x100 holds the two cleared set-mode items, and
                ' the next check finds one of them at the HS_VOX offset.
                Assert.Equal("FFA5FF", link.Memory(&H100, 3))
                Assert.Equal("A5", link.Memory(&H100 + Form1.hidesettings.HS_VOX, 1))
                ' Shift-JIS gives 2 bytes per kanji and 1 for "A", so "販売店A" takes 7 bytes at
                ' 0x450.
                Assert.Equal(String.Concat(Encoding.GetEncoding("shift_jis").GetBytes("販売店A").Select(Function(b) b.ToString("X2"))),
                             link.Memory(&H450, 7))
                Assert.EndsWith("AL~RESET -> OK", link.Log.ToString().TrimEnd())
            End Using
            ' A second BU form with the same distributor name reads the radio and must find the
            ' column-7 values and checkbox states again.
            Using ui As New Ui
                TakeBU70D(ui, "販売店A")
                ui.Form.btRead.PerformClick()
                Assert.Empty(ui.Messages)
                Assert.Equal("467.012500M", ui.Form.dgv(7, 0).Value)
                Assert.Equal("無効", ui.Form.dgv(7, 1).Value)
                Assert.Equal("変更なし", ui.Form.dgv(7, 2).Value)
                Assert.False(Chk(ui, Form1.settings.UC).Checked)
                Assert.False(Chk(ui, Form1.settings.VOX).Checked)
                ' SCR_CODE was never cleared, so it reads back checked.
                Assert.True(Chk(ui, Form1.settings.SCR_CODE).Checked)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RadioOfAnotherDistributorIsRefused()
        Using link As New RadioLink(Sub(r) r.Model = "DJ-BU70D"), ui As New Ui
            ' Before the form connects, the distributor area at 0x450 is filled with another name.
            Encoding.GetEncoding("shift_jis").GetBytes("他社").CopyTo(link.Radio.Memory, &H450)
            TakeBU70D(ui, "販売店A")
            ui.Form.btRead.PerformClick()
            ui.Form.WriteALLDataToolStripMenuItem.PerformClick()
            ' The read and the write are each refused with the same message.
            Assert.Equal({"別のライターで書き込まれた無線機にはアクセスできません",
                          "別のライターで書き込まれた無線機にはアクセスできません"}, ui.Messages)
            ' Once reads of the distributor area are taken out, the log holds no W at all, so
            ' nothing was written.
            Assert.DoesNotContain("W", link.Log.ToString().Replace("AL~F0450R", ""))
            ' The grid keeps the 65 rows of the chosen BU70D, so the refused read changed nothing.
            Assert.Equal(65, ui.Form.dgv.RowCount)
        End Using
    End Sub
End Class

Imports System.IO
Imports DPM60_win

''' <summary>
''' Each test builds its own Ui, so Form1 starts from its load defaults. The assembly turns off test
''' parallelization, so the tests also take turns on the shared ports and user settings.
''' </summary>
Public Class ModelTests

    <Fact>
    Public Sub StartShowsS70With35ChannelsAndItsTitle()
        Using ui As New Ui
            Assert.True(ui.Form.rdoModelS70.Checked)
            Assert.Equal(35, ui.Form.dgv.RowCount)
            Assert.Equal("DJ-DPS70", ui.Form.Text)
            ' Row 34 is the last of the 35 rows, so its header is the final sky row.
            Assert.Equal("上空S5", ui.Form.dgv.Rows(34).HeaderCell.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ModelSwitchRebuildsChannelsListsTabsAndTitle()
        Using ui As New Ui
            ' Setting Checked runs the form's model handler at once, so the grid and lists are
            ' rebuilt before the next assertion.
            ui.Form.rdoModelM60E.Checked = True
            Assert.Equal(97, ui.Form.dgv.RowCount)
            Assert.False(ui.Form.dgv(1, 81).ReadOnly)
            ' Rows 82 to 96 are the 15 sky rows of the E model, and column 1 is locked on each of
            ' them. Row 81, the last ordinary channel, stays editable.
            Assert.True(Enumerable.Range(82, 15).All(Function(r) ui.Form.dgv(1, r).ReadOnly))
            Assert.Equal("上空S15", ui.Form.dgv.Rows(96).HeaderCell.Value)
            Assert.Equal(43, ui.Setting(74).Items.Count)
            ' The E model keeps the S70 title; only the channel count, the lists and the tabs
            ' change.
            Assert.Equal("DJ-DPS70", ui.Form.Text)
            Assert.False(ui.Form.chAssign.Visible)
            Assert.False(ui.Form.TabControl1.TabPages.Contains(ui.Form.TabBluetooth))

            ' Going back to a 35-row model shrinks the grid, and the 43-item list drops to 33. The
            ' Bluetooth tab is there only while S71 is chosen.
            ui.Form.rdoModelS71.Checked = True
            Assert.Equal(35, ui.Form.dgv.RowCount)
            Assert.Equal(33, ui.Setting(74).Items.Count)
            Assert.True(ui.Form.TabControl1.TabPages.Contains(ui.Form.TabBluetooth))

            ui.Form.rdoModelS70.Checked = True
            Assert.False(ui.Form.TabControl1.TabPages.Contains(ui.Form.TabBluetooth))
        End Using
    End Sub

    <Fact>
    Public Sub ModelSwitchTakesTheCabinetDefaultsAndThe467Columns()
        Using ui As New Ui
            ui.Form.rdoModelM60.Checked = True
            ' Assert.Equal on the two field values checks that choosing M60 copied its cabinet
            ' default set into strSysAll.
            Assert.Equal(ui.Field("strSysAllM60"), ui.Field("strSysAll"))
            Assert.Equal(0, ui.Setting(109).SelectedIndex)

            ' A distributor name goes in before the BU model is chosen, as TakeBU70D in
            ' LicensedModelTests also does.
            ui.Form.txtDistributor.Text = "販売店"
            ui.Form.rdoModelBU70DE.Checked = True
            Assert.Equal("DJ-BU70D", ui.Form.Text)
            Assert.Equal(ui.Field("strSysAllS70"), ui.Field("strSysAll"))
            Assert.Equal(75, ui.Form.dgv.RowCount)
            Assert.True(ui.Form.chAssign.Visible)
            Assert.Equal(77, ui.Form.chAssign.Items.Count)
            Assert.True(ui.Form.cmbAppearRptCh.Visible)

            ' The D variant has 10 fewer assign items than the E variant (67 against 77) and hides
            ' the relay-channel display combo.
            ui.Form.rdoModelBU70D.Checked = True
            Assert.Equal(67, ui.Form.chAssign.Items.Count)
            Assert.False(ui.Form.cmbAppearRptCh.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub ChannelCommunicationSettingEnablesTheCommonCombos()
        Using ui As New Ui
            ' The first choice disables common combos 1 to 4, and the second enables them again.
            ui.Setting(0).SelectedItem = "各CHで個別設定"
            Assert.True(Enumerable.Range(1, 4).All(Function(i) Not ui.Setting(i).Enabled))
            ui.Setting(0).SelectedItem = "全CHで共通設定"
            Assert.True(Enumerable.Range(1, 4).All(Function(i) ui.Setting(i).Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub ChosenPortIsSelectedAgainAtTheNextStart()
        ' The stored port is cleared first, so the later check proves the value came from this
        ' run.
        DPM60_win.My.MySettings.Default.comm = ""
        Using ui As New Ui
            ui.Form.cmbCom.SelectedItem = Ui.ProgramPort
            ' OnDeactivate is called by reflection, as the form itself would call it. The test
            ' expects it to copy the chosen port into My.Settings.
            ui.Invoke("OnDeactivate", EventArgs.Empty)
        End Using
        ' Save and then Reload push the value through the settings store, so the check reads what
        ' a new process would read.
        DPM60_win.My.MySettings.Default.Save()
        DPM60_win.My.MySettings.Default.Reload()
        Assert.Equal(Ui.ProgramPort, DPM60_win.My.MySettings.Default.comm)

        ' This is a bare Form1, not a Ui, so nothing reselects the port. Both the selection and
        ' DPM.sio.COMM must therefore come from the saved setting.
        Dim form As New Form1
        form.Show()
        Assert.Equal(Ui.ProgramPort, form.cmbCom.SelectedItem)
        Assert.Equal(Ui.ProgramPort, DPM.sio.COMM)
        form.Dispose()
    End Sub

    ''' <summary>One S-record of the given type with a correct checksum unless told otherwise.</summary>
    Public Shared Function Record(type As Integer, address As Byte(), data As Byte(), Optional sumError As Integer = 0) As String
        ' The leading count byte covers address, data and checksum. Worked example: type 3,
        ' address FF F8 01 00 and data 01 02 03 give count 8 and byte sum 518, whose low byte is
        ' 6. The checksum is 255−6=249 (F9), and sumError 1 makes it FA.
        Dim body As New List(Of Byte) From {CByte(address.Length + data.Length + 1)}
        body.AddRange(address)
        body.AddRange(data)
        Dim sum As Integer = body.Sum(Function(b) CInt(b))
        ' The final And 255 wraps the result, so a sumError that pushes it past 255 still gives
        ' one byte.
        body.Add(CByte((255 - (sum And 255) + sumError) And 255))
        Return "S" & type & String.Concat(body.Select(Function(b) b.ToString("X2")))
    End Function

    <Fact>
    Public Sub MotFileLoadsIntoTheCodeFlashImageOrIsRefused()
        Using ui As New Ui
            ' cpu is read straight from Form1's private field, so the loader is exercised without
            ' its dialog.
            Dim cpu As RX113_CPU = ui.Field("cpu")
            Dim path As String = IO.Path.GetTempFileName()
            Dim header As String = Record(0, {0, 0}, {&H41})
            Dim good As String = Record(3, {&HFF, &HF8, 1, 0}, {1, 2, 3})
            Dim last As String = Record(3, {&HFF, &HFF, &HFF, &HFE}, {&H7F, &H80})

            ' The expected bytes imply an image of 0x80000 bytes, filled with FF, that starts at
            ' address FFF80000. The data at FFF80100 lands at index 0x100, and the two bytes at
            ' FFFFFFFE fill the last two places.
            File.WriteAllLines(path, {header, good, last, Record(7, {&HFF, &HF8, 0, 0}, {})})
            Assert.True(cpu.LoadMot(path))
            Assert.Equal(New Byte() {&HFF, 1, 2, 3, &HFF}, cpu.Image.Skip(&HFF).Take(5).ToArray())
            Assert.Equal(New Byte() {&H7F, &H80}, cpu.Image.Skip(&H7FFFE).ToArray())
            ' Worked sum: 0x80000−5 bytes stay FF. The five written bytes add 1+2+3=6 and
            ' 0x7F+0x80=255.
            Assert.Equal((&H80000L - 5) * 255 + 6 + 255, cpu.ImageSum())

            ' The refused records, in order: a checksum off by one; a 16-bit-address S1; an S3 one
            ' byte below the image; a 24-bit S2 at FFFFFF; an S3 whose two bytes run past
            ' FFFFFFFF; an S4; and a record whose count byte (0x0A) claims more bytes than the
            ' line holds.
            For Each bad In {Record(3, {&HFF, &HF8, 1, 0}, {1, 2, 3}, 1),
                             Record(1, {&H10, 0}, {1}),
                             Record(3, {&HFF, &HF7, &HFF, &HFF}, {1}),
                             Record(2, {&HFF, &HFF, &HFF}, {1}),
                             Record(3, {&HFF, &HFF, &HFF, &HFF}, {1, 2}),
                             Record(4, {0, 0}, {}),
                             "S30AFFF80000"}
                File.WriteAllLines(path, {header, bad})
                ' The record is passed as the assertion message, so a failure names it.
                Assert.False(cpu.LoadMot(path), bad)
            Next
            ' Byte 0x100 must still hold 1 after the last refused file, so none of the refused
            ' loads may have refilled the image with FF.
            Assert.Equal(1, cpu.Image(&H100))
            File.Delete(path)
        End Using
    End Sub
End Class

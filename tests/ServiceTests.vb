Imports System.IO
Imports DPM60_win

''' <summary>
''' These tests cover the service controls, with each form opened through BehindTheGate so that
''' those controls are shown.
''' </summary>
Public Class ServiceTests

    ''' <summary>The service controls, as Form1_Load's distributor and PC check shows them.</summary>
    Private Shared Function BehindTheGate() As Ui
        ' The Ui is returned undisposed, and each caller owns it through Using.
        Dim ui As New Ui
        ' SetToyamaControl is called by reflection with True, and the read-PIN button is then
        ' shown by hand as well.
        ui.Invoke("SetToyamaControl", True)
        ui.Form.btReadPIN.Visible = True
        Return ui
    End Function

    <Fact>
    Public Sub PinAndScrambleBoxesShowTheirChoices()
        Using ui As Ui = BehindTheGate()
            Dim f As Form1 = ui.Form
            ' The PIN combos and the scramble group stay hidden until their checkboxes are set.
            Assert.False(f.cmbMasterPIN.Visible OrElse f.cmbSetmodePIN.Visible OrElse f.grpScrSp.Visible)
            f.chkMasterPIN.Checked = True
            f.chkSetmodePIN.Checked = True
            f.chkScrSp.Checked = True
            Assert.True(f.cmbMasterPIN.Visible AndAlso f.cmbMasterPINlimit.Visible AndAlso f.cmbSetmodePIN.Visible AndAlso f.grpScrSp.Visible)
            f.chkMasterPIN.Checked = False
            f.chkScrSp.Checked = False
            ' Clearing a box hides its controls again. The set-mode PIN stays checked, so its
            ' combo is left out of this check.
            Assert.False(f.cmbMasterPIN.Visible OrElse f.cmbMasterPINlimit.Visible OrElse f.grpScrSp.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub CheckAllChecksEverySetModeItemAndClearEmptiesCsmAndSer()
        Using ui As Ui = BehindTheGate()
            Dim chk As CheckBox() = ui.Field("chkSettings")
            ' Two items are cleared first, so Check All has something to set.
            chk(1).Checked = False
            chk(118).Checked = False
            ui.Form.btChkAll.PerformClick()
            Assert.True(chk.All(Function(c) c.Checked))

            ui.Form.txtCSM.Text = "CSM-9"
            ui.Form.txtSER.Text = "SN9"
            ' Each clear button empties only its own box.
            ui.Form.btCSMclear.PerformClick()
            Assert.Equal("", ui.Form.txtCSM.Text)
            Assert.Equal("SN9", ui.Form.txtSER.Text)
            ui.Form.btSERclear.PerformClick()
            Assert.Equal("", ui.Form.txtSER.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ReadPinReadsALockedRadioAndShowsErrorWithoutOne()
        Using ui As Ui = BehindTheGate()
            ' Here the Ui is built before the link, and the radio starts locked with both PINs
            ' set.
            Using link As New RadioLink(Sub(r)
                                            r.Locked = True
                                            r.PinM = "12343"
                                            r.PinS = "56780"
                                        End Sub)
                ui.Form.btReadPIN.PerformClick()
                Assert.Empty(ui.Messages)
                ' "12343" comes back as master PIN 1234 with limit index 3, and "56780" gives
                ' set-mode PIN index 5678.
                Assert.True(ui.Form.chkMasterPIN.Checked AndAlso ui.Form.chkSetmodePIN.Checked)
                Assert.Equal(1234, ui.Form.cmbMasterPIN.SelectedIndex)
                Assert.Equal(3, ui.Form.cmbMasterPINlimit.SelectedIndex)
                Assert.Equal(5678, ui.Form.cmbSetmodePIN.SelectedIndex)
                ' Reading the PINs leaves the radio locked.
                Assert.True(link.Radio.Locked)
            End Using
            ' Once the link is disposed nothing answers, so the same button shows "ERROR" and Read
            ' is enabled again.
            ui.Form.btReadPIN.PerformClick()
            Assert.Equal({"ERROR"}, ui.Messages)
            Assert.True(ui.Form.btRead.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub OldFirmContrastWritesTheCabinetDefaultThenResets()
        Using ui As Ui = BehindTheGate()
            ' M60 is chosen before the link starts, so the cabinet default in use is
            ' strSysAllM60's.
            ui.Form.rdoModelM60.Checked = True
            Using link As New RadioLink
                ui.Form.btnOldFirmContrast.PerformClick()
                Assert.Empty(ui.Messages)
                ' Mid is 1-based, so characters 7 and 8 of the hex string are its fourth byte, the
                ' one written to address 3. For M60 that byte is 08.
                Assert.Equal(Mid(ui.Field("strSysAllM60"), 7, 2), link.Memory(3, 1))
                Assert.Equal("08", link.Memory(3, 1))
                ' The last two logged commands must be the one-byte write at 0003 and then the
                ' reset.
                Assert.EndsWith("AL~F0003W08 -> OK" & Environment.NewLine & "AL~RESET -> OK", link.Log.ToString().TrimEnd())
            End Using
            ' Without a radio, the button shows "ERROR".
            ui.Form.btnOldFirmContrast.PerformClick()
            Assert.Equal({"ERROR"}, ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub BluetoothListIsReadConnectedDeletedAndCleared()
        Using link As New RadioLink(Sub(r) r.Paired.AddRange({"00:11:22:33:44:55 Mic", "66:77:88:99:AA:BB Headset"}))
            Using ui As New Ui
                Dim f As Form1 = ui.Form
                ' Bluetooth is available only on S71, so the model is switched and the tab
                ' selected first.
                f.rdoModelS71.Checked = True
                f.TabControl1.SelectedTab = f.TabBluetooth
                f.btReadPairing.PerformClick()
                Assert.Equal({"00:11:22:33:44:55 Mic", "66:77:88:99:AA:BB Headset"}, f.listPairing.Items.Cast(Of String))

                ' With no list item selected, connect and delete do nothing on the radio: nothing
                ' is connected and both pairings are kept.
                f.btConnectPairing.PerformClick()
                f.btDeletePairing.PerformClick()
                Assert.Equal(-1, link.Radio.Connected)
                Assert.Equal(2, link.Radio.Paired.Count)

                f.listPairing.SelectedIndex = 1
                f.btConnectPairing.PerformClick()
                ' The connected entry is marked with a leading asterisk.
                Assert.Equal({"00:11:22:33:44:55 Mic", "*66:77:88:99:AA:BB Headset"}, f.listPairing.Items.Cast(Of String))
                f.listPairing.SelectedIndex = 0
                ' Deleting item 0 removes the Mic pairing, and the remaining entry keeps its mark.
                f.btDeletePairing.PerformClick()
                Assert.Equal({"*66:77:88:99:AA:BB Headset"}, f.listPairing.Items.Cast(Of String))
                f.listPairing.SelectedIndex = 0
                f.btDeletePairing.PerformClick()
                Assert.Empty(f.listPairing.Items)
                Assert.Empty(ui.Messages)

                ' A third pairing is added on the radio side and read, so the clear button has a
                ' filled list to empty.
                link.Radio.Paired.Add("AA:AA:AA:AA:AA:AA Car")
                f.btReadPairing.PerformClick()
                f.btnListClear.PerformClick()
                Assert.Empty(f.listPairing.Items)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub MotFileEnablesTheWriteAndTheCpuSumDecidesOkOrNg()
        ' The good file has two S3 records and no header or end record. The bad file has a single
        ' record with its checksum off by one.
        Dim good As String = IO.Path.Combine(IO.Path.GetTempPath(), "dpm60test.mot")
        Dim bad As String = IO.Path.Combine(IO.Path.GetTempPath(), "dpm60bad.mot")
        File.WriteAllLines(good, {ModelTests.Record(3, {&HFF, &HF8, 1, 0}, {1, 2, 3}), ModelTests.Record(3, {&HFF, &HFF, &HFF, &HFC}, {9})})
        File.WriteAllLines(bad, {ModelTests.Record(3, {&HFF, &HF8, 1, 0}, {1, 2, 3}, 1)})
        Using ui As Ui = BehindTheGate()
            Dim f As Form1 = ui.Form
            ' Nothing cancels the open dialog, which leaves the path empty and flashing disabled.
            ui.Answers.Enqueue(Nothing)
            f.btnOpenMOT.PerformClick()
            Assert.Equal("", f.txtMOT.Text)
            Assert.False(f.btnFlash.Enabled)

            ui.Answers.Enqueue(bad)
            f.btnOpenMOT.PerformClick()
            ' The bad file raises one message and leaves flashing disabled.
            Assert.Single(ui.Messages)
            Assert.False(f.btnFlash.Enabled)

            ui.Answers.Enqueue(good)
            f.btnOpenMOT.PerformClick()
            Assert.Equal(good, f.txtMOT.Text)
            Assert.True(f.btnFlash.Enabled)

            Using link As New RadioLink
                f.btnFlash.PerformClick()
                Assert.Equal("OK", f.txtFlash.Text)
                ' FFF80100 lands at code-flash 0x100 and FFFFFFFC at 0x7FFFC. The other 0x80000 −
                ' 4 bytes all stay FF.
                Assert.Equal(New Byte() {1, 2, 3}, link.Radio.CodeFlash.Skip(&H100).Take(3).ToArray())
                Assert.Equal(9, link.Radio.CodeFlash(&H7FFFC))
                Assert.Equal(&H80000 - 4, link.Radio.CodeFlash.Count(Function(b) b = &HFF))
            End Using
            ' With the link gone, the flash reports NG and Read is enabled again.
            f.btnFlash.PerformClick()
            Assert.Equal("NG", f.txtFlash.Text)
            Assert.True(f.btRead.Enabled)
        End Using
        File.Delete(good)
        File.Delete(bad)
    End Sub

    <Fact>
    Public Sub HelpMenuChoosesTheModelNameForTitleAndHandshake()
        Using link As New RadioLink(Sub(r) r.Model = "DJ-BU70D"), ui As New Ui
            Assert.Contains(ui.Form.HelpToolStripMenuItem1, ui.Form.MenuStrip1.Items.Cast(Of ToolStripItem))
            ' The Action answers the model dialog that the Help item opens: it checks BU70D and
            ' presses the dialog's write button.
            ui.Answers.Enqueue(New Action(Of Form)(Sub(dlg)
                                                      Dim m As Model = dlg
                                                      m.rdoModelBU70D.Checked = True
                                                      m.btWrite.PerformClick()
                                                  End Sub))
            ui.Form.HelpToolStripMenuItem1.PerformClick()
            Assert.Equal("DJ-BU70D", ui.Form.Text)
            ui.Form.btRead.PerformClick()
            Assert.Empty(ui.Messages)
            Assert.Contains("AL~DJ-BU70D -> OK", link.Log.ToString())

            ' Switching to M60 brings the S70 title back.
            ui.Form.rdoModelM60.Checked = True
            Assert.Equal("DJ-DPS70", ui.Form.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ServiceFieldsAreReadWrittenSavedAndOpened()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "dpm60service.S70")
        File.Delete(path)
        ' The radio starts with service values that a read must copy into the four text boxes.
        Using link As New RadioLink(Sub(r)
                                        r.Csm = "CSM-1"
                                        r.Ser = "SN123"
                                        r.Ver = "2.10"
                                        r.DspVer = "3.01"
                                    End Sub)
            Using ui As Ui = BehindTheGate()
                Dim f As Form1 = ui.Form
                f.btRead.PerformClick()
                Assert.Empty(ui.Messages)
                Assert.Equal({"CSM-1", "SN123", "2.10", "3.01"}, {f.txtCSM.Text, f.txtSER.Text, f.txtVer.Text, f.txtDSP.Text})
                Assert.False(f.chkScrSp.Checked)

                f.txtCSM.Text = "CSM-2"
                f.chkScrSp.Checked = True
                f.cmbScrSpType.SelectedIndex = 2
                f.cmbScrSpGrp.SelectedIndex = 4
                f.cmbScrSpVisible.SelectedIndex = 1
                f.txtScrSpName.Text = "AB"
                ' Yes answers the question about overwriting the CSM already on the radio, and
                ' that question is the only message.
                ui.Answers.Enqueue(DialogResult.Yes)
                f.WriteALLDataToolStripMenuItem.PerformClick()
                Assert.Equal({"[CSM-1]が書かれていますがCSMを上書きしますか？"}, ui.Messages)
                Assert.Equal("CSM-2", link.Radio.Csm)
                ' The serial stays as it was. The scramble string ends in the name "AB" as bytes
                ' 41 42, padded with zeros to 8 bytes.
                Assert.Equal("SN123", link.Radio.Ser)
                Assert.Equal("180050101" & "4142000000000000", link.Radio.ScrEx)
                Assert.EndsWith("AL~RESET -> OK", link.Log.ToString().TrimEnd())

                f.txtReceiptNo.Text = "R-77"
                ' Save stores the same scramble string in a SCRSP line, along with the receipt
                ' number typed just before.
                ui.Answers.Enqueue(path)
                f.SaveToolStripMenuItem.PerformClick()
                Assert.Contains("SCRSP:180050101" & "4142000000000000", File.ReadAllLines(path))
            End Using
            Using ui As Ui = BehindTheGate()
                Dim f As Form1 = ui.Form
                ui.Answers.Enqueue(path)
                ' A fresh form opening the file gets every service field back. The code combo,
                ' which was never set, is at index 0.
                f.OpenToolStripMenuItem.PerformClick()
                Assert.Equal({"CSM-2", "SN123", "2.10", "3.01", "R-77"}, {f.txtCSM.Text, f.txtSER.Text, f.txtVer.Text, f.txtDSP.Text, f.txtReceiptNo.Text})
                Assert.True(f.chkScrSp.Checked AndAlso f.grpScrSp.Visible)
                Assert.Equal({2, 4, 0, 1}, {f.cmbScrSpType.SelectedIndex, f.cmbScrSpGrp.SelectedIndex, f.cmbScrSpCode.SelectedIndex, f.cmbScrSpVisible.SelectedIndex})
                Assert.Equal("AB", f.txtScrSpName.Text)
            End Using
            Using ui As Ui = BehindTheGate()
                ' A third form reads the radio itself, which confirms that the write stored the
                ' scramble settings and the new CSM.
                ui.Form.btRead.PerformClick()
                Assert.True(ui.Form.chkScrSp.Checked)
                Assert.Equal(4, ui.Form.cmbScrSpGrp.SelectedIndex)
                Assert.Equal("CSM-2", ui.Form.txtCSM.Text)
            End Using
        End Using
        File.Delete(path)
    End Sub
End Class

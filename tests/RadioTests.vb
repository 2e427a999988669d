Imports DPM60_win

' The jobs that talk to the radio, each run from its start against the stand-in radio.
Public Class RadioTests

    ''' <summary>
    ''' Turns each pair of hex digits into a byte. Integer division drops an odd last digit, so
    ''' "ABC" gives the single byte &amp;HAB, and a non-hex pair makes Convert.ToByte throw.
    ''' </summary>
    Private Shared Function Bytes(hex As String) As Byte()
        Return Enumerable.Range(0, hex.Length \ 2).Select(Function(i) Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray()
    End Function

    Private Shared Function Ascii(text As String) As Byte()
        Return System.Text.Encoding.ASCII.GetBytes(text)
    End Function

    ' Runs body with the form on the stand-in's port, the way a user picks it, and collects the
    ' messages that it shows.
    Private Shared Sub OnRadio(body As Action(Of Form1, List(Of String)), Optional file As String = Nothing)
        ' The check stops the test at once when the form did not list StandIn.Port, because a port
        ' missing from the list is not selected. The file argument goes to Answering, and the
        ' firmware tests pass their MotFile path through it.
        WithForm(Sub(f)
                     f.cmbCom.SelectedItem = StandIn.Port
                     Assert.Equal(StandIn.Port, f.cmbCom.SelectedItem)
                     Dim messages As New List(Of String)
                     Dim tm = Answering(messages, file)
                     body(f, messages)
                     tm.Stop()
                     ' Some jobs (Read PIN, old firmware contrast) leave the port open, as the
                     ' program does; the next stand-in is a new port.
                     SerialIO.SioClose()
                 End Sub)
    End Sub

    ''' <summary>
    ''' Calls SetToyamaControl with True by name and returns the form, so a click can follow in one
    ''' expression.
    ''' </summary>
    Private Shared Function Service(f As Form1) As Form1
        Invoke(f, "SetToyamaControl", True)
        Return f
    End Function

    <Fact>
    Sub ReadShowsWhatTheRadioHolds()
        ' These are the same channel, ID, ベル機能 byte, opening text and SMS that
        ' OpenFillsGridIdsSettingsAndPins reads from a file, so the same checks apply after a
        ' read.
        Dim memory As New Dictionary(Of Integer, Byte()) From {
            {&H2080, Bytes(CH04)},
            {&H1050, Ascii("TARO")}, {&H8, {1}}, {&H400, Ascii("HELLO")}, {&H900, {&H97, &HB9}}}
        ' State lines use the key=value form that Radio.vb reads from radio.txt.
        Using radio As New StandIn("pinm=12343" & vbLf & "pins=05670", memory)
            OnRadio(Sub(f, messages)
                        f.btRead.PerformClick()
                        Assert.Empty(messages)
                        AssertCh04(f)
                        Assert.Equal("TARO", f.IdGrid(0, 4).Value)
                        Assert.Equal(1, Setting(f, "ベル機能").SelectedIndex)
                        Assert.Equal("HELLO", f.txtOpen0.Text)
                        Assert.Equal("了", f.txtSMS0.Text.TrimEnd(ChrW(0)))
                        Assert.True(f.chkMasterPIN.Checked AndAlso f.chkSetmodePIN.Checked)
                        Assert.Equal({1234, 3, 567}, {f.cmbMasterPIN.SelectedIndex, f.cmbMasterPINlimit.SelectedIndex, f.cmbSetmodePIN.SelectedIndex})
                        Assert.True(f.btRead.Enabled)
                    End Sub)
        End Using
        ' On a mobile other than the M80 the highest shortcut value, 10, is shown two places lower.
        Using radio As New StandIn("model=DR-DPM61", New Dictionary(Of Integer, Byte()) From {{189, {10}}})
            OnRadio(Sub(f, messages)
                        f.rdoModelM61.Checked = True
                        f.btRead.PerformClick()
                        Assert.Empty(messages)
                        Assert.Equal(8, Setting(f, "短縮キー動作,短縮動作").SelectedIndex)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Sub WriteStoresWhatTheFormShowsAndReadsBackTheSame()
        Using radio As New StandIn()
            OnRadio(Sub(f, messages)
                        EnterValues(Service(f))
                        f.chkScrSp.Checked = True
                        f.cmbScrSpType.SelectedIndex = 2
                        f.cmbScrSpGrp.SelectedIndex = 9
                        f.cmbScrSpCode.SelectedIndex = 4
                        f.cmbScrSpVisible.SelectedIndex = 1
                        f.txtScrSpName.Text = "AB"
                        f.WriteALLDataToolStripMenuItem.PerformClick()
                        Assert.Empty(messages)
                    End Sub)
            Dim mem = radio.Memory()
            ' Offset 15 of a channel's block holds the text checked here, as at &H2020 in the
            ' locked-radio test.
            Assert.Equal({2, 5, 0}, {mem(&H2080 + 2), mem(&H2080 + 10), mem(&H2080 + 11)})
            Assert.Equal(Ascii("XYZ"), mem.Skip(&H2080 + 15).Take(3))
            Assert.Equal(Ascii("HANAKO"), mem.Skip(&H1070).Take(6))
            Assert.Equal(1, mem(8))
            Assert.Equal(Ascii("BYE"), mem.Skip(&H410).Take(3))
            ' State() yields lines, so each Contains matches a whole line. "pins=" therefore means
            ' an empty setmode PIN, which Radio.vb writes after AL~PINSCLR, and the screx line is
            ' compared whole.
            Assert.Contains("pinm=43212", radio.State())
            Assert.Contains("pins=", radio.State())
            Assert.Contains("screx=1801005014142000000000000", radio.State())
            OnRadio(Sub(f, messages)
                        Service(f)
                        f.btRead.PerformClick()
                        Assert.Empty(messages)
                        AssertEnteredValues(f)
                        Assert.True(f.chkScrSp.Checked)
                        Assert.Equal({2, 9, 4, 1}, {f.cmbScrSpType.SelectedIndex, f.cmbScrSpGrp.SelectedIndex, f.cmbScrSpCode.SelectedIndex, f.cmbScrSpVisible.SelectedIndex})
                        Assert.Equal("AB", f.txtScrSpName.Text)
                        ' 0, 0, 1.00 and 1.00 are the defaults that Radio.vb's Main sets when no
                        ' state replaces them.
                        Assert.Equal({"0", "0", "1.00", "1.00"}, {f.txtCSM.Text, f.txtSER.Text, f.txtVer.Text, f.txtDSP.Text})
                    End Sub)
        End Using
    End Sub

    <Fact>
    Sub LockedRadioReadSaysToUnlockAndWriteClearsTheMasterPin()
        ' Radio.vb answers the model command with Locked when lock is 1. Only its AL~PINMCLR sets
        ' lock in a command, so the lock=0 and empty pinm lines after the write show that the
        ' write sent it.
        Using radio As New StandIn("lock=1" & vbLf & "pinm=11111")
            OnRadio(Sub(f, messages)
                        f.btRead.PerformClick()
                        Assert.Equal({"無線機のロックを解除してください"}, messages)
                        ' Cleared so that the next check sees only what the write shows.
                        messages.Clear()
                        f.dgv(0, 0).Value = "NEW"
                        f.WriteALLDataToolStripMenuItem.PerformClick()
                        Assert.Empty(messages)
                    End Sub)
            Assert.Contains("lock=0", radio.State())
            Assert.Contains("pinm=", radio.State())
            Assert.Equal(Ascii("NEW"), radio.Memory().Skip(&H2020 + 15).Take(3))
        End Using
    End Sub

    <Fact>
    Sub ReadPinShowsTheMasterPin()
        Using radio As New StandIn("pinm=12343")
            OnRadio(Sub(f, messages)
                        ' Radio.vb answers AL~PINM with no digits by returning the stored value,
                        ' so the message holds all five stored digits.
                        Invoke(f, "btReadPIN_Click", f.btReadPIN, EventArgs.Empty)
                        Assert.Equal({"12343"}, messages)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Sub BluetoothPairingListsConnectsDeletesAndClears()
        ' Radio.vb answers AL~BTPI? with NG while memory byte &H1F is 0, and with the device count
        ' otherwise. The middle StandIn, started without this byte, therefore gets NG and the
        ' message asking to switch Bluetooth on.
        Dim bluetoothOn As New Dictionary(Of Integer, Byte()) From {{&H1F, {1}}}
        Using radio As New StandIn("bt=AABBCCDDEEFFHeadset" & vbLf & "bt=112233445566Car", bluetoothOn)
            OnRadio(Sub(f, messages)
                        f.rdoModelM61.Checked = True
                        f.TabControl1.SelectedTab = f.TabBluetooth
                        f.btReadPairing.PerformClick()
                        Assert.Equal({"AABBCCDDEEFFHeadset", "112233445566Car"}, f.listPairing.Items.Cast(Of String)())
                        f.listPairing.SelectedIndex = 1
                        f.btConnectPairing.PerformClick()
                        ' Connect sends the first 12 characters of the selected entry, the part
                        ' that Radio.vb's FindDevice compares.
                        Assert.Equal("AL~BTSID112233445566", f.txtDebug.Text)
                        ' Delete removes entry 1 from the radio state. btnListClear afterwards
                        ' empties only the list, since the Headset line is still in the state.
                        f.btDeletePairing.PerformClick()
                        Assert.Equal({"ペアリング情報を解除しました"}, messages)
                        f.btnListClear.PerformClick()
                        Assert.Empty(f.listPairing.Items)
                    End Sub)
            Assert.Equal({"bt=AABBCCDDEEFFHeadset"}, radio.State().Where(Function(l) l.StartsWith("bt=")))
        End Using
        Using radio As New StandIn("bt=AABBCCDDEEFFHeadset")
            OnRadio(Sub(f, messages)
                        f.rdoModelM61.Checked = True
                        f.TabControl1.SelectedTab = f.TabBluetooth
                        f.btReadPairing.PerformClick()
                        Assert.Equal({"Bluetoothの設定をONにしてからボタンを押してください"}, messages)
                        Assert.Empty(f.listPairing.Items)
                    End Sub)
        End Using
        ' Range(10, 10) gives 10 to 19, so each entry has a 12-digit address such as 000000000010,
        ' and all ten must be listed.
        Using radio As New StandIn(String.Join(vbLf, Enumerable.Range(10, 10).Select(Function(n) "bt=0000000000" & n)), bluetoothOn)
            OnRadio(Sub(f, messages)
                        f.rdoModelM61.Checked = True
                        f.TabControl1.SelectedTab = f.TabBluetooth
                        f.btReadPairing.PerformClick()
                        Assert.Equal(10, f.listPairing.Items.Count)
                    End Sub)
        End Using
    End Sub

    <Fact>
    Sub OldFirmwareContrastWrites06At0002AndResets()
        Using radio As New StandIn()
            OnRadio(Sub(f, messages)
                        Service(f).btnOldFirmContrast.PerformClick()
                        Assert.Equal({"成功"}, messages)
                    End Sub)
            Assert.Equal(6, radio.Memory()(2))
        End Using
    End Sub

    ' An S-record line with its count and checksum.
    Private Shared Function SRecord(type As Integer, address As Long, addressBytes As Integer, data() As Byte) As String
        ' The count byte covers the address, the data and the checksum byte, and the address bytes
        ' go high to low. The checksum is the low byte of the ones' complement of the summed
        ' bytes. For SRecord(9, 0, 2, {}) the bytes are 3, 00 and 00, summing to 3, and Not 3 And
        ' &HFF gives &HFC, so the record is S9030000FC.
        Dim body As New List(Of Byte) From {CByte(addressBytes + data.Length + 1)}
        For i As Integer = addressBytes - 1 To 0 Step -1
            body.Add(CByte((address >> (8 * i)) And &HFF))
        Next
        body.AddRange(data)
        body.Add(CByte((Not body.Sum(Function(b) CInt(b))) And &HFF))
        Return "S" & type & String.Concat(body.Select(Function(b) b.ToString("X2")))
    End Function

    ' The program bytes of the S1 record in MotFile.
    Private Shared ReadOnly Program As Byte() = Enumerable.Range(1, 16).Select(Function(i) CByte(i)).ToArray()

    Private Shared Function MotFile(modelId As String, Optional badChecksum As Boolean = False) As String
        ' The S1 and first S2 records fall in &H8000 to &HFFFF, OS and FONT lie outside it, and
        ' the S3 record carries the model ID that a flash is checked against.
        Dim lines As New List(Of String) From {
            SRecord(0, 0, 2, Ascii("test")),
            SRecord(1, &H8000, 2, Program),
            SRecord(2, &HC000, 3, Ascii("PROGRAM")),
            SRecord(2, &H1000, 3, Ascii("OS")),
            SRecord(2, &H12000, 3, Ascii("FONT")),
            SRecord(3, &HFFFFFF80L, 4, Ascii(modelId)),
            SRecord(9, 0, 2, {})}
        ' lines(2) is the PROGRAM record. Its checksum is &H1C: count &H0B plus address bytes 00
        ' C0 00 plus the data sum of 536 gives &H2E3, whose complemented low byte is &H1C. Ending
        ' it in 00 therefore makes it wrong.
        If badChecksum Then lines(2) = lines(2).Substring(0, lines(2).Length - 2) & "00"
        Dim p As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".mot")
        File.WriteAllLines(p, lines)
        Return p
    End Function

    <Fact>
    Sub FirmwareUpdateWritesTheProgramBlockOnly()
        Using radio As New StandIn()
            ' Only the two records inside &H8000 to &HFFFF are laid on the image, so the OS record
            ' at &H1000 and the FONT record at &H12000 must leave those bytes unchanged.
            Dim expected = radio.Firmware()
            Array.Copy(Program, 0, expected, &H8000, Program.Length)
            Array.Copy(Ascii("PROGRAM"), 0, expected, &HC000, 7)
            OnRadio(Sub(f, messages)
                        ' DR-DPM80 is exactly 8 characters, the 8 bytes that Radio.vb puts at
                        ' &H1FF80 of a blank firmware and returns for AL~WHO.
                        Service(f).btnOpenMOT.PerformClick()
                        Assert.True(f.btnFlash.Enabled)
                        f.btnFlash.PerformClick()
                        Assert.Empty(messages)
                        Assert.Equal("OK", f.txtFlash.Text)
                        Assert.True(f.btRead.Enabled)
                    End Sub, MotFile("DR-DPM80"))
            Assert.Equal(expected, radio.Firmware())
        End Using
    End Sub

    <Fact>
    Sub FirmwareOfAnotherModelIsRefusedAndABadFileIsNotTaken()
        Using radio As New StandIn()
            Dim before = radio.Firmware()
            OnRadio(Sub(f, messages)
                        Service(f).btnOpenMOT.PerformClick()
                        f.btnFlash.PerformClick()
                        Assert.Equal({"MODEL NG"}, messages)
                    End Sub, MotFile("XX-OTHER"))
            Assert.Equal(before, radio.Firmware())
            OnRadio(Sub(f, messages)
                        Service(f).btnOpenMOT.PerformClick()
                        Assert.False(f.btnFlash.Enabled)
                        Assert.Equal("", f.txtMOT.Text)
                    End Sub, MotFile("DR-DPM80", badChecksum:=True))
        End Using
    End Sub

    <Fact>
    Sub NoRadioOnThePortEndsReadWriteAndFlashWithError()
        ' silent:=True gives a port that never answers. Each job adds one ERROR, so the list grows
        ' to three, and each job must enable its controls again.
        Using radio As New StandIn(silent:=True)
            OnRadio(Sub(f, messages)
                        f.btRead.PerformClick()
                        Assert.Equal({"ERROR"}, messages)
                        Assert.True(f.btRead.Enabled AndAlso f.TabControl1.Enabled AndAlso f.cmbCom.Enabled)
                        f.WriteALLDataToolStripMenuItem.PerformClick()
                        Assert.Equal({"ERROR", "ERROR"}, messages)
                        Assert.True(f.WriteToolStripMenuItem.Enabled AndAlso f.FileToolStripMenuItem.Enabled)
                        Service(f).btnOpenMOT.PerformClick()
                        f.btnFlash.PerformClick()
                        Assert.Equal({"ERROR", "ERROR", "ERROR"}, messages)
                        Assert.True(f.btRead.Enabled)
                        ' With no reply, the call returns False, and rx is expected to hold &HFE
                        ' in all four of its bytes.
                        Dim rx(3) As Byte
                        Assert.False(SerialIO.SioSendBinData({1, 2}, rx, 2, 4, 200))
                        Assert.Equal(New Byte() {&HFE, &HFE, &HFE, &HFE}, rx)
                    End Sub, MotFile("DR-DPM80"))
        End Using
    End Sub

    <Fact>
    Sub ThePickedPortIsKeptAndSelectedAtTheNextStart()
        ' A second link to the stand-in, so that the kept port is not the one that a start picks
        ' first.
        Const other As String = "/dev/ttyUSB1"
        ' The setting is kept here and put back in Finally, so the test leaves comm as it found
        ' it.
        Dim kept As String = DPM60_win.My.MySettings.Default.comm
        Using radio As New StandIn()
            ' Finally deletes /dev/ttyUSB1 only when it is a reparse point, that is a link, so a
            ' file that is not a link stays in place.
            If Not File.Exists(other) Then Process.Start("ln", "-s " & StandIn.Port & " " & other).WaitForExit()
            Try
                Dim port As String = Nothing
                WithForm(Sub(f)
                             ' The last listed port is picked, and OnDeactivate, called by name,
                             ' must store it in comm.
                             port = CStr(f.cmbCom.Items(f.cmbCom.Items.Count - 1))
                             f.cmbCom.SelectedItem = port
                             Invoke(f, "OnDeactivate", EventArgs.Empty)
                             Assert.Equal(port, DPM60_win.My.MySettings.Default.comm)
                         End Sub)
                ' With SerialIO.COMM cleared and item 0 required to differ, the port that the next
                ' start selects has to come from the stored setting.
                SerialIO.COMM = Nothing
                WithForm(Sub(f)
                             Assert.NotEqual(port, f.cmbCom.Items(0))
                             Assert.Equal(port, f.cmbCom.SelectedItem)
                             Assert.Equal(port, SerialIO.COMM)
                         End Sub)
            Finally
                If File.GetAttributes(other).HasFlag(FileAttributes.ReparsePoint) Then File.Delete(other)
                DPM60_win.My.MySettings.Default.comm = kept
            End Try
        End Using
    End Sub

End Class

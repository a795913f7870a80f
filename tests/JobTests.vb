Imports System.IO
Imports System.Reflection
Imports System.Xml

''' <summary>
''' One test for each job of the program, through its main window against the module stand-in.
''' </summary>
Public Class JobTests

    Private Shared Function TabNames(form As MainScreen) As String()
        Return form.TabMain.TabPages.Cast(Of TabPage).Select(Function(t) t.Name).ToArray()
    End Function

    <Fact>
    Public Sub StartShowsTitleConnectionTabAndSavedPort()
        Using form As New MainScreen
            form.Show()
            Assert.Equal("Hermes configurator 1.00a (c)Valrolio", form.Text)
            Assert.Equal({"TabConnection"}, TabNames(form))
            Assert.Equal(Global.HermesConfig.My.Settings.COMPort, form.COMPort.Text)
            Assert.Equal(Global.HermesConfig.My.Settings.COMBaudRate, form.COMBaud.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PortListShowsTheSerialLine()
        Using line As New ModuleLine(-1), form As New MainScreen
            form.Show()
            form.COMPort.DroppedDown = True
            Assert.Contains(ModuleLine.Port, form.COMPort.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectIdentifiesTransmitterAndReadsItsSettings()
        Using line As New ModuleLine(1, 1000), form = Connected()
            Assert.Equal("Transmitter", form.TxtDevice.Text)
            Assert.Equal("1000", form.TxtSerial.Text)
            Assert.Equal("0123-4567-89AB-CDEF-0123-4567", form.TxtUID.Text)
            Assert.Equal("1.05", form.TxtVersion.Text)
            Assert.Equal("1.02", form.TxtBootVer.Text)
            Assert.Equal("433MHz 1000mW/30dBm", form.TxModuleType.Text)
            Assert.Equal({"TabConnection", "TabTransmitter", "TabScanner"}, TabNames(form))
            Assert.Equal(164, form.Hop0Ch.Value)
            Assert.Equal("40 mW", form.TxPwrMin.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub BlankDeviceIsRefusedByTheRegistry()
        Using line As New ModuleLine(0), form = Connected()
            Assert.Equal("Unknown (0)", form.TxtDevice.Text)
            Assert.Equal("Unauthorized device", form.StatusLabel.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DisconnectSendsExitAndResetsTheWindow()
        Using line As New ModuleLine(1), form = Connected()
            form.BtnDisconnect.PerformClick()
            Assert.Equal("exit", line.Log.Last())
            Assert.Equal("Not connected", form.TxtStatus.Text)
            Assert.Equal({"TabConnection"}, TabNames(form))
            Assert.True(form.BtnConnect.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TransmitterSettingsAreWrittenAndReadBack()
        Using line As New ModuleLine(1), form = Connected()
            form.TabMain.SelectedTab = form.tabTrans
            form.TxRbCPPM.Checked = True
            form.TxPwrMin.SelectedIndex = 9
            form.TxRbPwrBtn.Checked = True
            form.TxNumPwrChan.Value = 3
            Dim hops = {form.Hop0Ch, form.Hop1Ch, form.Hop2Ch, form.Hop3Ch, form.Hop4Ch}
            For i = 0 To 4
                hops(i).Value = 10 * (i + 1)
            Next
            form.TxTelemBaud.SelectedIndex = 4
            Assert.Equal({"Done."}, Answering(AddressOf form.TxBtnWrite.PerformClick))

            form.TxRbSBUS.Checked = True
            form.Hop0Ch.Value = 200
            form.TxBtnRead.PerformClick()
            Assert.True(form.TxRbCPPM.Checked)
            Assert.Equal("10 mW", form.TxPwrMin.Text)
            Assert.True(form.TxRbPwrBtn.Checked)
            Assert.Equal(3, form.TxNumPwrChan.Value)
            Assert.Equal({10, 20, 30, 40, 50}, hops.Select(Function(h) CInt(h.Value)))
            Assert.Equal("411.250", form.Hop0Freq.Text)
            Assert.Equal("115200", form.TxTelemBaud.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RestoreFactoryDerivesChannelsFromTheSerial()
        Using line As New ModuleLine(1, 1234), form = Connected()
            form.TabMain.SelectedTab = form.tabTrans
            form.Hop0Ch.Value = 1
            form.BtnRestoreChan.PerformClick()
            Assert.Equal({142, 144, 147, 151, 156}, {form.Hop0Ch, form.Hop1Ch, form.Hop2Ch, form.Hop3Ch, form.Hop4Ch}.Select(Function(h) CInt(h.Value)))
            Assert.Equal("427.750", form.Hop0Freq.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ReceiverSettingsAreWrittenAndReadBack()
        Using line As New ModuleLine(2), form = Connected()
            Assert.Equal({"TabConnection", "TabReceiver", "TabScanner"}, TabNames(form))
            Assert.True(form.RxRbSbus.Checked)
            Assert.True(form.RxRbFsChan.Checked)
            Assert.Equal(1500, form.RxDtaFsChan.Rows(15).Cells(1).Value)
            form.TabMain.SelectedTab = form.tabRecv
            form.RxRbCppm.Checked = True
            form.RxRbRssiChan.Checked = True
            form.RxNumRssiChan.Value = 3
            form.RxCbRssiLQ.Checked = True
            form.RxRbFsNoRC.Checked = True
            form.RxNumTimeToFs.Value = 0.4D
            form.RxDtaFsChan.Rows(0).Cells(1).Value = 1000
            form.RxTelemBaud.SelectedIndex = 4
            Assert.Equal({"Done."}, Answering(AddressOf form.BtnWrite.PerformClick))

            form.RxRbSbus.Checked = True
            form.BtnRead.PerformClick()
            Assert.True(form.RxRbCppm.Checked)
            Assert.True(form.RxRbRssiChan.Checked)
            Assert.Equal(3, form.RxNumRssiChan.Value)
            Assert.True(form.RxCbRssiLQ.Checked)
            Assert.True(form.RxRbFsNoRC.Checked)
            Assert.Equal(0.4D, form.RxNumTimeToFs.Value)
            Assert.Equal(1000, form.RxDtaFsChan.Rows(0).Cells(1).Value)
            Assert.Equal("115200", form.RxTelemBaud.Text)
            Assert.Equal("0", form.RxBindToSN.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SaveBackupWritesTheDeviceSettings()
        Dim file = Path.Combine(FreshFolder(), "save.txs")
        Using line As New ModuleLine(1), form = Connected()
            Assert.Equal("Done.", Answering(AddressOf form.BtnSaveBkp.PerformClick, file).Last())
            form.Close()
        End Using
        Dim xml As New XmlDocument
        xml.Load(file)
        Dim device = xml.GetElementsByTagName("Device")(0)
        Assert.Equal("1", device.Attributes("type").Value)
        Assert.Equal("1000", device.Attributes("serial").Value)
        Dim settings = xml.GetElementsByTagName("setting").Cast(Of XmlElement).ToList()
        Assert.Equal(255, settings.Count)
        Assert.Equal("20", settings(93).GetAttribute("value"))
    End Sub

    <Fact>
    Public Sub RestoreBackupWritesTheFileAndReloads()
        Dim file = Path.Combine(FreshFolder(), "restore.txs")
        Using line As New ModuleLine(1), form = Connected()
            Answering(AddressOf form.BtnSaveBkp.PerformClick, file)
            EditBackup(file, "serial", "2000", 21, 1)
            Dim seen = Answering(AddressOf form.BtnRestoreBkp.PerformClick, file, DialogResult.Yes)
            Assert.Equal({"Restore settings from different device?", "Settings restored"}, seen.Skip(1))
            Assert.Contains("write config0 255", line.Log)
            Assert.True(form.TxRbCPPM.Checked)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FirmwareIsSentInBlocksAndTheDeviceReconnected()
        Dim file = Path.Combine(FreshFolder(), "fw.txf")
        System.IO.File.WriteAllBytes(file, S19("S"c, &H9000, 512))
        Using line As New ModuleLine(1), form = Connected()
            Assert.Equal("Done.", Answering(AddressOf form.BtnFirmware.PerformClick, file).Last())
            Dim blocks = line.Log.Where(Function(l) l.StartsWith("flash block")).ToArray()
            Assert.Equal({"flash block 9000 sum 0", "flash block 9080 sum 24512", "flash block 9100 sum 8128",
                          "flash block 9180 sum 24512", "flash block 9000 sum 8128"}, blocks)
            Assert.Equal("connect burst", line.Log(line.Log.Count - 2))
            Assert.Equal("Transmitter", form.TxtDevice.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub InitialiseWritesTypeSerialAndModuleAndRegistersTheSerial()
        FreshFolder()
        Dim register = "c:\garrolio_register\register.HE"
        Directory.CreateDirectory("c:\garrolio_register\")
        System.IO.File.WriteAllText(register, "HE;1500;x;1;;E32-433T30D;date;" & vbCrLf)
        Try
            Using line As New ModuleLine(0), form = Connected()
                Assert.True(form.BtnInitialize.Visible)
                Dim dialog As Action(Of Form) = Sub(f As Form)
                                 Dim init = CType(f, InitDevice)
                                 init.BtnGen.PerformClick()
                                 init.CbModuleType.SelectedIndex = 2
                                 init.BtnTransmitter.PerformClick()
                             End Sub
                Dim seen = Answering(AddressOf form.BtnInitialize.PerformClick, dialog)
                Assert.Equal("Done.", seen.Last())
                Assert.Equal("Transmitter", form.TxtDevice.Text)
                Assert.Equal("1501", form.TxtSerial.Text)
                Assert.Equal("868MHz 1000mW/30dBm", form.TxModuleType.Text)
                Assert.StartsWith("HE;1501;0123-4567-89AB-CDEF-0123-4567;1;;E32-868T30D;", System.IO.File.ReadAllLines(register).Last())
                form.Close()
            End Using
        Finally
            Directory.Delete("c:\garrolio_register\")
            System.IO.File.Delete(register)
        End Try
    End Sub

    <Fact>
    Public Sub ScannerDrawsTheScanAndShowsTheChannelUnderTheMouse()
        Using line As New ModuleLine(1), form = Connected()
            form.TabMain.SelectedTab = form.tabScan
            Assert.Equal("scan", line.Log.Last())
            Dim raise = Sub(name As String, e As MouseEventArgs) GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.RssiScanner, {e})
            raise("OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 200, 100, 0))
            Assert.Matches("^100:  422\.500 MHz  -\d+ dBm$", form.ScanFreq.Text)
            raise("OnMouseClick", New MouseEventArgs(MouseButtons.Right, 1, 200, 100, 0))
            form.BtnScanner.PerformClick()
            Assert.Equal(3, line.Log.Where(Function(l) l = "scan").Count())
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SettingsSelectsTheSettingsTab()
        Using line As New ModuleLine(2), form = Connected()
            form.BtnSettings.PerformClick()
            Assert.Same(form.tabRecv, form.TabMain.SelectedTab)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ClosingSavesPortAndBaudAndDisconnects()
        Using line As New ModuleLine(1), form = Connected()
            form.COMBaud.Text = "57600"
            form.Close()
            Assert.Equal(ModuleLine.Port, Global.HermesConfig.My.Settings.COMPort)
            Assert.Equal("57600", Global.HermesConfig.My.Settings.COMBaudRate)
            Assert.Equal("exit", line.Log.Last())
        End Using
    End Sub
End Class

Imports System.IO
Imports System.Threading

''' <summary>
''' The rules, branches and error paths that the jobs rest on.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub ConnectRefusesEmptyAndBadPortsAndReportsASilentDevice()
        Using line As New ModuleLine(-1), form As New MainScreen
            form.Show()
            form.COMPort.Text = ""
            Assert.Equal({"Please Select COM port"}, Answering(AddressOf form.BtnConnect.PerformClick))
            form.COMPort.Text = "/dev/no-such-port"
            Assert.StartsWith("COM Error: ", Answering(AddressOf form.BtnConnect.PerformClick).Single())
            form.COMPort.Text = ModuleLine.Port
            form.BtnConnect.PerformClick()
            Assert.Equal("Not found", form.TxtStatus.Text)
            Assert.False(form.BtnDisconnect.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub AnswerWithBadCrcIsDropped()
        Using line As New ModuleLine(-1), far As New FileStream(ModuleLine.Far, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1), form As New MainScreen
            form.Show()
            form.COMPort.Text = ModuleLine.Port
            ' A boot updater's IDENT answer, as the program itself checks it.
            Dim frame As New List(Of Byte) From {254, 255, 2, 44, 255}
            frame.AddRange(New Byte(42) {})
            form.InitCRC()
            For Each b In frame.Skip(1)
                form.AddCRC(b)
            Next
            frame.AddRange({form.CrcL(), form.CrcH()})
            Dim answer = Sub(crcL As Byte)
                             frame(frame.Count - 2) = crcL
                             Threading.Tasks.Task.Run(Sub()
                                                          Thread.Sleep(300)
                                                          far.Write(frame.ToArray(), 0, frame.Count)
                                                      End Sub)
                             form.BtnConnect.PerformClick()
                         End Sub
            Dim good = frame(frame.Count - 2)
            answer(good Xor 1)
            Assert.Equal("Not found", form.TxtStatus.Text)
            answer(good)
            Assert.Equal("Boot updater", form.TxtDevice.Text)
            Assert.Equal("Upgrade bootloader", form.BtnFirmware.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DisconnectFromASilentDeviceAsksToRepowerIt()
        Using line As New ModuleLine(1), form = Connected()
            line.Silence()
            Assert.Equal({"Disconnect device from PC and re-power it"}, Answering(AddressOf form.BtnDisconnect.PerformClick))
            Assert.Equal("Not connected", form.TxtStatus.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EpromWordsAreBigEndianAndChannelsFollowTheBand()
        SetCfg0_u16(60, &H1234)
        Assert.Equal({&H12, &H34}, {GetCfg0_u8(60), GetCfg0_u8(61)})
        Assert.Equal(&H1234, getCfg0_u16(60))
        For Each band In {MODULETYPE.MODULE433MHz, MODULETYPE.MODULE868MHz, MODULETYPE.MODULE915MHz}
            pcc_moduleType = band Or MODULETYPE.MODULE20D
            SetCfg0_Chan(4, 100)
            Assert.Equal(0, GetCfg0_u8(22 + 12))
            Assert.Equal(100, ChanFreqFromCfg0(4))
        Next
        pcc_moduleType = MODULETYPE.MODULE433MHz
        SetCfg0_Chan(1, 1)
        Assert.Equal({&H88, &H66}, {GetCfg0_u8(26), GetCfg0_u8(27)})
        SetCfg0_u8(27, &H60)
        Assert.Equal(0, ChanFreqFromCfg0(1))
        SetCfg0_u8(27, &HFF)
        Assert.Equal(255, ChanFreqFromCfg0(1))
    End Sub

    Private Shared Function Load(file As Byte()) As List(Of String)
        Dim name = Path.Combine(FreshFolder(), "fw.txf")
        System.IO.File.WriteAllBytes(name, file)
        Dim loaded As Boolean
        Dim seen = Answering(Sub() loaded = LoadFirmware(DEVICE.TRANSMITTER), name)
        seen(0) = loaded.ToString
        Return seen
    End Function

    <Fact>
    Public Sub FirmwareLoaderReadsPlainAndCodedFilesAndRoundsTheEnd()
        Assert.Equal({"True"}, Load(S19("S"c, &H9000, 400)))
        Dim plain = Firmware.bytes.ToArray()
        Assert.Equal(512, Firmware.last)
        Assert.Equal({"True"}, Load(S19("B"c, &H9000, 400)))
        Assert.Equal(plain, Firmware.bytes)
        Assert.Equal(399 And 255, plain(399))
    End Sub

    <Fact>
    Public Sub FirmwareLoaderRefusesCorruptFiles()
        Assert.Equal({"False", "File corrupted (len)"}, Load(S19("S"c, &H9000, 32)))
        Dim badCrc = S19("S"c, &H9000, 512)
        badCrc(60) = If(badCrc(60) = AscW("0"c), AscW("1"c), AscW("0"c))
        Assert.Equal({"False", "File corrupted (crc)"}, Load(badCrc))
        Assert.Equal({"False", "File corrupted (addr)"}, Load(S19("S"c, &H8000, 512)))
        Assert.Equal({"False", "File corrupted (id)"}, Load(S19("S"c, &H9000, 512, "5"c)))
        Assert.Equal({"False", "File corrupted (sta)"}, Load(S19("S"c, &H9080, 512)))
    End Sub

    <Fact>
    Public Sub BootloaderGoesFrom8000AndEndsWithAnEmptyBlockAt9000()
        Dim file = Path.Combine(FreshFolder(), "boot.bot")
        System.IO.File.WriteAllBytes(file, S19("S"c, &H8000, 512))
        Using line As New ModuleLine(255), form = Connected()
            Assert.Equal("Done.", Answering(AddressOf form.BtnFirmware.PerformClick, file).Last())
            Assert.Equal({"flash block 8000 sum 0", "flash block 8080 sum 24512", "flash block 8100 sum 8128", "flash block 8180 sum 24512",
                          "flash block 8000 sum 8128", "flash block 9000 sum 0"},
                         line.Log.Where(Function(l) l.StartsWith("flash block")))
            Assert.Equal("Boot updater", form.TxtDevice.Text)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RegisterGivesTheNextSerialAndAppends()
        FreshFolder()
        Dim register As New DeviceRegister
        Assert.Equal(2, register.OpenDB(""))
        Directory.CreateDirectory("c:\garrolio_register\")
        Assert.Equal(0, register.OpenDB(""))
        Assert.Equal({"can't open register file (rd): HE"}, Answering(Sub() Assert.Equal("0", register.GetNextSerial("HE"))))
        System.IO.File.WriteAllText("c:\garrolio_register\register.HE", "")
        Assert.Equal("1000", register.GetNextSerial("HE"))
        Assert.True(register.RegisterSerial("HE", "1700", "uid", 1, "", "E32-433T30D"))
        Assert.True(register.RegisterSerial("HE", "1200", "uid", 2, "", "E32-433T30D"))
        Assert.Equal("1701", register.GetNextSerial("HE"))
        Assert.Equal(2, System.IO.File.ReadAllLines("c:\garrolio_register\register.HE").Length)
    End Sub

    <Fact>
    Public Sub RestoreRefusesOtherTypeAndOlderSettingsAndAsksForOtherSerial()
        Dim file = Path.Combine(FreshFolder(), "backup.txs")
        Using line As New ModuleLine(1), form = Connected()
            Answering(AddressOf form.BtnSaveBkp.PerformClick, file)
            EditBackup(file, "type", "2")
            Assert.Equal("Can't restore setttings from different device type!", Answering(AddressOf form.BtnRestoreBkp.PerformClick, file).Last())
            EditBackup(file, "type", "1", 0, 0)
            Assert.Equal("Can't restore incompatible settings!", Answering(AddressOf form.BtnRestoreBkp.PerformClick, file).Last())
            EditBackup(file, "serial", "2000", 0, 1)
            Assert.Equal("Restore settings from different device?", Answering(AddressOf form.BtnRestoreBkp.PerformClick, file, DialogResult.No).Last())
            Assert.DoesNotContain(line.Log, Function(l) l.StartsWith("write config0"))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub InitDeviceAsksForModuleTypeAndClampsTheSerial()
        Using init As New InitDevice
            init.SetSerial(50, True)
            Assert.Equal(100, init.GetSerial())
            Dim result As DialogResult
            Dim work As Action(Of Form) = Sub(f)
                                              init.BtnTransmitter.PerformClick()
                                              init.CbModuleType.SelectedIndex = 1
                                              init.BtnReceiver.PerformClick()
                                          End Sub
            Dim seen = Answering(Sub() result = init.ShowDialog(), work)
            Assert.Equal("select module type", seen(1))
            Assert.Equal(DialogResult.No, result)
            Assert.Equal("E32-433T20D", init.GetModuleType())
        End Using
    End Sub

    <Fact>
    Public Sub TransmitterWriteRefusesEqualChannels()
        Using line As New ModuleLine(1), form = Connected()
            form.TabMain.SelectedTab = form.tabTrans
            form.Hop3Ch.Value = form.Hop1Ch.Value
            Assert.Equal({"All channels must be different"}, Answering(AddressOf form.TxBtnWrite.PerformClick))
            Assert.DoesNotContain(line.Log, Function(l) l.StartsWith("write config0"))
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FailsafeValueOutsideItsRangeIsRefused()
        Using line As New ModuleLine(2), form = Connected()
            form.TabMain.SelectedTab = form.tabRecv
            Dim grid = form.RxDtaFsChan
            Dim edit = Sub(value As String)
                           grid.CurrentCell = grid.Rows(0).Cells(1)
                           grid.BeginEdit(True)
                           grid.EditingControl.Text = value
                           grid.CurrentCell = grid.Rows(1).Cells(1)
                       End Sub
            Assert.Equal({"Enter value between 880 and 2158 microseconds"}, Answering(Sub() edit("2159")))
            Assert.Equal(0, grid.CurrentCell.RowIndex)
            Assert.Empty(Answering(Sub() edit("880")))
            Assert.Equal(1, grid.CurrentCell.RowIndex)
            form.Close()
        End Using
    End Sub
End Class

' Ties the main form's controls to the device's configuration. It reads the transmitter block into
' the Tx controls, checks it and writes it back as one PCC_WRITE_CONFIG0 packet. It also stamps a
' device's type, serial and module into EEPROM, backs the block up to and restores it from XML
' .txs/.rxs files, and draws an RSSI scan across 256 channels. Each exchange with the device shown
' here runs InitPack, then AddToPack/AddressToPack, then SendPack, then WaitForResponse, and
' replies are read from pcc_data. pcc_moduleType picks the power lists, band base frequency and
' RSSI reference, deviceType picks file filters and read routines, and LoadFromFile fills the
' fdata, ftype and fserial fields that BtnRestoreBkp_Click then checks.
Imports System.Xml

Partial Public Class MainScreen
    Inherits System.Windows.Forms.Form

#Region "Tx"
    ''' <summary>
    ''' Loads the configuration with ReadConfigEE0 and, on success, copies each stored field into
    ''' its control and returns True; on failure it fills default hop channels from the serial and
    ''' returns False.
    ''' </summary>
    Public Function TxRead() As Boolean
        If ReadConfigEE0() Then
            TxGroupsActive(True)
            ' RCP_SBUS shows as SBUS. Any other value shows as CPPM.
            If GetCfg0_u8(EPROM.RCProtocol) = RCPROTO.RCP_SBUS Then
                TxRbSBUS.Checked = True
            Else
                TxRbCPPM.Checked = True
            End If
            ' This option is set on every successful read; no stored byte is consulted for it.
            TxRbRLXtra.Checked = True

            ' T20D modules get the fixed levels 10, 20 and 40 mW from their ten-entry list, and the
            ' combos are locked. T30D modules load and edit the three power bytes.
            If (pcc_moduleType And MODULETYPE.BOARDMASK) = MODULETYPE.MODULE30D Then
                SetCombo(TxPwrMin, GetCfg0_u8(EPROM.TxPowerMin))
                SetCombo(TxPwrMid, GetCfg0_u8(EPROM.TxPowerMid))
                SetCombo(TxPwrMax, GetCfg0_u8(EPROM.TxPowerMax))
                TxPwrMin.Enabled = True
                TxPwrMid.Enabled = True
                TxPwrMax.Enabled = True
            End If
            ' A module whose board bits match neither 30D nor 20D leaves the three power combos as
            ' they were.
            If (pcc_moduleType And MODULETYPE.BOARDMASK) = MODULETYPE.MODULE20D Then
                TxPwrMin.SelectedIndex = TXPWR.TXP_10mW
                TxPwrMid.SelectedIndex = TXPWR.TXP_20mW
                TxPwrMax.SelectedIndex = TXPWR.TXP_40mW
                TxPwrMin.Enabled = False
                TxPwrMid.Enabled = False
                TxPwrMax.Enabled = False
            End If

            ' The spinner shows a 1-based count, so a stored channel field of 2 displays as 3.
            SetNumeric(TxNumPwrChan, 1 + (GetCfg0_u8(EPROM.TxPowerSel) And TXPWRSEL.TXP_SEL_CH_MASK))
            If (GetCfg0_u8(EPROM.TxPowerSel) And TXPWRSEL.TXP_SEL_M1) <> 0 Then
                TxRbPwrBtn.Checked = True
            Else
                TxRbPwrChan.Checked = True
            End If

            ' Setting each Value fires that spinner's ValueChanged handler when the value differs,
            ' which refreshes the frequency label beside it.
            Hop0Ch.Value = ChanFreqFromCfg0(0)
            Hop1Ch.Value = ChanFreqFromCfg0(1)
            Hop2Ch.Value = ChanFreqFromCfg0(2)
            Hop3Ch.Value = ChanFreqFromCfg0(3)
            Hop4Ch.Value = ChanFreqFromCfg0(4)
            ' The stored telemetry byte is a list position; TxBtnWrite_Click writes SelectedIndex
            ' back to the same byte.
            SetCombo(TxTelemBaud, GetCfg0_u8(EPROM.TelemetrySpeed))
            Return True
        Else
            ' Passing Nothing is enough because BtnRestoreChan_Click uses neither argument.
            BtnRestoreChan_Click(Nothing, Nothing)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Makes all ten pairwise comparisons of the five hop spinners and returns True only when no
    ''' two are equal; otherwise it shows a message and returns False, and the caller moves focus to
    ''' the first hop.
    ''' </summary>
    Private Function CheckFreq() As Boolean
        If Hop0Ch.Value <> Hop1Ch.Value AndAlso Hop0Ch.Value <> Hop2Ch.Value AndAlso Hop0Ch.Value <> Hop3Ch.Value AndAlso Hop0Ch.Value <> Hop4Ch.Value AndAlso
           Hop1Ch.Value <> Hop2Ch.Value AndAlso Hop1Ch.Value <> Hop3Ch.Value AndAlso Hop1Ch.Value <> Hop4Ch.Value AndAlso
           Hop2Ch.Value <> Hop3Ch.Value AndAlso Hop2Ch.Value <> Hop4Ch.Value AndAlso
           Hop3Ch.Value <> Hop4Ch.Value Then
            Return True
        Else
            MessageBox.Show("All channels must be different", "Hermes")
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns sel unchanged for every module type, so the stored power byte equals the combo
    ''' position.
    ''' </summary>
    Public Function PwrIndexFromSel(sel As Integer) As Object
        Dim result As Object
        Select Case pcc_moduleType
            Case MODULETYPE.E32_433T30D, MODULETYPE.E32_433T20D
                result = sel
            Case Else
                result = sel
        End Select
        Return result
    End Function

    ''' <summary>
    ''' Returns idx unchanged for every module type, mirroring PwrIndexFromSel.
    ''' </summary>
    Public Function SelFromPwrIndex(idx As Integer) As Object
        Dim result As Object
        Select Case pcc_moduleType
            Case MODULETYPE.E32_433T30D, MODULETYPE.E32_433T20D
                result = idx
            Case Else
                result = idx
        End Select
        Return result
    End Function

    Public Sub FillPwrList(ByRef cb As ComboBox)
        ' The list is emptied first, so calling again after pcc_moduleType changes rebuilds it; a
        ' module type not named below leaves it empty.
        cb.Items.Clear()
        ' The 433 types and the T20D types list ten levels down to 10 mW; the 868 and 915 T30D
        ' types list seven, down to 80 mW. Stored power indices point into this list.
        Select Case pcc_moduleType
            Case MODULETYPE.E32_433T30D, MODULETYPE.E32_433T20D, MODULETYPE.E32_868T20D, MODULETYPE.E32_915T20D
                cb.Items.Add("1000 mW !")
                cb.Items.Add("700 mW !")
                cb.Items.Add("500 mW")
                cb.Items.Add("300 mW")
                cb.Items.Add("200 mW")
                cb.Items.Add("120 mW")
                cb.Items.Add("80 mW")
                cb.Items.Add("40 mW")
                cb.Items.Add("20 mW")
                cb.Items.Add("10 mW")
            Case MODULETYPE.E32_868T30D, MODULETYPE.E32_915T30D
                cb.Items.Add("1000 mW !")
                cb.Items.Add("700 mW !")
                cb.Items.Add("500 mW")
                cb.Items.Add("300 mW")
                cb.Items.Add("200 mW")
                cb.Items.Add("120 mW")
                cb.Items.Add("80 mW")
        End Select
    End Sub

    ''' <summary>
    ''' Checks the hop channels, then stores every Tx control into the configuration copy, then
    ''' sends bytes 0..254 of that copy and reports whether the device answered.
    ''' </summary>
    Private Sub TxBtnWrite_Click(sender As Object, e As EventArgs) Handles TxBtnWrite.Click
        If (CheckFreq() = False) Then
            Hop0Ch.Focus()
            Return
        End If

        ' IIf evaluates both branches and returns Object; the chosen enum value is converted when
        ' passed on.
        SetCfg0_u8(EPROM.RCProtocol, IIf(TxRbCPPM.Checked, RCPROTO.RCP_CPPM, RCPROTO.RCP_SBUS))
        ' The link mode is set to LoRa on every write.
        SetCfg0_u8(EPROM.LinkMode, LINK.LM_LoRa)

        ' Combo positions pass through PwrIndexFromSel unchanged, matching the ten- or seven-entry
        ' list FillPwrList built.
        SetCfg0_u8(EPROM.TxPowerMin, PwrIndexFromSel(TxPwrMin.SelectedIndex))
        SetCfg0_u8(EPROM.TxPowerMid, PwrIndexFromSel(TxPwrMid.SelectedIndex))
        SetCfg0_u8(EPROM.TxPowerMax, PwrIndexFromSel(TxPwrMax.SelectedIndex))

        ' TxRead decodes the power selection byte as the channel count minus one in the low four
        ' bits, with TXP_SEL_M1 meaning button selection. The enum values added here must keep
        ' that layout.
        SetCfg0_u8(EPROM.TxPowerSel, TxNumPwrChan.Value - 1 + IIf(TxRbPwrBtn.Checked, TXPWRSEL.TXP_SEL_M1, TXPWRSEL.TXP_SEL_CH1))

        ' The copy must be fully updated before the loop below reads it back byte by byte.
        SetCfg0_Chan(0, Hop0Ch.Value)
        SetCfg0_Chan(1, Hop1Ch.Value)
        SetCfg0_Chan(2, Hop2Ch.Value)
        SetCfg0_Chan(3, Hop3Ch.Value)
        SetCfg0_Chan(4, Hop4Ch.Value)
        SetCfg0_u8(EPROM.TelemetrySpeed, TxTelemBaud.SelectedIndex)

        InitPack(COMMAND.PCC_WRITE_CONFIG0)

        ' PCC_WRITE_CONFIG0 carries the whole configuration block, bytes 0..254, in order.
        For i = 0 To 254
            AddToPack(GetCfg0_u8(i))
        Next
        SendPack()
        ' A missing reply leaves the configuration copy already changed, even though the device
        ' may not have stored it.
        If (WaitForResponse(500) = True) Then
            MessageBox.Show("Done.", "Hermes")
        Else
            MessageBox.Show("Command failed! Try again", "Hermes")
        End If
    End Sub

    ''' <summary>
    ''' Builds five distinct default channels from the serial: the low seven bits give ch0 in
    ''' 60..187, and offsets 0, 2, 5, 9 and 14 follow. Serial 1000 gives 1000 And 127 = 104, so ch0
    ''' = 164 and the channels are 164, 166, 169, 173 and 178. Text that Val cannot read counts as 0
    ''' and gives 60.
    ''' </summary>
    Private Sub BtnRestoreChan_Click(sender As Object, e As EventArgs) Handles BtnRestoreChan.Click
        Dim ch0 As Integer = 60 + (Val(TxtSerial.Text) And 127)

        Hop0Ch.Value = ch0
        Hop1Ch.Value = ch0 + 2
        Hop2Ch.Value = ch0 + 5
        Hop3Ch.Value = ch0 + 9
        Hop4Ch.Value = ch0 + 14
    End Sub
#End Region

    Private Sub BtnDisconnect_Click(sender As Object, e As EventArgs) Handles BtnDisconnect.Click
        DisconnectDevice()
    End Sub

    ''' <summary>
    ''' The form is marked disconnected and Connect is enabled before PCC_EXIT is sent, so the UI
    ''' ends up disconnected even when the device stays silent. The return value reports whether the
    ''' device answered.
    ''' </summary>
    Public Function DisconnectDevice() As Boolean
        SetDisconnected()
        BtnConnect.Enabled = True
        BtnConnect.Focus()

        InitPack(COMMAND.PCC_EXIT)     'keymode enable
        SendPack()

        ' Initialize_device uses a False result here to skip its reconnect.
        If (WaitForResponse(500) = False) Then
            MessageBox.Show("Disconnect device from PC and re-power it", "Device do not respond")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Picks a serial, lets the user confirm serial, module and role in InitDevice, and writes
    ''' type, serial and module into EEPROM. On an answer it records the serial through register,
    ''' then disconnects and reconnects so the device restarts with the new identity.
    ''' </summary>
    Private Sub Initialize_device()

        Dim initdevice As New InitDevice

        ' With a register, the serial shown is what TxtSerial holds, or else the next serial with
        ' prefix "HE". Without a register, the serial comes from wwwSerial.
        If register.exists = True Then
            Dim nxtsn As String = register.GetNextSerial("HE")
            initdevice.nextsn = nxtsn
            If TxtSerial.Text <> "" Then
                initdevice.SetSerial(Val(TxtSerial.Text), True)
            Else
                initdevice.SetSerial(Val(nxtsn), True)
            End If
        Else
            Dim reg As Object
            reg = Val(wwwSerial)
            ' Without a register, the serial is accepted only when wwwAuth is set and wwwSerial
            ' reads above 900.
            If wwwAuth = True And reg > 900 Then
                initdevice.SetSerial(reg, False)
            Else
                MessageBox.Show("Invalid serial number", "Hermes")
                Return
            End If
        End If

        Dim result As DialogResult
        ' Cancel aborts; Yes and No continue and select the device role below.
        result = initdevice.ShowDialog()

        If result = Windows.Forms.DialogResult.Cancel Then
            initdevice.Dispose()
            Return
        End If

        ' A zero serial, including text that Val could not read, stops the process before anything
        ' is written.
        pcc_serial = initdevice.GetSerial()
        If pcc_serial = 0 Then
            MessageBox.Show("Invalid serial number", "Hermes")
            initdevice.Dispose()
            Return
        End If

        ' The dialog's text is shown as is; only the six listed E32 names map to a module type,
        ' and any other name aborts before writing.
        Me.TxModuleType.Text = initdevice.GetModuleType
        Select Case initdevice.GetModuleType
            Case "E32-433T30D"
                pcc_moduleType = MODULETYPE.E32_433T30D
            Case "E32-433T20D"
                pcc_moduleType = MODULETYPE.E32_433T20D
            Case "E32-915T30D"
                pcc_moduleType = MODULETYPE.E32_915T30D
            Case "E32-915T20D"
                pcc_moduleType = MODULETYPE.E32_915T20D
            Case "E32-868T30D"
                pcc_moduleType = MODULETYPE.E32_868T30D
            Case "E32-868T20D"
                pcc_moduleType = MODULETYPE.E32_868T20D
            Case Else
                MessageBox.Show("Module unsupported yet!", "Hermes")
                initdevice.Dispose()
                Return
        End Select

        ' Save to eeprom
        InitPack(COMMAND.PCC_WRITE_EPROM_BYTES)
        ' Yes selects the transmitter type (.txs) and No the receiver type (.rxs).
        ' Addresses 0..2 are cleared only when the type changes, so re-initialising with the same
        ' type leaves them as they were.
        If result = Windows.Forms.DialogResult.Yes Then
            If deviceType <> DEVICE.TRANSMITTER Then
                AddressToPack(EPROM.ownerEE0) : AddToPack(0)
                AddressToPack(EPROM.validEE0) : AddToPack(0)
                AddressToPack(EPROM.versionEE0) : AddToPack(0)
                ' deviceType changes in memory here, before the device confirms the write.
                deviceType = DEVICE.TRANSMITTER
            End If
        End If
        If result = Windows.Forms.DialogResult.No Then
            If deviceType <> DEVICE.RECEIVER Then
                AddressToPack(EPROM.ownerEE0) : AddToPack(0)
                AddressToPack(EPROM.validEE0) : AddToPack(0)
                AddressToPack(EPROM.versionEE0) : AddToPack(0)
                deviceType = DEVICE.RECEIVER
            End If
        End If

        ' The type byte is written on every initialisation, whether or not the role changed.
        AddressToPack(EPROM.deviceType) : AddToPack(deviceType)
        ' The serial is stored as three bytes, low byte first, so only the low 24 bits survive.
        ' 70000 = &H011170 gives &H70, &H11, &H01.
        AddressToPack(EPROM.Serial0) : AddToPack(pcc_serial And &HFF)        'sn1
        AddressToPack(EPROM.Serial1) : AddToPack(pcc_serial >> 8 And &HFF)   'sn2
        AddressToPack(EPROM.Serial2) : AddToPack(pcc_serial >> 16 And &HFF)  'sn3
        Me.TxtSerial.Text = pcc_serial.ToString()
        AddressToPack(EPROM.moduleType) : AddToPack(pcc_moduleType)
        SendPack()

        ' The serial is registered only when the device acknowledged the packet.
        If WaitForResponse(500) Then
            register.RegisterSerial("HE", pcc_serial.ToString, TxtUID.Text, deviceType.ToString, "", initdevice.GetModuleType)
        Else
            MessageBox.Show("Error writing to device")
        End If
        initdevice.Dispose()

        ' The reconnect runs whether or not the write above succeeded, provided the device answers
        ' PCC_EXIT.
        If DisconnectDevice() Then
            Cursor = Cursors.WaitCursor
            Threading.Thread.Sleep(1000)
            ConnectDevice()
            SetBtnInitialise()
            MessageBox.Show("Done.", "Hermes")
        End If
    End Sub

    '_____________________________________________________________________________________________________________
    Private Sub BtnInitialize_Click(sender As Object, e As EventArgs) Handles BtnInitialize.Click
        Initialize_device()
    End Sub


    Private Sub RxBtnBind_Click(sender As Object, e As EventArgs) Handles RxBtnBind.Click
        MessageBox.Show("Not implemented yet", "Hermes")
    End Sub

    Private Sub RxBindFromFile_Click(sender As Object, e As EventArgs) Handles RxBindFromFile.Click
        MessageBox.Show("Not implemented yet", "Hermes")

    End Sub

    ''' <summary>
    ''' Lets the user pick a settings file and parses it into ftype, fserial, fboard and fdata. It
    ''' returns False on cancel or malformed XML and True otherwise. The device is not touched.
    ''' </summary>
    Private Function LoadFromFile(transmitter As Boolean) As Boolean

        ' ftype and fdata are cleared first, so entries missing from the file read as 0.
        ftype = 0
        For i = 0 To (512)
            fdata(i) = 0
        Next

        Dim openfile As OpenFileDialog = New OpenFileDialog
        If transmitter = True Then
            openfile.Filter = "Transmitter settings|*.txs"
        Else
            openfile.Filter = "Receiver settings|*.rxs"
        End If

        If openfile.ShowDialog <> DialogResult.OK Then
            Return False
        End If

        Try
            Dim xmlDoc As New XmlDocument
            ' With no resolver, loading fetches no external DTDs or entities.
            xmlDoc.XmlResolver = Nothing
            xmlDoc.Load(openfile.FileName)

            Dim nodeList As XmlNodeList
            Dim elem As XmlElement

            ' Any missing Device element or attribute ends this block silently. ftype then stays
            ' 0, and fserial and fboard keep whatever they held before.
            Try
                nodeList = xmlDoc.GetElementsByTagName("Device")
                ftype = nodeList.Item(0).Attributes.GetNamedItem("type").Value
                fserial = nodeList.Item(0).Attributes.GetNamedItem("serial").Value
                fboard = nodeList.Item(0).Attributes.GetNamedItem("Board").Value
            Catch ex As Exception
            End Try


            nodeList = xmlDoc.GetElementsByTagName("setting")

            ' Each setting is stored only when idx is 0..512 and value 0..255. An entry with a
            ' missing or non-numeric attribute throws on conversion and is skipped alone.
            For Each elem In nodeList
                Try
                    Dim idx As Integer = elem.Attributes.GetNamedItem("idx").Value
                    Dim vl As Integer = elem.Attributes.GetNamedItem("value").Value
                    If ((idx >= 0) And (idx <= 512)) AndAlso ((vl >= 0) And (vl <= 255)) Then
                        fdata(idx) = vl
                    End If
                Catch ex As Exception

                End Try
            Next
        Catch ex As XmlException
            ' Only XmlException is caught at this level; other exceptions from Load reach the
            ' caller.
            MsgBox(ex.Message)
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Builds an XML document with a Device header, asks for a file name, then reads 255 EEPROM
    ''' bytes from the device and writes one setting element per byte. The values saved come from
    ''' the device, not from the local configuration copy.
    ''' </summary>
    Private Function SaveToFile(transmitter As Boolean) As Boolean

        Dim xmlDoc As New XmlDocument
        Dim xmlAttr As XmlAttribute

        Dim xmlDec = xmlDoc.CreateXmlDeclaration("1.0", "UTF-8", Nothing)
        xmlDoc.AppendChild(xmlDec)

        Dim settings As XmlElement = xmlDoc.CreateElement("Hermes")
        xmlDoc.AppendChild(settings)

        Dim desc As XmlElement = xmlDoc.CreateElement("Description")
        settings.AppendChild(desc)
        desc.AppendChild(xmlDoc.CreateTextNode("Generated by Hermes configurator (C)2020 Sam Sample"))

        desc = xmlDoc.CreateElement("Device")
        settings.AppendChild(desc)
        xmlAttr = xmlDoc.CreateAttribute("type")
        ' Assigning the enum to a String attribute stores its number, which LoadFromFile reads
        ' back into ftype for comparison with deviceType.
        xmlAttr.Value = deviceType
        desc.Attributes.Append(xmlAttr)

        xmlAttr = xmlDoc.CreateAttribute("name")
        xmlAttr.Value = TxtDevice.Text
        desc.Attributes.Append(xmlAttr)

        xmlAttr = xmlDoc.CreateAttribute("serial")
        xmlAttr.Value = TxtSerial.Text
        desc.Attributes.Append(xmlAttr)

        xmlAttr = xmlDoc.CreateAttribute("uid")
        xmlAttr.Value = TxtUID.Text
        desc.Attributes.Append(xmlAttr)

        xmlAttr = xmlDoc.CreateAttribute("firmware")
        xmlAttr.Value = TxtVersion.Text
        desc.Attributes.Append(xmlAttr)

        xmlAttr = xmlDoc.CreateAttribute("Board")
        ' ToString stores the enum member's name here, not its number.
        xmlAttr.Value = pcc_moduleType.ToString
        desc.Attributes.Append(xmlAttr)

        Dim eset As XmlElement = xmlDoc.CreateElement("Settings")
        settings.AppendChild(eset)

        Dim savefile As SaveFileDialog = New SaveFileDialog
        If transmitter = True Then
            savefile.Filter = "Transmitter settings|*.txs"
        Else
            savefile.Filter = "Receiver settings|*.rxs"
        End If

        ' Cancelling the dialog returns before anything is read from the device.
        If savefile.ShowDialog <> DialogResult.OK Then
            Return False
        End If


        Cursor = Cursors.WaitCursor
        ' PCC_READ_EPROM_FROM_LEN reads 255 bytes from address 0. The reply must report exactly 255
        ' bytes before pcc_data is trusted.
        InitPack(COMMAND.PCC_READ_EPROM_FROM_LEN)
        AddressToPack(0) : AddToPack(255)
        SendPack()
        ' Or evaluates both sides, so pcc_len is checked even when WaitForResponse fails.
        If WaitForResponse(500) = False Or pcc_len <> 255 Then
            MessageBox.Show("Can't read settings from device (1/2)", "Hermes")
            Return False
        End If

        Dim i As Integer
        ' Each setting element holds idx 0..254 and the matching pcc_data byte, the format
        ' LoadFromFile parses.
        For i = 0 To 254
            Dim xe As XmlElement = xmlDoc.CreateElement("setting")
            eset.AppendChild(xe)
            xmlAttr = xmlDoc.CreateAttribute("idx")
            xmlAttr.Value = i.ToString
            xe.Attributes.Append(xmlAttr)
            xmlAttr = xmlDoc.CreateAttribute("value")
            xmlAttr.Value = pcc_data(i).ToString
            xe.Attributes.Append(xmlAttr)
        Next
        xmlDoc.Save(savefile.FileName)
        MessageBox.Show("Done.", "Hermes")
        Return True
    End Function

    ''' <summary>
    ''' The role picks the .txs or .rxs filter; any other deviceType saves nothing.
    ''' </summary>
    Private Sub BtnSaveBkp_Click(sender As Object, e As EventArgs) Handles BtnSaveBkp.Click
        If deviceType = DEVICE.TRANSMITTER Then
            SaveToFile(True)
        End If
        If deviceType = DEVICE.RECEIVER Then
            SaveToFile(False)
        End If
    End Sub


    ''' <summary>
    ''' Loads a file for the current role, then checks type, version and serial in that order before
    ''' writing bytes 0..254 of fdata to the device. Bytes loaded above 254 are not sent.
    ''' </summary>
    Private Sub BtnRestoreBkp_Click(sender As Object, e As EventArgs) Handles BtnRestoreBkp.Click
        If deviceType = DEVICE.TRANSMITTER Then
            If LoadFromFile(True) = False Then
                Return
            End If
        End If

        If deviceType = DEVICE.RECEIVER Then
            If LoadFromFile(False) = False Then
                Return
            End If
        End If

        ' ftype is 0 when the file lacked a readable Device type, and the compare uses that 0.
        If ftype <> deviceType Then
            MessageBox.Show("Can't restore setttings from different device type!", "Hermes")
            Return
        End If

        ' A file whose EE0 version is lower than the device's is refused. Equal or higher is
        ' accepted.
        If GetCfg0_u8(EPROM.versionEE0) > fdata(EPROM.versionEE0) Then
            MessageBox.Show("Can't restore incompatible settings!", "Hermes")
            Return
        End If

        ' A serial mismatch only asks the user; answering Yes continues the restore.
        If CInt(Val(TxtSerial.Text)) <> fserial Then
            If MessageBox.Show("Restore settings from different device?", "Hermes", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Return
            End If
        End If

        ' Sends the same 255-byte PCC_WRITE_CONFIG0 layout that TxBtnWrite_Click uses.
        InitPack(COMMAND.PCC_WRITE_CONFIG0)
        For i = 0 To (254)
            AddToPack(fdata(i))
        Next
        SendPack()
        ' On success the controls are re-read from the device so they show the restored values.
        If WaitForResponse(400) = True Then
            If deviceType = DEVICE.TRANSMITTER Then
                TxRead()
            End If
            If deviceType = DEVICE.RECEIVER Then
                RxRead()
            End If
            MessageBox.Show("Settings restored", "Hermes")
        Else
            MessageBox.Show("Can't restore settings", "Hermes")
        End If

    End Sub

#Region "scanner"

    ''' <summary>
    ''' Converts a channel to MHz in 0.125 MHz steps from a band base of 410, 850 or 900. For
    ''' example, channel 164 on 433 MHz gives 410 + 20.5 = 430.500. A module matching no band leaves
    ''' freq at 0. N3 uses the current culture's separators.
    ''' </summary>
    Private Function FreqFromCh(ch As Integer) As String
        Dim freq As Double
        If (pcc_moduleType And MODULETYPE.FREQMASK) = MODULETYPE.MODULE433MHz Then
            freq = 410 + ch * 0.125
        End If
        If (pcc_moduleType And MODULETYPE.FREQMASK) = MODULETYPE.MODULE868MHz Then
            freq = 850 + ch * 0.125
        End If
        If (pcc_moduleType And MODULETYPE.FREQMASK) = MODULETYPE.MODULE915MHz Then
            freq = 900 + ch * 0.125
        End If
        Return freq.ToString("N3")
    End Function

    ''' <summary>
    ''' Each hop handler keeps its frequency label in step with its spinner, whether the user or the
    ''' code changed the value.
    ''' </summary>
    Private Sub Hop0Ch_ValueChanged(sender As Object, e As EventArgs) Handles Hop0Ch.ValueChanged
        Hop0Freq.Text = FreqFromCh(Hop0Ch.Value)
    End Sub
    Private Sub Hop1Ch_ValueChanged(sender As Object, e As EventArgs) Handles Hop1Ch.ValueChanged
        Hop1Freq.Text = FreqFromCh(Hop1Ch.Value)
    End Sub

    Private Sub Hop2Ch_ValueChanged(sender As Object, e As EventArgs) Handles Hop2Ch.ValueChanged
        Hop2Freq.Text = FreqFromCh(Hop2Ch.Value)
    End Sub

    Private Sub Hop3Ch_ValueChanged(sender As Object, e As EventArgs) Handles Hop3Ch.ValueChanged
        Hop3Freq.Text = FreqFromCh(Hop3Ch.Value)
    End Sub

    Private Sub Hop4Ch_ValueChanged(sender As Object, e As EventArgs) Handles Hop4Ch.ValueChanged
        Hop4Freq.Text = FreqFromCh(Hop4Ch.Value)
    End Sub

    ''' <summary>
    ''' Zeroes all 256 entries; rssiscan(0) = 0 is what TabMain_SelectedIndexChanged and
    ''' RssiScanner_Paint treat as "no scan yet".
    ''' </summary>
    Public Sub ClearRssi()
        For i = 0 To 255
            rssiscan(i) = 0
        Next
    End Sub


    ''' <summary>
    ''' Requests a scan and copies 255 reply bytes into rssiscan(0..254), leaving entry 255 as it
    ''' was, then invalidates the graph so it repaints. A non-zero selTab also switches to the
    ''' scanner tab, even after a timeout.
    ''' </summary>
    Public Sub Scan(selTab As Integer)
        InitPack(COMMAND.PCC_SCAN)
        SendPack()
        If (WaitForResponse(600) = True) Then
            For i = 0 To 254
                rssiscan(i) = pcc_data(i)
            Next
            RssiScanner.Invalidate()
        Else
            MessageBox.Show("Scan timeout", "Hermes")
        End If
        If selTab <> 0 Then
            ' Changing the tab raises SelectedIndexChanged, which scans again only when
            ' rssiscan(0) is still 0.
            TabMain.SelectedTab = TabScanner
        End If

    End Sub

    Private Sub BtnScanTx_Click(sender As Object, e As EventArgs) Handles BtnScanTx.Click
        Scan(1)
    End Sub
    Private Sub BtnScanRx_Click(sender As Object, e As EventArgs) Handles BtnScanRx.Click
        Scan(1)
    End Sub

    ''' <summary>
    ''' Opening the scanner tab scans automatically only when no scan data is held yet.
    ''' </summary>
    Private Sub TabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabMain.SelectedIndexChanged

        If (rssiscan(0) = 0 And TabMain.SelectedTab Is TabScanner) Then
            Me.Scan(0)
        End If

    End Sub

    ''' <summary>
    ''' Returns the raw reading that corresponds to 0 dBm: 164 for the 433 MHz types and for any
    ''' unlisted type, 157 for the 868 and 915 MHz types.
    ''' </summary>
    Private Function GetRssi0db() As Integer
        Dim rssi0 As Integer
        Select Case pcc_moduleType
            Case MODULETYPE.E32_433T30D
                rssi0 = 164
            Case MODULETYPE.E32_433T20D
                rssi0 = 164
            Case MODULETYPE.E32_915T30D
                rssi0 = 157
            Case MODULETYPE.E32_915T20D
                rssi0 = 157
            Case MODULETYPE.E32_868T30D
                rssi0 = 157
            Case MODULETYPE.E32_868T20D
                rssi0 = 157
            Case Else
                rssi0 = 164
        End Select
        Return rssi0
    End Function


    ''' <summary>
    ''' Draws each channel as a 2-pixel column at x = 2 × channel. From y = 20 the column is light
    ''' or hop-coloured for a height k and dark gray below, so a stronger signal gives a taller gray
    ''' bar. Horizontal grid lines are labelled in dBm.
    ''' </summary>
    Private Sub RssiScanner_Paint(sender As Object, e As PaintEventArgs) Handles RssiScanner.Paint

        Dim g As Graphics = e.Graphics
        ' A cleared or never-filled scan shows a blank white graph.
        If (deviceType = DEVICE.UNKNOWN Or rssiscan(0) = 0) Then
            g.Clear(Color.White)
            Return
        End If

        Dim rssi0 As Integer = GetRssi0db()
        Dim ch As Integer
        Dim xsize As Object = 300
        Dim ysize As Object = 20
        Dim k As Integer

        Dim r As Rectangle
        Dim b As Brush
        For ch = 0 To 255
            ' Two pixels per dB below the reference, clamped to the 300-pixel plot. A raw 114 on a
            ' 433 MHz module gives (164 − 114) × 2 = 100, which sits on the −50 grid line.
            k = (rssi0 - rssiscan(ch)) * 2
            If (k >= xsize) Then k = xsize
            r = New Rectangle(ch + ch, ysize, 2, k)
            b = Brushes.White
            ' Later checks win, but CheckFreq keeps the five hops distinct before a write.
            If (ch = Hop0Ch.Value) Then b = Brushes.SkyBlue
            If (ch = Hop1Ch.Value) Then b = Brushes.LightGreen
            If (ch = Hop2Ch.Value) Then b = Brushes.Orange
            If (ch = Hop3Ch.Value) Then b = Brushes.Magenta
            If (ch = Hop4Ch.Value) Then b = Brushes.Cyan
            g.FillRectangle(b, r)
            ' The gray part fills the rest of the 300 pixels below the light part.
            r = New Rectangle(ch + ch, ysize + k, 2, xsize - k)
            b = Brushes.DimGray
            g.FillRectangle(b, r)
        Next

        Dim font As Font = New Font("Arial", 10)
        ' Lines fall every 20 pixels, which is 10 dB, labelled 0 down to −140, matching the two
        ' pixels per dB used for k.
        For ch = 0 To (xsize - 1) Step 20
            g.DrawLine(Pens.LightGray, 30, ysize + ch, 256 + 256, ysize + ch)
            g.DrawString((-ch / 2).ToString, font, Brushes.Red, 0, ysize + ch - 8)
        Next
        font.Dispose()

    End Sub

    Private Sub Scanner_Click(sender As Object, e As EventArgs) Handles BtnScanner.Click
        Scan(0)
    End Sub

    Private Sub RssiScanner_MouseMove(sender As Object, e As MouseEventArgs) Handles RssiScanner.MouseMove
        ' Integer division keeps each channel's two pixels together, so x = 3 maps to channel 1. The
        ' clamp keeps the index within the 256 entries that ClearRssi covers.
        Dim ch As Integer = e.X \ 2
        If ch < 0 Then ch = 0
        If ch > 255 Then ch = 255
        Dim freq As Object = FreqFromCh(ch)
        Dim rssi0 As Integer = GetRssi0db()
        ' Uses the same reference as the graph; a raw 107 on an 868 MHz module reads −(157 − 107)
        ' = −50 dBm.
        Dim rssi As Integer = -(rssi0 - rssiscan(ch))
        ScanFreq.Text = ch.ToString & ":  " & freq.ToString & " MHz  " & rssi.ToString & " dBm"
    End Sub

    ''' <summary>
    ''' A right click re-scans without changing the selected tab.
    ''' </summary>
    Private Sub RssiScanner_MouseClick(sender As Object, e As MouseEventArgs) Handles RssiScanner.MouseClick
        If (e.Button = System.Windows.Forms.MouseButtons.Right) Then
            Scan(0)
        End If
    End Sub
#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally runs the base disposal even if disposing the component container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

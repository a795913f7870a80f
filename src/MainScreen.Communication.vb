#Region "Imports"

Imports System.ComponentModel
Imports System.Net
Imports System.IO
Imports System.IO.Path
Imports System.IO.File
Imports System.Threading.Thread

#End Region

Partial Public Class MainScreen
    Inherits Form

    ''' <summary>
    ''' Parses one reply frame at a time: separator, device, command, length, payload, CRC low, CRC
    ''' high. pcc_state, pcc_data and the other pcc_ fields are shared with SendPack, which resets
    ''' them before each request, and with WaitForResponse, which polls for COMPLETED. On Mono,
    ''' bw_play_DoWork calls this directly with Nothing arguments. Any exception ends the call
    ''' quietly, and the state reached so far is kept for the next call.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(sender As Object, e As Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

        Try

            ' Each pass consumes at most one byte. The GOT_LEN step reads nothing, so it runs only
            ' while another byte is already waiting.
            While SerialPort1.BytesToRead > 0

                Select Case pcc_state

                    Case RSTATE.IDLE

                        Dim ch As Integer = SerialPort1.ReadByte
                        ' While idle, any byte other than the separator is dropped. The CRC is
                        ' reset only here, so the separator itself is not in the checksum.
                        If ch = PCC_SEPA Then
                            pcc_state = RSTATE.GOT_START
                            InitCRC()
                        End If

                    Case RSTATE.GOT_START

                        pcc_dev = SerialPort1.ReadByte
                        AddCRC(pcc_dev)
                        pcc_state = RSTATE.GOT_DEV

                    Case RSTATE.GOT_DEV

                        pcc_cmd = SerialPort1.ReadByte
                        AddCRC(pcc_cmd)
                        pcc_state = RSTATE.GOT_CMD

                    Case RSTATE.GOT_CMD

                        pcc_len = SerialPort1.ReadByte
                        AddCRC(pcc_len)
                        pcc_state = RSTATE.GOT_LEN

                    Case RSTATE.GOT_LEN

                        pcc_idx = 0
                        ' A zero length skips the payload and goes straight to the CRC bytes.
                        If pcc_len > 0 Then
                            pcc_state = RSTATE.DATA
                        Else
                            pcc_state = RSTATE.GOT_DATA
                        End If

                    Case RSTATE.DATA

                        ' Caps the stored payload at 255 bytes. Past that, the frame is dropped
                        ' and the parser goes back to waiting for a separator.
                        If pcc_idx >= 255 Then
                            pcc_valid = False
                            pcc_state = RSTATE.IDLE
                        Else
                            Dim ch As Integer = SerialPort1.ReadByte
                            pcc_data(pcc_idx) = ch
                            AddCRC(ch)
                            pcc_idx += 1
                            ' Example: a length of 3 stores bytes at indexes 0, 1 and 2, and then
                            ' expects the CRC.
                            If pcc_idx = pcc_len Then
                                pcc_state = RSTATE.GOT_DATA
                            End If
                        End If

                    Case RSTATE.GOT_DATA

                        pcc_crcL = SerialPort1.ReadByte
                        pcc_state = RSTATE.GOT_CRC1

                    Case RSTATE.GOT_CRC1

                        pcc_crcH = SerialPort1.ReadByte

                        ' The low CRC byte arrives first. On a mismatch the frame is discarded,
                        ' and pcc_state stays IDLE until the next separator.
                        If pcc_crcL = CrcL() And pcc_crcH = CrcH() Then
                            pcc_state = RSTATE.COMPLETED
                            pcc_valid = True
                        Else
                            pcc_state = RSTATE.IDLE
                            pcc_valid = False
                        End If

                    Case RSTATE.COMPLETED

                        ' After a complete frame, further bytes are read and thrown away until
                        ' SendPack sets IDLE again. This keeps pcc_data stable while
                        ' WaitForResponse and its callers read it.
                        SerialPort1.ReadByte()

                End Select

            End While

        Catch ex As Exception

        End Try

    End Sub

    Private Sub RecUpdate()
    End Sub

    ''' <summary>
    ''' Runs until cancelled. Every 10 ms it writes the bytes queued by SendPack or ConnectDevice.
    ''' This is the only place shown that clears bblen, so InitPack and ConnectDevice wait on this
    ''' loop.
    ''' </summary>
    Private Sub bw_play_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw_play.DoWork

        Dim worker As BackgroundWorker = CType(sender, BackgroundWorker)

        '---Discard older commands---

        If m_rsDiscard Then
            ' Stale input is discarded once, when the worker starts, and only if m_rsDiscard was
            ' set.
            SerialPort1.DiscardInBuffer()
            m_rsDiscard = False
        End If

        While (True)

            If worker.CancellationPending Then

                e.Cancel = True
                Exit While

            Else

                If SerialPort1.IsOpen Then
                    If bblen > 0 Then
                        SerialPort1.Write(byteBuf, 0, bblen)
                        ' Clearing bblen hands byteBuf back to InitPack and ConnectDevice, which
                        ' spin until it is 0.
                        bblen = 0
                    End If
                    ' Mono's SerialPort raises no DataReceived, so the receiver is polled here.
                    If Type.GetType("Mono.Runtime") IsNot Nothing AndAlso SerialPort1.BytesToRead > 0 Then SerialPort1_DataReceived(Nothing, Nothing)

                End If

                Sleep(10)

            End If

        End While

    End Sub

    Private Sub bw_play_PlayCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw_play.RunWorkerCompleted

        If e.Error Is Nothing Then
            If e.Cancelled Then
            End If
        End If

        ' The port is closed whenever the worker stops, whether it was cancelled, failed or
        ' finished.
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

    End Sub

    Private Sub bw_play_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bw_play.ProgressChanged
    End Sub

    Public Sub AddCRC(ByVal data As UInt16)
        ' Mixes each byte into crc using a multiplier taken from bits 2 to 8 of the running value
        ' plus 53. Example from 0: byte 1 gives 0 Xor (2*53) = 106, and a following byte 0 gives
        ' 106 Xor (1*(26+53)) = 37.
        crc = (crc Xor ((data + 1) * (((crc >> 2) And 127) + 53)))
    End Sub

    Public Sub InitCRC()
        crc = 0
    End Sub

    Public Function CrcL() As Byte
        ' Low 8 bits, sent and checked before CrcH.
        Return crc And 255
    End Function

    Public Function CrcH() As Byte
        Return crc >> 8
    End Function

    Public Sub AddToPack(ByVal val As UInt16)
        ' Only the low 8 bits of val are stored. bbIdx is the next free position and, after
        ' SendPack, the packet length.
        byteBuf(bbIdx) = val And 255
        bbIdx += 1
    End Sub

    Public Sub AddressToPack(ByVal addr As UInt16)
        ' Low byte first. Example: 0x9080 is stored as 0x80 and then 0x90.
        byteBuf(bbIdx) = addr And 255
        bbIdx += 1
        byteBuf(bbIdx) = (addr >> 8) And 255
        bbIdx += 1
    End Sub

    ''' <summary>
    ''' Starts a request. Sets the 4-byte header: separator, current deviceType, command, and a
    ''' length placeholder that SendPack fills in. pccCmdSent is what WaitForResponse matches the
    ''' reply command against.
    ''' </summary>
    Public Sub InitPack(ByVal cmd As Integer)

        ' Spins until bw_play has written the previous packet, so bw_play must be running before
        ' any request is built.
        Do
        Loop While bblen > 0

        pccCmdSent = cmd

        InitCRC()
        bbIdx = 0

        AddToPack(PCC_SEPA)
        AddToPack(deviceType)
        AddToPack(cmd)
        AddToPack(0)

    End Sub

    Public Sub SendPack()

        ' The length byte holds at most 255. After the message, bbIdx is forced to 259, so byte 3
        ' becomes 255 and only that much payload is framed.
        If (bbIdx - 4) > 255 Then
            MessageBox.Show("Pack too long: " & (bbIdx - 4).ToString, "Hermes")
            bbIdx = 259 'just let me see the length in directory
        End If

        byteBuf(3) = bbIdx - 4

        ' The CRC covers bytes 1 onward: device, command, length and payload. These are the same
        ' fields the receiver adds, and the separator is left out on both sides.
        For idx = 1 To bbIdx - 1
            AddCRC(byteBuf(idx))
        Next

        AddToPack(CrcL())
        AddToPack(CrcH())

        ' Clearing these keeps an earlier reply from matching the command check in
        ' WaitForResponse.
        pcc_dev = 0
        pcc_cmd = 0

        pcc_state = RSTATE.IDLE

        ' Set last, because bw_play sends as soon as bblen is above 0. The receive state must
        ' already be IDLE by then.
        bblen = bbIdx

    End Sub

    ''' <summary>
    ''' Waits at least 200 ms and checks every 50 ms (600 ms allows 12 checks). It leaves early once
    ''' a complete frame carries the sent command. It then returns True only if the frame is
    ''' complete, the command matches, and the device matches unless deviceType is still UNKNOWN.
    ''' The calling thread sleeps the whole time, while frames arrive through the DataReceived event
    ''' or the Mono polling in bw_play.
    ''' </summary>
    Public Function WaitForResponse(ByVal ms As Integer) As Boolean

        If ms < 200 Then
            ms = 200
        End If

        pcc_valid = False
        Cursor = Cursors.WaitCursor

        While ms > 0

            Sleep(50)
            ms -= 50

            If (pccCmdSent = pcc_cmd) And (pcc_state = RSTATE.COMPLETED) Then
                Exit While
            End If

        End While

        Cursor = Cursors.Arrow

        If pcc_state <> RSTATE.COMPLETED Then
            Return False
        ElseIf (deviceType <> DEVICE.UNKNOWN) And (pcc_dev <> deviceType) Then
            Return False
        ElseIf pccCmdSent <> pcc_cmd Then
            Return False
        End If

        Return True

    End Function

    Private Sub COMPort_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles COMPort.DropDown

        ' The port list is rebuilt each time the drop-down opens, so adapters plugged in later
        ' appear.
        Dim coms As String() = Ports.SerialPort.GetPortNames
        COMPort.Items.Clear()
        COMPort.Items.AddRange(coms)

    End Sub

    Public Sub ClearInfo(ByVal stat As String)

        TxtStatus.Text = stat
        TxtDevice.Text = ""
        TxtSerial.Text = ""
        TxtUID.Text = ""
        TxtVersion.Text = ""
        TxtBootVer.Text = ""
        TxModuleType.Text = ""

    End Sub

    ''' <summary>
    ''' Puts the form back into its unconnected state: device tabs removed, groups greyed, device
    ''' buttons disabled. Each Remove sits in its own Try, so a failure on one page does not stop
    ''' the rest.
    ''' </summary>
    Public Sub SetDisconnected()

        ' The first scanner entry is zeroed before the control is repainted.
        rssiscan(0) = 0
        RssiScanner.Invalidate()

        Txt915note.Visible = False

        RxGroupsActive(False)
        TxGroupsActive(False)

        Try
            TabMain.TabPages.Remove(tabTrans)
        Catch ex As Exception
        End Try

        Try
            TabMain.TabPages.Remove(tabRecv)
        Catch ex As Exception
        End Try

        Try
            TabMain.TabPages.Remove(tabScan)
        Catch ex As Exception
        End Try

        GroupDevice.BackColor = Color.WhiteSmoke
        GroupCOM.BackColor = Color.WhiteSmoke
        HelpCon.BackColor = Color.WhiteSmoke

        ClearInfo("Not connected")
        BtnDisconnect.Enabled = False
        BtnSaveBkp.Enabled = False
        BtnRestoreBkp.Enabled = False

        BtnFirmware.Enabled = False
        BtnSettings.Enabled = False

        BtnInitialize.Enabled = False
        BtnInitialize.Visible = False

    End Sub

    ''' <summary>
    ''' Reads a downloaded list of "uid|serial|module" lines and stops at the first line whose first
    ''' field equals uid, ignoring case. On a match it sets wwwAuth, wwwSerial and wwwModule.
    ''' Otherwise, or if the download fails, it only updates StatusLabel and returns False.
    ''' </summary>
    Public Function VerifyUID(ByVal uid As String) As Boolean

        Cursor = Cursors.WaitCursor

        Dim sString As String = "http://www.device-registry.example/hermes/uid.txt"
        Dim webStream As Stream
        Dim sRTemp As StreamReader
        Dim sStrLine As String

        Try
            Dim client As New WebClient()
            webStream = client.OpenRead(sString)
            sRTemp = New StreamReader(webStream)
        Catch ex As Exception
            StatusLabel.Text = "Can't connect server"
            Return False
        End Try

        sStrLine = ""

        sStrLine = sRTemp.ReadLine
        Me.Cursor = Cursors.Default

        While sStrLine IsNot Nothing
            Dim words As String() = sStrLine.Split(New Char() {"|"c})

            ' UCase on both sides makes the comparison case-insensitive. The matching line
            ' supplies the serial in field 1 and the module in field 2.
            If UCase(words(0)) = UCase(uid) Then
                wwwAuth = True
                wwwSerial = CInt(words(1))
                wwwModule = words(2)

                StatusLabel.Text = ""

                Return True
            End If

            ' Lines that don't match are echoed to the console.
            Console.WriteLine(sStrLine)
            sStrLine = sRTemp.ReadLine
        End While

        StatusLabel.Text = "Unauthorized device"

        Return False

    End Function

    ''' <summary>
    ''' Reopens the chosen port, makes sure the sender loop is running, and then identifies the
    ''' device. The worker must start first, because ConnectDevice waits on bblen, which only the
    ''' worker clears.
    ''' </summary>
    Private Sub BtnConnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnConnect.Click

        rssiscan(0) = 0

        If COMPort.Text.Length = 0 Then
            MessageBox.Show("Please Select COM port", "Hermes")
            COMPort.Focus()
            Exit Sub
        End If

        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

        ' The baud rate is converted implicitly from the combo text.
        SerialPort1.BaudRate = COMBaud.Text
        SerialPort1.PortName = COMPort.Text
        SerialPort1.Parity = Ports.Parity.None
        SerialPort1.StopBits = Ports.StopBits.One
        SerialPort1.DataBits = 8
        ' On .NET the event fires for every byte received. On Mono it is skipped, because bw_play
        ' polls instead.
        If Type.GetType("Mono.Runtime") Is Nothing Then SerialPort1.ReceivedBytesThreshold = 1

        Try
            SerialPort1.Open()
        Catch ex As Exception
            MsgBox("COM Error: " & ex.Message)
            Exit Sub
        End Try

        ' Only one worker is started. On a reconnect the running one keeps serving the reopened
        ' port.
        If Not bw_play.IsBusy Then
            bw_play.WorkerSupportsCancellation = True
            bw_play.WorkerReportsProgress = True
            bw_play.RunWorkerAsync(0)
        End If

        ConnectDevice()
        SetBtnInitialise()

    End Sub

    ''' <summary>
    ''' Sends the identification request, waits up to 600 ms, and decodes the reply payload. Byte 0
    ''' is the device type, 4-6 the serial, 7-9 the version, 10-21 the UID, 22-23 the boot version
    ''' and 24 the module type. It then sets up the tabs and buttons for the device type found, and
    ''' reads the configuration of a transmitter or receiver.
    ''' </summary>
    Public Sub ConnectDevice()

        Do
        Loop While bblen > 0

        StatusLabel.Text = ""

        SetDisconnected()
        ClearInfo("Connecting...")

        Cursor = Cursors.WaitCursor

        'Send 0x00 to 0x2B in byteBuff, as fake block number 0
        InitPack(COMMAND.PCC_IDENT)
        ' Set after InitPack, which has already copied the old deviceType into byte 1. That byte
        ' is overwritten just below anyway.
        deviceType = DEVICE.UNKNOWN

        ' Replaces the whole header with the raw bytes 0 to 43 and queues them directly through
        ' bblen, without SendPack or a CRC. pccCmdSent still holds PCC_IDENT for the reply match.
        For idx = 0 To 43
            byteBuf(idx) = idx
        Next

        bblen = 44
        ' Reset here because SendPack, which normally does it, is not called.
        pcc_state = RSTATE.IDLE

        '---------

        If WaitForResponse(600) Then

            Cursor = Cursors.WaitCursor

            BtnDisconnect.Enabled = True
            BtnConnect.Enabled = False
            BtnInitialize.Enabled = True

            TxtStatus.Text = "Connected"

            GroupDevice.BackColor = Color.Honeydew
            GroupCOM.BackColor = Color.Honeydew
            HelpCon.BackColor = Color.Honeydew

            ' A payload shorter than 25 bytes has no module byte and is shown as the 433 MHz 30
            ' dBm board.
            If pcc_len < 25 Then
                pcc_moduleType = MODULETYPE.E32_433T30D
            Else
                pcc_moduleType = pcc_data(24)
            End If

            Select Case pcc_moduleType

                Case MODULETYPE.E32_433T30D
                    TxModuleType.Text = "433MHz 1000mW/30dBm"
                Case MODULETYPE.E32_433T20D
                    TxModuleType.Text = "433MHz 50mW/17dBm"
                Case MODULETYPE.E32_868T30D
                    TxModuleType.Text = "868MHz 1000mW/30dBm"
                Case MODULETYPE.E32_868T20D
                    TxModuleType.Text = "868MHz 50mW/17dBm"
                Case MODULETYPE.E32_915T30D
                    TxModuleType.Text = "915MHz 1000mW/30dBm"
                    Txt915note.Visible = True
                Case MODULETYPE.E32_915T20D
                    TxModuleType.Text = "915MHz 50mW/17dBm"
                    Txt915note.Visible = True
                Case Else
                    TxModuleType.Text = "Unknown board"
            End Select

            ' From here on, InitPack writes this type into requests, and WaitForResponse requires
            ' replies from it.
            deviceType = pcc_data(0)
            BtnFirmware.Text = "Upgrade firmware"

            If deviceType = DEVICE.TRANSMITTER Then
                TxtDevice.Text = "Transmitter"
                TabMain.TabPages.Add(tabTrans)
                TabMain.TabPages.Add(tabScan)
                FillPwrList(TxPwrMin)
                FillPwrList(TxPwrMid)
                FillPwrList(TxPwrMax)
                ClearRssi()
            ElseIf deviceType = DEVICE.RECEIVER Then
                TxtDevice.Text = "Receiver"
                TabMain.TabPages.Add(tabRecv)
                TabMain.TabPages.Add(tabScan)
            ElseIf deviceType = DEVICE.BOOTUPDATER Then
                BtnFirmware.Text = "Upgrade bootloader"
                TxtDevice.Text = "Boot updater"
            Else
                TxtDevice.Text = "Unknown (" & deviceType.ToString & ")"
                If register.exists = False Then
                End If

            End If

            Dim bver = pcc_data(22).ToString & "."

            ' The minor part is padded to two digits. Example: bytes 1 and 5 give "1.05".
            If pcc_data(23) < 10 Then
                bver = bver & "0"
            End If

            bver = bver & pcc_data(23).ToString
            TxtBootVer.Text = bver

            ' The 12 UID bytes are shown as six dash-separated groups of four hex digits.
            ' VerifyUID matches this exact text.
            TxtUID.Text = pcc_data(10).ToString("X2")
            TxtUID.Text &= pcc_data(11).ToString("X2") & "-"
            TxtUID.Text &= pcc_data(12).ToString("X2")
            TxtUID.Text &= pcc_data(13).ToString("X2") & "-"
            TxtUID.Text &= pcc_data(14).ToString("X2")
            TxtUID.Text &= pcc_data(15).ToString("X2") & "-"
            TxtUID.Text &= pcc_data(16).ToString("X2")
            TxtUID.Text &= pcc_data(17).ToString("X2") & "-"
            TxtUID.Text &= pcc_data(18).ToString("X2")
            TxtUID.Text &= pcc_data(19).ToString("X2") & "-"
            TxtUID.Text &= pcc_data(20).ToString("X2")
            TxtUID.Text &= pcc_data(21).ToString("X2")

            If deviceType <> DEVICE.UNKNOWN Then

                ' A 24-bit little-endian value. Example: 0x10, 0x27, 0x00 gives 16 + 39*256 =
                ' 10000.
                pcc_serial = pcc_data(4) + pcc_data(5) * 256 + pcc_data(6) * 65536
                TxtSerial.Text = pcc_serial.ToString

                pcc_version = pcc_data(7).ToString & "."

                If pcc_data(8) < 10 Then
                    pcc_version = pcc_version & "0"
                End If

                pcc_version = pcc_version & pcc_data(8).ToString

                ' A third byte of 0 adds nothing, 1 to 32 adds ".n", and larger values add a space
                ' and the character. Example: 2, 3, 4 gives "2.03.4".
                If pcc_data(9) > 0 Then
                    If pcc_data(9) <= 32 Then
                        pcc_version = pcc_version & "." & pcc_data(9).ToString
                    Else
                        pcc_version = pcc_version & " " & Chr(pcc_data(9))
                    End If
                End If

                TxtVersion.Text = pcc_version

                Sleep(550)

                If deviceType = DEVICE.TRANSMITTER Then
                    TxRead()
                End If

                If deviceType = DEVICE.RECEIVER Then
                    RxRead()
                End If

                ' A boot updater can only have its firmware written, so the settings and backup
                ' buttons stay disabled for it.
                If deviceType <> DEVICE.BOOTUPDATER Then
                    BtnSettings.Enabled = True
                    BtnSettings.Focus()
                    BtnSaveBkp.Enabled = True
                    BtnRestoreBkp.Enabled = True
                End If

                BtnFirmware.Enabled = True

            Else

                ' An unknown type is checked against the online UID list, and the result is only
                ' stored in the www fields.
                VerifyUID(TxtUID.Text)

            End If

        Else
            TxtStatus.Text = "Not found"

        End If

        Cursor = Cursors.Default

    End Sub

    Private Sub BtnSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnSettings.Click
        TabMain.SelectedTab = TabMain.TabPages(1)
    End Sub

    Private Sub DtaFsChan_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles RxDtaFsChan.CellValidating

        ' Column 0 is not checked. Non-numeric text gives Val 0 and is rejected.
        If e.ColumnIndex = 0 Then Return

        If (Val(e.FormattedValue) < 880) Or Val(e.FormattedValue) > 2158 Then
            MessageBox.Show("Enter value between 880 and 2158 microseconds", "Hermes")
            e.Cancel = True
        End If

    End Sub

    ''' <summary>
    ''' Writes one 128-byte flash block at offs + user_base. Example: offs 256 with user_base 0x9000
    ''' targets 0x9100. Nothing sends 128 zero bytes. The progress bar moves only while offs is
    ''' within its maximum.
    ''' </summary>
    Public Function SendBlock(ByVal bytes As Byte(), ByVal offs As Integer) As Boolean

        If offs <= Progress.Maximum Then
            Progress.Value = offs
        End If

        InitPack(COMMAND.PCC_WRITE_FLASH_BLOCK)

        AddressToPack(offs + user_base)

        If bytes Is Nothing Then
            For k = 0 To 127
                AddToPack(0)
            Next
        Else
            For k = 0 To 127
                AddToPack(bytes(offs + k))
            Next
        End If

        SendPack()

        If WaitForResponse(500) = False Then
            MessageBox.Show("Programming error " & offs.ToString, "Hermes")
            Progress.Value = 0
            Return False
        End If

        Return True

    End Function

    Private Sub BtnFirmware_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnFirmware.Click
        WriteFirmware()
        Progress.Value = 0
    End Sub

    ''' <summary>
    ''' LoadFirmware fills the image and rounds last up to a multiple of 128. Block 0 is first
    ''' written as zeros, then blocks 128 up to last-1, and only then is the real block 0 written,
    ''' so block 0 holds zeros until the rest is in flash. Example: last 0x1280 sends blocks 0x80
    ''' through 0x1200 in between.
    ''' </summary>
    Public Sub WriteFirmware()

        If Not LoadFirmware(deviceType) Then
            Exit Sub
        End If

        Progress.Maximum = last
        Progress.Minimum = 0
        Progress.Value = 0

        ' Any failed block stops the sequence. SendBlock has already shown the offset that failed.
        If SendBlock(Nothing, 0) = False Then
            Exit Sub
        End If

        For b = 128 To (last - 1) Step 128
            If SendBlock(bytes, b) = False Then
                Exit Sub
            End If
        Next

        If SendBlock(bytes, 0) = False Then
            Exit Sub
        End If

        ' For the boot updater, the block at offset 4096 is also cleared, after the image.
        If deviceType = DEVICE.BOOTUPDATER Then
            If SendBlock(Nothing, 4096) = False Then
                Exit Sub
            End If
        End If

        Progress.Value = 0

        ' After a successful disconnect, it waits a second and identifies the device again, so the
        ' new version shows.
        If DisconnectDevice() Then
            Cursor = Cursors.WaitCursor
            Sleep(1000)
            ConnectDevice()
            SetBtnInitialise()
            MessageBox.Show("Done.", "Hermes")
        End If

    End Sub

    Public Sub RxGroupsActive(ByVal active As Boolean)

        Dim clr As Color = IIf(active = True, Color.Honeydew, Color.WhiteSmoke)
        RxGroupBind.BackColor = clr
        RxGroupRc.BackColor = clr
        RxGroupRssi.BackColor = clr
        RxGroupFail.BackColor = clr
        RxGroupTelem.BackColor = clr
        RxHelpFail.BackColor = clr
        RxHelpTelem.BackColor = clr
        RxHelpRc.BackColor = clr

    End Sub

    Private Sub RxBtnRead_Click(sender As System.Object, e As System.EventArgs) Handles BtnRead.Click
        RxRead()
    End Sub

    ''' <summary>
    ''' Asks for 255 bytes starting at EEPROM address 0: a 2-byte address followed by the count.
    ''' Only a reply of exactly 255 bytes is accepted. A 0 in byte 1 is treated as an unprogrammed
    ''' device. The bytes are copied into the configuration image that the Get/SetCfg0 calls work
    ''' on.
    ''' </summary>
    Public Function ReadConfigEE0() As Boolean

        InitPack(COMMAND.PCC_READ_EPROM_FROM_LEN)
        AddressToPack(0)
        AddToPack(&HFF)
        SendPack()

        If (WaitForResponse(800)) And (pcc_len = &HFF) Then

            If pcc_data(1) = &H0 Then
                MessageBox.Show("No valid data. Upload firmware and run device first", "Hermes")
                Return False
            End If

            For idx = 0 To &HFE
                SetCfg0_u8(idx, pcc_data(idx))
            Next

            Return True

        Else

            MessageBox.Show("Read config timeout", "Hermes")
            Return False

        End If

    End Function

    ''' <summary>
    ''' Fills the receiver controls from the configuration image. Each field is the reverse of what
    ''' RxBtnWrite_Click stores.
    ''' </summary>
    Public Function RxRead() As Boolean

        If ReadConfigEE0() = False Then
            Return False
        End If

        RxGroupsActive(True)

        Dim ival As Integer
        ' The pair code is a 24-bit little-endian value, like the serial in the identification
        ' reply.
        ival = GetCfg0_u8(EPROM.PairCode0) + (GetCfg0_u8(EPROM.PairCode1) * 256) + (GetCfg0_u8(EPROM.PairCode2) * 65536)
        RxBindToSN.Text = ival.ToString

        If GetCfg0_u8(EPROM.RCProtocol) = RCPROTO.RCP_SBUS Then
            RxRbSbus.Checked = True
        Else
            RxRbCppm.Checked = True
        End If

        If GetCfg0_u8(EPROM.RxFailMode) = FAILSAFE.FSM_NORC Then
            RxRbFsNoRC.Checked = True
        Else
            RxRbFsChan.Checked = True
        End If

        Dim code As Integer
        Dim idx As Integer
        Dim lq As Integer

        ' One byte holds three parts, separated with masks: the output mode, the channel index and
        ' the LQ flag.
        code = GetCfg0_u8(EPROM.RxRSSIOutMode) And RSSI.RSSI_MODE_MASK
        idx = GetCfg0_u8(EPROM.RxRSSIOutMode) And RSSI.RSSI_CHAN_MASK
        lq = GetCfg0_u8(EPROM.RxRSSIOutMode) And RSSI.RSSI_LQ_MASK

        ' The channel is stored from 0 and shown from 1.
        RxNumRssiChan.Value = idx + 1

        If code = RSSI.RSSI_NONE Then
            RxRbRssiNone.Checked = True
        End If

        If code = RSSI.RSSI_PWM Then
            RxRbRssiPwm.Checked = True
        End If

        If code = RSSI.RRSI_CHAN Then
            RxRbRssiChan.Checked = True
        End If

        RxCbRssiLQ.Checked = lq

        Dim tout As Double

        ' The byte counts 10 ms steps and is shown in seconds. Example: 150 gives 1.5 s, clamped
        ' to the control's range.
        tout = (GetCfg0_u8(EPROM.RxFailTimeout) * 10.0) / 1000.0

        If tout > RxNumTimeToFs.Maximum Then
            tout = RxNumTimeToFs.Maximum
        End If

        If tout < RxNumTimeToFs.Minimum Then
            tout = RxNumTimeToFs.Minimum
        End If

        RxNumTimeToFs.Value = tout

        For idx = 0 To 15

            Dim dta As DataGridViewCell = RxDtaFsChan.Rows(idx).Cells(1)

            Try
                ' Each channel is a 16-bit value at twice its index. It is capped at 2047 and
                ' shown in microseconds. Example: 1024 / 1.6011 rounds to 640, giving 1520. If a
                ' cell throws, that cell keeps its old value.
                Dim myint As Integer = getCfg0_u16(EPROM.RxCH1Fail + (idx + idx))
                If myint > 2047 Then myint = 2047
                myint = 880 + CUShort(CSng(myint) / 1.6011)
                dta.Value = myint
            Catch ex As Exception
            End Try

        Next

        SetCombo(RxTelemBaud, GetCfg0_u8(EPROM.TelemetrySpeed))

        Hop0Ch.Value = ChanFreqFromCfg0(0)

        Hop1Ch.Value = ChanFreqFromCfg0(1)
        Hop2Ch.Value = ChanFreqFromCfg0(2)
        Hop3Ch.Value = ChanFreqFromCfg0(3)
        Hop4Ch.Value = ChanFreqFromCfg0(4)

        Return True

    End Function

    ''' <summary>
    ''' Starts the pack first, copies the controls into the configuration image, and then appends
    ''' all 255 image bytes as the payload. The whole block is rewritten, including bytes no control
    ''' changes.
    ''' </summary>
    Private Sub RxBtnWrite_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnWrite.Click

        InitPack(COMMAND.PCC_WRITE_CONFIG0)

        SetCfg0_u8(EPROM.RCProtocol, IIf(RxRbCppm.Checked, RCPROTO.RCP_CPPM, RCPROTO.RCP_SBUS))

        Dim code As Integer

        ' The channel index goes in the low bits, and the mode and LQ flags are ORed on top.
        ' RxRead separates them again with masks. The "none" mode adds no flag.
        code = RxNumRssiChan.Value - 1

        If RxRbRssiChan.Checked Then
            code = code Or RSSI.RRSI_CHAN
        End If

        If RxRbRssiPwm.Checked Then
            code = code Or RSSI.RSSI_PWM
        End If

        If RxCbRssiLQ.Checked Then
            code = code Or RSSI.RSSI_LQ
        End If

        SetCfg0_u8(EPROM.RxRSSIOutMode, code)

        Dim tout As Integer

        ' Seconds to 10 ms steps. Example: 1.5 gives 150.
        tout = (RxNumTimeToFs.Value * 100)
        SetCfg0_u8(EPROM.RxFailTimeout, tout)

        SetCfg0_u8(EPROM.RxFailMode, IIf(RxRbFsNoRC.Checked, FAILSAFE.FSM_NORC, FAILSAFE.FSM_STORED))

        For idx = 0 To 15
            Dim dta As DataGridViewCell = RxDtaFsChan.Rows(idx).Cells(1)
            ' Microseconds back to the stored value. Example: 1520 gives 640 * 1.601 = 1024.64
            ' before SetCfg0_u16 stores it.
            SetCfg0_u16(EPROM.RxCH1Fail + (idx + idx), CDbl(dta.Value - 880) * 1.601)
        Next

        ' The combo's selected index is stored as-is. RxRead restores it through SetCombo.
        SetCfg0_u8(EPROM.TelemetrySpeed, RxTelemBaud.SelectedIndex)

        For idx = 0 To 254
            AddToPack(GetCfg0_u8(idx))
        Next

        SendPack()

        If WaitForResponse(500) Then
            MessageBox.Show("Done.", "Hermes")
        Else
            MessageBox.Show("Command failed! Try again", "Hermes")
        End If

    End Sub

    Public Sub TxGroupsActive(ByVal active As Boolean)

        Dim clr As Color = IIf(active = True, Color.Honeydew, Color.WhiteSmoke)
        TxGroupLink.BackColor = clr
        TxGroupRC.BackColor = clr
        TxGroupPower.BackColor = clr
        TxGroupFreq.BackColor = clr
        TxGroupTelem.BackColor = clr
        TxHelpPower.BackColor = clr
        TxHelpFreq.BackColor = clr
        TxHelpLink.BackColor = clr
        TxHelpTelem.BackColor = clr
        TxHelpRCIn.BackColor = clr

    End Sub

    Private Sub TxBtnRead_Click(sender As System.Object, e As System.EventArgs) Handles TxBtnRead.Click
        If TxRead() = False Then
            MessageBox.Show("Command failed! Try again", "Hermes")
        End If
    End Sub

End Class

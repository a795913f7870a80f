' Main window of the configuration tool. On load it opens the device register, detaches the
' transmitter, receiver and scanner tabs while keeping references to them, restores the saved
' serial port and baud settings, and fills a 16-row failsafe channel grid. On close it closes the
' register, saves the port settings, disconnects if the Disconnect button is still enabled, and
' closes the serial port. Clamping helpers let callers write values into numeric and combo
' controls without going out of range.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainScreen
    Inherits System.Windows.Forms.Form

    Private Const ver = "1.00a"

    ''' <summary>
    ''' Each tab removed from TabMain in the Load handler is kept here, so the page stays available
    ''' to be added back.
    ''' </summary>
    Public tabTrans, tabRecv, tabScan As TabPage

    Public register As New DeviceRegister

#Region "Communication - buffers"
    ''' <summary>
    ''' VB array bounds are inclusive, so this holds 301 bytes, counted by bblen.
    ''' </summary>
    Private byteBuf(300) As Byte
    Private bblen As Integer = 0

    Private WithEvents bw_play As New System.ComponentModel.BackgroundWorker
    Public m_rsDiscard As Boolean = True

    Private txt As String 'string buffer to print messages on screen

    Private Const PCC_SEPA As UInt16 = 254
    Private pcc_state As RSTATE = RSTATE.IDLE
    Private pcc_dev, pcc_cmd, pcc_len As Byte
    ''' <summary>
    ''' Declared with upper bound 254, so it holds 255 bytes, indexed by pcc_idx.
    ''' </summary>
    Private pcc_data(254) As Byte
    Private pcc_idx As Byte = 0
    Private pcc_crcL, pcc_crcH As Byte
    Private pcc_valid As Boolean = False

    Private pcc_serial As Integer
    Private pcc_version As String
    Private crc As UInt16

    Private bbIdx As Integer = 0
    Private pccCmdSent As Integer = 0

    Private wwwAuth As Boolean = False
    Private wwwSerial As Integer = 0
    Private wwwModule As String = ""
    Private wwwOwner As String = ""

#End Region

    'Firmware 
    Private sb As Byte = 0
    Private fserial As Integer
    Private ftype As Byte
    Private fdata(512) As Byte
    Private fboard As Byte
    ''' <summary>
    ''' Upper bound 255 gives 256 entries.
    ''' </summary>
    Private rssiscan(255) As Byte

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TxBtnWrite As System.Windows.Forms.Button
    Friend WithEvents TxBtnRead As System.Windows.Forms.Button
    Friend WithEvents TxGroupFreq As System.Windows.Forms.GroupBox
    Friend WithEvents TxHelpFreq As System.Windows.Forms.TextBox
    Friend WithEvents BtnRestoreChan As System.Windows.Forms.Button
    Friend WithEvents Hop0Freq As System.Windows.Forms.TextBox
    Friend WithEvents Hop0Ch As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxHelpLink As System.Windows.Forms.TextBox
    Friend WithEvents HelpCon As System.Windows.Forms.TextBox
    Friend WithEvents BtnDisconnect As System.Windows.Forms.Button
    Friend WithEvents BtnInitialize As System.Windows.Forms.Button
    Friend WithEvents RxBindFromFile As System.Windows.Forms.Button
    Friend WithEvents RxBtnBind As System.Windows.Forms.Button
    Friend WithEvents BtnSaveBkp As System.Windows.Forms.Button
    Friend WithEvents BtnRestoreBkp As System.Windows.Forms.Button
    Friend WithEvents TxHelpRCIn As System.Windows.Forms.TextBox
    Friend WithEvents RxHelpRc As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents RxNumTimeToFs As System.Windows.Forms.NumericUpDown
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Progress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents TxGroupTelem As System.Windows.Forms.GroupBox
    Friend WithEvents TxHelpTelem As System.Windows.Forms.TextBox
    Friend WithEvents TxTelemBaud As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TxtBootVer As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Hop4Freq As System.Windows.Forms.TextBox
    Friend WithEvents Hop4Ch As System.Windows.Forms.NumericUpDown
    Friend WithEvents Hop3Freq As System.Windows.Forms.TextBox
    Friend WithEvents Hop3Ch As System.Windows.Forms.NumericUpDown
    Friend WithEvents Hop2Freq As System.Windows.Forms.TextBox
    Friend WithEvents Hop2Ch As System.Windows.Forms.NumericUpDown
    Friend WithEvents Hop1Freq As System.Windows.Forms.TextBox
    Friend WithEvents Hop1Ch As System.Windows.Forms.NumericUpDown
    Friend WithEvents BtnScanTx As System.Windows.Forms.Button
    Friend WithEvents TxModuleType As System.Windows.Forms.TextBox
    Friend WithEvents LbModuleType As System.Windows.Forms.Label
    Friend WithEvents BtnScanRx As System.Windows.Forms.Button
    Friend WithEvents Txt915note As System.Windows.Forms.TextBox
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents RxCbRssiLQ As System.Windows.Forms.CheckBox
    Friend WithEvents TabScanner As System.Windows.Forms.TabPage
    Friend WithEvents BtnScanner As System.Windows.Forms.Button
    Friend WithEvents RssiScanner As System.Windows.Forms.PictureBox
    Friend WithEvents ScanFreq As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MainScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Appends the version constant to the designer-set caption.
        Me.Text = Me.Text & " " & ver & " (c)Valrolio"
        ' The register must be open before SetBtnInitialise reads register.exists at the end of
        ' this handler.
        register.OpenDB("")


        ' Removing the pages hides them from the tab strip, while the public fields keep the
        ' objects alive.
        tabTrans = TabMain.TabPages("TabTransmitter")
        TabMain.TabPages.Remove(tabTrans)
        tabRecv = TabMain.TabPages("TabReceiver")
        TabMain.TabPages.Remove(tabRecv)
        tabScan = TabMain.TabPages("TabScanner")
        TabMain.TabPages.Remove(tabScan)

        COMPort.Text = My.Settings.COMPort
        COMBaud.Text = My.Settings.COMBaudRate
        ' The telemetry baud box starts from the same saved setting as the main connection baud.
        RxTelemBaud.Text = My.Settings.COMBaudRate

        RxDtaFsChan.Rows.Clear()
        ' Rows are cleared first, so the grid ends up with exactly the 16 rows added here, at
        ' indices 0 to 15.
        RxDtaFsChan.Rows.Add(16)
        Dim i As Integer = 0
        ' The test comes after the body, so i runs 0 to 15, and rows 1 to 16 each get a default of
        ' 1500.
        Do
            With RxDtaFsChan.Rows(i)
                .Cells(0).Value = i + 1
                .Cells(1).Value = 1500
            End With
            i += 1
        Loop While i <= 15

        SetBtnInitialise()

        Txt915note.Visible = False

    End Sub

    ''' <summary>
    ''' The Initialise button and its module-type label and box appear only when the register reports
    ''' an entry or wwwAuth is set.
    ''' </summary>
    Public Sub SetBtnInitialise()

        ' Or evaluates both operands without short-circuiting, so register.exists is read even
        ' when wwwAuth is True.
        If register.exists Or wwwAuth Then
            BtnInitialize.Visible = True
            LbModuleType.Visible = True
            TxModuleType.Visible = True
        Else
            BtnInitialize.Visible = False
            LbModuleType.Visible = False
            TxModuleType.Visible = False
        End If

    End Sub

    Private Sub MainScreen_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' The register is closed and the port settings are stored before any disconnect, so they
        ' are saved even if disconnecting fails.
        register.CloseDB()
        My.Settings.COMPort = COMPort.Text
        My.Settings.COMBaudRate = COMBaud.Text

        ' The Disconnect button being enabled serves as the sign that a device session is active.
        If BtnDisconnect.Enabled Then DisconnectDevice()
        ' This checks the port again, so it is closed if it is still open after any disconnect.
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

    End Sub

    ''' <summary>
    ''' Clamps before assigning, so the control never gets a value outside its range. For example,
    ''' with Minimum 0 and Maximum 100, a val of 150 is stored as 100.
    ''' </summary>
    Public Sub SetNumeric(ByRef num As NumericUpDown, val As Double)
        If val < num.Minimum Then
            val = num.Minimum
        End If
        If val > num.Maximum Then
            val = num.Maximum
        End If
        num.Value = val
    End Sub

    ''' <summary>
    ''' Only the upper end is clamped. With 3 items, an idx of 7 selects index 2. With no items, idx
    ''' becomes -1, which leaves nothing selected.
    ''' </summary>
    Public Sub SetCombo(ByRef cb As ComboBox, idx As Integer)
        If idx >= cb.Items.Count Then
            idx = cb.Items.Count - 1
        End If
        cb.SelectedIndex = idx
    End Sub

End Class

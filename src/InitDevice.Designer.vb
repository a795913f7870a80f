<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InitDevice
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.BtnTransmitter = New System.Windows.Forms.Button()
        Me.BtnReceiver = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumSerial = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CbModuleType = New System.Windows.Forms.ComboBox()
        Me.BtnGen = New System.Windows.Forms.Button()
        CType(Me.NumSerial, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Cancel_Button.Location = New System.Drawing.Point(121, 208)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'BtnTransmitter
        '
        Me.BtnTransmitter.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnTransmitter.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.BtnTransmitter.Location = New System.Drawing.Point(59, 118)
        Me.BtnTransmitter.Name = "BtnTransmitter"
        Me.BtnTransmitter.Size = New System.Drawing.Size(212, 23)
        Me.BtnTransmitter.TabIndex = 2
        Me.BtnTransmitter.Text = "Initialise as TRANSMITTER"
        '
        'BtnReceiver
        '
        Me.BtnReceiver.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnReceiver.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.BtnReceiver.Location = New System.Drawing.Point(59, 162)
        Me.BtnReceiver.Name = "BtnReceiver"
        Me.BtnReceiver.Size = New System.Drawing.Size(212, 23)
        Me.BtnReceiver.TabIndex = 3
        Me.BtnReceiver.Text = "Initialise as RECEIVER"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(48, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Serial number"
        '
        'NumSerial
        '
        Me.NumSerial.Location = New System.Drawing.Point(133, 69)
        Me.NumSerial.Maximum = New Decimal(New Integer() {999999999, 0, 0, 0})
        Me.NumSerial.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumSerial.Name = "NumSerial"
        Me.NumSerial.Size = New System.Drawing.Size(75, 20)
        Me.NumSerial.TabIndex = 6
        Me.NumSerial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.NumSerial.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Board"
        '
        'CbModuleType
        '
        Me.CbModuleType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbModuleType.FormattingEnabled = True
        Me.CbModuleType.Items.AddRange(New Object() {"E32-433T30D,  433MHz,  1W", "E32-433T20D,  433MHz,  100mW", "E32-868T30D,  868MHz,  1W", "E32-868T20D,  868MHz,  100mW ", "E32-915T30D,  915MHz,  1W", "E32-915T20D,  915MHz,  100mW"})
        Me.CbModuleType.Location = New System.Drawing.Point(89, 23)
        Me.CbModuleType.Name = "CbModuleType"
        Me.CbModuleType.Size = New System.Drawing.Size(192, 21)
        Me.CbModuleType.TabIndex = 8
        '
        'BtnGen
        '
        Me.BtnGen.Location = New System.Drawing.Point(217, 67)
        Me.BtnGen.Name = "BtnGen"
        Me.BtnGen.Size = New System.Drawing.Size(64, 23)
        Me.BtnGen.TabIndex = 9
        Me.BtnGen.Text = "gen"
        Me.BtnGen.UseVisualStyleBackColor = True
        '
        'InitDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(320, 251)
        Me.Controls.Add(Me.BtnGen)
        Me.Controls.Add(Me.CbModuleType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NumSerial)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnReceiver)
        Me.Controls.Add(Me.BtnTransmitter)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InitDevice"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set/change  device type or serial number"
        CType(Me.NumSerial, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents BtnTransmitter As System.Windows.Forms.Button
    Friend WithEvents BtnReceiver As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumSerial As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CbModuleType As System.Windows.Forms.ComboBox
    Friend WithEvents BtnGen As System.Windows.Forms.Button

End Class

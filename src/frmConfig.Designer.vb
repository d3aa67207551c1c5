<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfig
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
        Me.lblSound = New System.Windows.Forms.Label()
        Me.cmbSound = New System.Windows.Forms.ComboBox()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.lblCOM = New System.Windows.Forms.Label()
        Me.cmbCOM = New System.Windows.Forms.ComboBox()
        Me.lblCamera = New System.Windows.Forms.Label()
        Me.cmbCamera = New System.Windows.Forms.ComboBox()
        Me.lblCallsign = New System.Windows.Forms.Label()
        Me.txtCallsign = New System.Windows.Forms.TextBox()
        Me.chkLoadLastImage = New System.Windows.Forms.CheckBox()
        Me.cmdFont = New System.Windows.Forms.Button()
        Me.cmdTextColour = New System.Windows.Forms.Button()
        Me.cmdOutlineColour = New System.Windows.Forms.Button()
        Me.lblCaption = New System.Windows.Forms.Label()
        Me.chkNoise = New System.Windows.Forms.CheckBox()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'lblSound
        '
        Me.lblSound.AutoSize = True
        Me.lblSound.Location = New System.Drawing.Point(12, 12)
        Me.lblSound.Name = "lblSound"
        Me.lblSound.TabIndex = 0
        Me.lblSound.Text = "Sound output device"
        '
        'cmbSound
        '
        Me.cmbSound.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSound.Location = New System.Drawing.Point(12, 28)
        Me.cmbSound.Name = "cmbSound"
        Me.cmbSound.Size = New System.Drawing.Size(300, 21)
        Me.cmbSound.TabIndex = 1
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(318, 27)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(80, 23)
        Me.cmdRefresh.TabIndex = 2
        Me.cmdRefresh.Text = "Refresh"
        Me.cmdRefresh.UseVisualStyleBackColor = True
        '
        'lblCOM
        '
        Me.lblCOM.AutoSize = True
        Me.lblCOM.Location = New System.Drawing.Point(12, 60)
        Me.lblCOM.Name = "lblCOM"
        Me.lblCOM.TabIndex = 3
        Me.lblCOM.Text = "PTT COM port"
        '
        'cmbCOM
        '
        Me.cmbCOM.Location = New System.Drawing.Point(12, 76)
        Me.cmbCOM.Name = "cmbCOM"
        Me.cmbCOM.Size = New System.Drawing.Size(120, 21)
        Me.cmbCOM.TabIndex = 4
        '
        'lblCamera
        '
        Me.lblCamera.AutoSize = True
        Me.lblCamera.Location = New System.Drawing.Point(12, 108)
        Me.lblCamera.Name = "lblCamera"
        Me.lblCamera.TabIndex = 5
        Me.lblCamera.Text = "Webcam"
        '
        'cmbCamera
        '
        Me.cmbCamera.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCamera.Location = New System.Drawing.Point(12, 124)
        Me.cmbCamera.Name = "cmbCamera"
        Me.cmbCamera.Size = New System.Drawing.Size(300, 21)
        Me.cmbCamera.TabIndex = 6
        '
        'lblCallsign
        '
        Me.lblCallsign.AutoSize = True
        Me.lblCallsign.Location = New System.Drawing.Point(12, 156)
        Me.lblCallsign.Name = "lblCallsign"
        Me.lblCallsign.TabIndex = 7
        Me.lblCallsign.Text = "My callsign"
        '
        'txtCallsign
        '
        Me.txtCallsign.Location = New System.Drawing.Point(12, 172)
        Me.txtCallsign.Name = "txtCallsign"
        Me.txtCallsign.Size = New System.Drawing.Size(120, 20)
        Me.txtCallsign.TabIndex = 8
        '
        'chkLoadLastImage
        '
        Me.chkLoadLastImage.AutoSize = True
        Me.chkLoadLastImage.Location = New System.Drawing.Point(12, 204)
        Me.chkLoadLastImage.Name = "chkLoadLastImage"
        Me.chkLoadLastImage.TabIndex = 9
        Me.chkLoadLastImage.Text = "Load last image at startup"
        Me.chkLoadLastImage.UseVisualStyleBackColor = True
        '
        'cmdFont
        '
        Me.cmdFont.Location = New System.Drawing.Point(12, 236)
        Me.cmdFont.Name = "cmdFont"
        Me.cmdFont.Size = New System.Drawing.Size(120, 23)
        Me.cmdFont.TabIndex = 10
        Me.cmdFont.Text = "Caption Font..."
        Me.cmdFont.UseVisualStyleBackColor = True
        '
        'cmdTextColour
        '
        Me.cmdTextColour.Location = New System.Drawing.Point(138, 236)
        Me.cmdTextColour.Name = "cmdTextColour"
        Me.cmdTextColour.Size = New System.Drawing.Size(120, 23)
        Me.cmdTextColour.TabIndex = 11
        Me.cmdTextColour.Text = "Text Colour..."
        Me.cmdTextColour.UseVisualStyleBackColor = True
        '
        'cmdOutlineColour
        '
        Me.cmdOutlineColour.Location = New System.Drawing.Point(264, 236)
        Me.cmdOutlineColour.Name = "cmdOutlineColour"
        Me.cmdOutlineColour.Size = New System.Drawing.Size(120, 23)
        Me.cmdOutlineColour.TabIndex = 12
        Me.cmdOutlineColour.Text = "Outline Colour..."
        Me.cmdOutlineColour.UseVisualStyleBackColor = True
        '
        'lblCaption
        '
        Me.lblCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCaption.Location = New System.Drawing.Point(12, 266)
        Me.lblCaption.Name = "lblCaption"
        Me.lblCaption.Size = New System.Drawing.Size(372, 23)
        Me.lblCaption.TabIndex = 13
        Me.lblCaption.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNoise
        '
        Me.chkNoise.AutoSize = True
        Me.chkNoise.Location = New System.Drawing.Point(12, 300)
        Me.chkNoise.Name = "chkNoise"
        Me.chkNoise.TabIndex = 14
        Me.chkNoise.Text = "Add noise to the transmission"
        Me.chkNoise.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(237, 332)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(318, 332)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmConfig
        '
        Me.AcceptButton = Me.cmdOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(410, 367)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.chkNoise)
        Me.Controls.Add(Me.lblCaption)
        Me.Controls.Add(Me.cmdOutlineColour)
        Me.Controls.Add(Me.cmdTextColour)
        Me.Controls.Add(Me.cmdFont)
        Me.Controls.Add(Me.chkLoadLastImage)
        Me.Controls.Add(Me.txtCallsign)
        Me.Controls.Add(Me.lblCallsign)
        Me.Controls.Add(Me.cmbCamera)
        Me.Controls.Add(Me.lblCamera)
        Me.Controls.Add(Me.cmbCOM)
        Me.Controls.Add(Me.lblCOM)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmbSound)
        Me.Controls.Add(Me.lblSound)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfig"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "WebcamTX(SSTV) Configuration"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblSound As System.Windows.Forms.Label
    Friend WithEvents cmbSound As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents lblCOM As System.Windows.Forms.Label
    Friend WithEvents cmbCOM As System.Windows.Forms.ComboBox
    Friend WithEvents lblCamera As System.Windows.Forms.Label
    Friend WithEvents cmbCamera As System.Windows.Forms.ComboBox
    Friend WithEvents lblCallsign As System.Windows.Forms.Label
    Friend WithEvents txtCallsign As System.Windows.Forms.TextBox
    Friend WithEvents chkLoadLastImage As System.Windows.Forms.CheckBox
    Friend WithEvents cmdFont As System.Windows.Forms.Button
    Friend WithEvents cmdTextColour As System.Windows.Forms.Button
    Friend WithEvents cmdOutlineColour As System.Windows.Forms.Button
    Friend WithEvents lblCaption As System.Windows.Forms.Label
    Friend WithEvents chkNoise As System.Windows.Forms.CheckBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
End Class

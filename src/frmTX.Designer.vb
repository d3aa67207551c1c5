<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTX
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTX))
        Me.cmdLoad = New System.Windows.Forms.Button()
        Me.grpScales = New System.Windows.Forms.GroupBox()
        Me.cmdGreyscale = New System.Windows.Forms.Button()
        Me.cmdBars = New System.Windows.Forms.Button()
        Me.cmbHeader = New System.Windows.Forms.ComboBox()
        Me.cmdDef = New System.Windows.Forms.Button()
        Me.grpSSTV = New System.Windows.Forms.GroupBox()
        Me.optPD240 = New System.Windows.Forms.RadioButton()
        Me.optPD180 = New System.Windows.Forms.RadioButton()
        Me.optPD120 = New System.Windows.Forms.RadioButton()
        Me.optScottieDX = New System.Windows.Forms.RadioButton()
        Me.optScottie2 = New System.Windows.Forms.RadioButton()
        Me.optScottie1 = New System.Windows.Forms.RadioButton()
        Me.optMartin2 = New System.Windows.Forms.RadioButton()
        Me.optMartin1 = New System.Windows.Forms.RadioButton()
        Me.opt12col = New System.Windows.Forms.RadioButton()
        Me.opt36col = New System.Windows.Forms.RadioButton()
        Me.opt72col = New System.Windows.Forms.RadioButton()
        Me.opt24col = New System.Windows.Forms.RadioButton()
        Me.opt12BW = New System.Windows.Forms.RadioButton()
        Me.opt8BW = New System.Windows.Forms.RadioButton()
        Me.grpWebcam = New System.Windows.Forms.GroupBox()
        Me.lblCamera = New System.Windows.Forms.Label()
        Me.chkPreview = New System.Windows.Forms.CheckBox()
        Me.cmdGrab = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.vsp1 = New AForge.Controls.VideoSourcePlayer()
        Me.timerCursor = New System.Windows.Forms.Timer(Me.components)
        Me.grpTXoptions = New System.Windows.Forms.GroupBox()
        Me.chk1750Hz = New System.Windows.Forms.CheckBox()
        Me.chkCallsign = New System.Windows.Forms.CheckBox()
        Me.chkFSKID = New System.Windows.Forms.CheckBox()
        Me.chkCWID = New System.Windows.Forms.CheckBox()
        Me.chkLive = New System.Windows.Forms.CheckBox()
        Me.chkStamp = New System.Windows.Forms.CheckBox()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.grpBeacon = New System.Windows.Forms.GroupBox()
        Me.chkBeaconOnAtStartup = New System.Windows.Forms.CheckBox()
        Me.optStatic = New System.Windows.Forms.RadioButton()
        Me.optWebcam = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkBeaconON = New System.Windows.Forms.CheckBox()
        Me.numBeaconInterval = New System.Windows.Forms.NumericUpDown()
        Me.timerCameraOff = New System.Windows.Forms.Timer(Me.components)
        Me.timerCameraInit = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.timerTX = New System.Windows.Forms.Timer(Me.components)
        Me.cmdConfig = New System.Windows.Forms.Button()
        Me.cmd1750 = New System.Windows.Forms.Button()
        Me.cmdTX = New System.Windows.Forms.Button()
        Me.timerBeaconCountdown = New System.Windows.Forms.Timer(Me.components)
        Me.pbTXON = New System.Windows.Forms.PictureBox()
        Me.pbCursor = New System.Windows.Forms.PictureBox()
        Me.pbTX = New System.Windows.Forms.PictureBox()
        Me.timerStartup = New System.Windows.Forms.Timer(Me.components)
        Me.grpScales.SuspendLayout()
        Me.grpSSTV.SuspendLayout()
        Me.grpWebcam.SuspendLayout()
        Me.grpTXoptions.SuspendLayout()
        Me.grpBeacon.SuspendLayout()
        CType(Me.numBeaconInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.pbTXON, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbCursor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbTX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdLoad
        '
        Me.cmdLoad.Location = New System.Drawing.Point(11, 51)
        Me.cmdLoad.Name = "cmdLoad"
        Me.cmdLoad.Size = New System.Drawing.Size(170, 26)
        Me.cmdLoad.TabIndex = 137
        Me.cmdLoad.Text = "Load Image from File ..."
        Me.cmdLoad.UseVisualStyleBackColor = True
        '
        'grpScales
        '
        Me.grpScales.Controls.Add(Me.cmdGreyscale)
        Me.grpScales.Controls.Add(Me.cmdBars)
        Me.grpScales.Controls.Add(Me.cmdLoad)
        Me.grpScales.Location = New System.Drawing.Point(756, 75)
        Me.grpScales.Name = "grpScales"
        Me.grpScales.Size = New System.Drawing.Size(187, 85)
        Me.grpScales.TabIndex = 141
        Me.grpScales.TabStop = False
        Me.grpScales.Text = "Test Patterns and Load Image"
        '
        'cmdGreyscale
        '
        Me.cmdGreyscale.Location = New System.Drawing.Point(11, 19)
        Me.cmdGreyscale.Name = "cmdGreyscale"
        Me.cmdGreyscale.Size = New System.Drawing.Size(80, 26)
        Me.cmdGreyscale.TabIndex = 125
        Me.cmdGreyscale.Text = "Greyscale"
        Me.cmdGreyscale.UseVisualStyleBackColor = True
        '
        'cmdBars
        '
        Me.cmdBars.Location = New System.Drawing.Point(97, 19)
        Me.cmdBars.Name = "cmdBars"
        Me.cmdBars.Size = New System.Drawing.Size(84, 26)
        Me.cmdBars.TabIndex = 127
        Me.cmdBars.Text = "Colour Bars"
        Me.cmdBars.UseVisualStyleBackColor = True
        '
        'cmbHeader
        '
        Me.cmbHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHeader.FormattingEnabled = True
        Me.cmbHeader.Items.AddRange(New Object() {"Greyscale", "Colour Bars"})
        Me.cmbHeader.Location = New System.Drawing.Point(1053, 521)
        Me.cmbHeader.Name = "cmbHeader"
        Me.cmbHeader.Size = New System.Drawing.Size(86, 21)
        Me.cmbHeader.TabIndex = 130
        Me.cmbHeader.Visible = False
        '
        'cmdDef
        '
        Me.cmdDef.Location = New System.Drawing.Point(967, 518)
        Me.cmdDef.Name = "cmdDef"
        Me.cmdDef.Size = New System.Drawing.Size(80, 23)
        Me.cmdDef.TabIndex = 126
        Me.cmdDef.Text = "Definition"
        Me.cmdDef.UseVisualStyleBackColor = True
        Me.cmdDef.Visible = False
        '
        'grpSSTV
        '
        Me.grpSSTV.Controls.Add(Me.optPD240)
        Me.grpSSTV.Controls.Add(Me.optPD180)
        Me.grpSSTV.Controls.Add(Me.optPD120)
        Me.grpSSTV.Controls.Add(Me.optScottieDX)
        Me.grpSSTV.Controls.Add(Me.optScottie2)
        Me.grpSSTV.Controls.Add(Me.optScottie1)
        Me.grpSSTV.Controls.Add(Me.optMartin2)
        Me.grpSSTV.Controls.Add(Me.optMartin1)
        Me.grpSSTV.Controls.Add(Me.opt12col)
        Me.grpSSTV.Controls.Add(Me.opt36col)
        Me.grpSSTV.Controls.Add(Me.opt72col)
        Me.grpSSTV.Controls.Add(Me.opt24col)
        Me.grpSSTV.Controls.Add(Me.opt12BW)
        Me.grpSSTV.Controls.Add(Me.opt8BW)
        Me.grpSSTV.Location = New System.Drawing.Point(648, 1)
        Me.grpSSTV.Name = "grpSSTV"
        Me.grpSSTV.Size = New System.Drawing.Size(101, 435)
        Me.grpSSTV.TabIndex = 138
        Me.grpSSTV.TabStop = False
        Me.grpSSTV.Text = "SSTV MODE"
        '
        'optPD240
        '
        Me.optPD240.Appearance = System.Windows.Forms.Appearance.Button
        Me.optPD240.BackColor = System.Drawing.Color.Silver
        Me.optPD240.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.optPD240.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.optPD240.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optPD240.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPD240.ForeColor = System.Drawing.Color.White
        Me.optPD240.Location = New System.Drawing.Point(12, 382)
        Me.optPD240.Name = "optPD240"
        Me.optPD240.Size = New System.Drawing.Size(78, 22)
        Me.optPD240.TabIndex = 13
        Me.optPD240.Text = "PD 240"
        Me.optPD240.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optPD240.UseVisualStyleBackColor = False
        '
        'optPD180
        '
        Me.optPD180.Appearance = System.Windows.Forms.Appearance.Button
        Me.optPD180.BackColor = System.Drawing.Color.Silver
        Me.optPD180.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.optPD180.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.optPD180.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optPD180.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPD180.ForeColor = System.Drawing.Color.White
        Me.optPD180.Location = New System.Drawing.Point(12, 354)
        Me.optPD180.Name = "optPD180"
        Me.optPD180.Size = New System.Drawing.Size(78, 22)
        Me.optPD180.TabIndex = 12
        Me.optPD180.Text = "PD 180"
        Me.optPD180.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optPD180.UseVisualStyleBackColor = False
        '
        'optPD120
        '
        Me.optPD120.Appearance = System.Windows.Forms.Appearance.Button
        Me.optPD120.BackColor = System.Drawing.Color.Silver
        Me.optPD120.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.optPD120.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.optPD120.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optPD120.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPD120.ForeColor = System.Drawing.Color.White
        Me.optPD120.Location = New System.Drawing.Point(12, 326)
        Me.optPD120.Name = "optPD120"
        Me.optPD120.Size = New System.Drawing.Size(78, 22)
        Me.optPD120.TabIndex = 11
        Me.optPD120.Text = "PD 120"
        Me.optPD120.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optPD120.UseVisualStyleBackColor = False
        '
        'optScottieDX
        '
        Me.optScottieDX.Appearance = System.Windows.Forms.Appearance.Button
        Me.optScottieDX.BackColor = System.Drawing.Color.Silver
        Me.optScottieDX.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.optScottieDX.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.optScottieDX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optScottieDX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optScottieDX.ForeColor = System.Drawing.Color.White
        Me.optScottieDX.Location = New System.Drawing.Point(12, 298)
        Me.optScottieDX.Name = "optScottieDX"
        Me.optScottieDX.Size = New System.Drawing.Size(78, 22)
        Me.optScottieDX.TabIndex = 10
        Me.optScottieDX.Text = "Scottie DX"
        Me.optScottieDX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optScottieDX.UseVisualStyleBackColor = False
        '
        'optScottie2
        '
        Me.optScottie2.Appearance = System.Windows.Forms.Appearance.Button
        Me.optScottie2.BackColor = System.Drawing.Color.Silver
        Me.optScottie2.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.optScottie2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.optScottie2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optScottie2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optScottie2.ForeColor = System.Drawing.Color.White
        Me.optScottie2.Location = New System.Drawing.Point(12, 270)
        Me.optScottie2.Name = "optScottie2"
        Me.optScottie2.Size = New System.Drawing.Size(78, 22)
        Me.optScottie2.TabIndex = 9
        Me.optScottie2.Text = "Scottie 2"
        Me.optScottie2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optScottie2.UseVisualStyleBackColor = False
        '
        'optScottie1
        '
        Me.optScottie1.Appearance = System.Windows.Forms.Appearance.Button
        Me.optScottie1.BackColor = System.Drawing.Color.Silver
        Me.optScottie1.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.optScottie1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.optScottie1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optScottie1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optScottie1.ForeColor = System.Drawing.Color.White
        Me.optScottie1.Location = New System.Drawing.Point(12, 242)
        Me.optScottie1.Name = "optScottie1"
        Me.optScottie1.Size = New System.Drawing.Size(78, 22)
        Me.optScottie1.TabIndex = 8
        Me.optScottie1.Text = "Scottie 1"
        Me.optScottie1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optScottie1.UseVisualStyleBackColor = False
        '
        'optMartin2
        '
        Me.optMartin2.Appearance = System.Windows.Forms.Appearance.Button
        Me.optMartin2.BackColor = System.Drawing.Color.Silver
        Me.optMartin2.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.optMartin2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.optMartin2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optMartin2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMartin2.ForeColor = System.Drawing.Color.White
        Me.optMartin2.Location = New System.Drawing.Point(12, 214)
        Me.optMartin2.Name = "optMartin2"
        Me.optMartin2.Size = New System.Drawing.Size(78, 22)
        Me.optMartin2.TabIndex = 7
        Me.optMartin2.Text = "Martin 2"
        Me.optMartin2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optMartin2.UseVisualStyleBackColor = False
        '
        'optMartin1
        '
        Me.optMartin1.Appearance = System.Windows.Forms.Appearance.Button
        Me.optMartin1.BackColor = System.Drawing.Color.Silver
        Me.optMartin1.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.optMartin1.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.optMartin1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optMartin1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMartin1.ForeColor = System.Drawing.Color.White
        Me.optMartin1.Location = New System.Drawing.Point(12, 186)
        Me.optMartin1.Name = "optMartin1"
        Me.optMartin1.Size = New System.Drawing.Size(78, 22)
        Me.optMartin1.TabIndex = 6
        Me.optMartin1.Text = "Martin 1"
        Me.optMartin1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optMartin1.UseVisualStyleBackColor = False
        '
        'opt12col
        '
        Me.opt12col.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt12col.BackColor = System.Drawing.Color.Silver
        Me.opt12col.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.opt12col.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.opt12col.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt12col.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt12col.ForeColor = System.Drawing.Color.White
        Me.opt12col.Location = New System.Drawing.Point(12, 74)
        Me.opt12col.Name = "opt12col"
        Me.opt12col.Size = New System.Drawing.Size(78, 22)
        Me.opt12col.TabIndex = 5
        Me.opt12col.Text = "12 COL"
        Me.opt12col.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt12col.UseVisualStyleBackColor = False
        '
        'opt36col
        '
        Me.opt36col.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt36col.BackColor = System.Drawing.Color.Silver
        Me.opt36col.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.opt36col.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.opt36col.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt36col.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt36col.ForeColor = System.Drawing.Color.White
        Me.opt36col.Location = New System.Drawing.Point(12, 130)
        Me.opt36col.Name = "opt36col"
        Me.opt36col.Size = New System.Drawing.Size(78, 22)
        Me.opt36col.TabIndex = 4
        Me.opt36col.Text = "36 COL"
        Me.opt36col.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt36col.UseVisualStyleBackColor = False
        '
        'opt72col
        '
        Me.opt72col.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt72col.BackColor = System.Drawing.Color.Silver
        Me.opt72col.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.opt72col.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.opt72col.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt72col.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt72col.ForeColor = System.Drawing.Color.White
        Me.opt72col.Location = New System.Drawing.Point(12, 158)
        Me.opt72col.Name = "opt72col"
        Me.opt72col.Size = New System.Drawing.Size(78, 22)
        Me.opt72col.TabIndex = 3
        Me.opt72col.Text = "72 COL"
        Me.opt72col.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt72col.UseVisualStyleBackColor = False
        '
        'opt24col
        '
        Me.opt24col.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt24col.BackColor = System.Drawing.Color.Silver
        Me.opt24col.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.opt24col.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.opt24col.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt24col.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt24col.ForeColor = System.Drawing.Color.White
        Me.opt24col.Location = New System.Drawing.Point(12, 102)
        Me.opt24col.Name = "opt24col"
        Me.opt24col.Size = New System.Drawing.Size(78, 22)
        Me.opt24col.TabIndex = 2
        Me.opt24col.Text = "24 COL"
        Me.opt24col.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt24col.UseVisualStyleBackColor = False
        '
        'opt12BW
        '
        Me.opt12BW.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt12BW.BackColor = System.Drawing.Color.Silver
        Me.opt12BW.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.opt12BW.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.opt12BW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt12BW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt12BW.ForeColor = System.Drawing.Color.White
        Me.opt12BW.Location = New System.Drawing.Point(12, 46)
        Me.opt12BW.Name = "opt12BW"
        Me.opt12BW.Size = New System.Drawing.Size(78, 22)
        Me.opt12BW.TabIndex = 1
        Me.opt12BW.Text = "12 BW"
        Me.opt12BW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt12BW.UseVisualStyleBackColor = False
        '
        'opt8BW
        '
        Me.opt8BW.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt8BW.BackColor = System.Drawing.Color.Silver
        Me.opt8BW.Checked = True
        Me.opt8BW.FlatAppearance.CheckedBackColor = System.Drawing.Color.DarkGreen
        Me.opt8BW.FlatAppearance.MouseOverBackColor = System.Drawing.Color.LimeGreen
        Me.opt8BW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt8BW.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt8BW.ForeColor = System.Drawing.Color.White
        Me.opt8BW.Location = New System.Drawing.Point(12, 18)
        Me.opt8BW.Name = "opt8BW"
        Me.opt8BW.Size = New System.Drawing.Size(78, 22)
        Me.opt8BW.TabIndex = 0
        Me.opt8BW.TabStop = True
        Me.opt8BW.Text = "8 BW"
        Me.opt8BW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt8BW.UseVisualStyleBackColor = False
        '
        'grpWebcam
        '
        Me.grpWebcam.Controls.Add(Me.lblCamera)
        Me.grpWebcam.Controls.Add(Me.chkPreview)
        Me.grpWebcam.Controls.Add(Me.cmdGrab)
        Me.grpWebcam.Location = New System.Drawing.Point(756, 1)
        Me.grpWebcam.Name = "grpWebcam"
        Me.grpWebcam.Size = New System.Drawing.Size(187, 68)
        Me.grpWebcam.TabIndex = 140
        Me.grpWebcam.TabStop = False
        Me.grpWebcam.Text = "Webcam  / Image Capture"
        '
        'lblCamera
        '
        Me.lblCamera.BackColor = System.Drawing.Color.Transparent
        Me.lblCamera.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCamera.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCamera.Location = New System.Drawing.Point(9, 10)
        Me.lblCamera.Name = "lblCamera"
        Me.lblCamera.Size = New System.Drawing.Size(166, 22)
        Me.lblCamera.TabIndex = 20
        Me.lblCamera.Text = "No camera selected"
        '
        'chkPreview
        '
        Me.chkPreview.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkPreview.FlatAppearance.CheckedBackColor = System.Drawing.Color.Lime
        Me.chkPreview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkPreview.Location = New System.Drawing.Point(12, 35)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(80, 25)
        Me.chkPreview.TabIndex = 18
        Me.chkPreview.Text = "Cam On/Off"
        Me.chkPreview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkPreview.UseVisualStyleBackColor = True
        '
        'cmdGrab
        '
        Me.cmdGrab.Enabled = False
        Me.cmdGrab.Location = New System.Drawing.Point(97, 33)
        Me.cmdGrab.Name = "cmdGrab"
        Me.cmdGrab.Size = New System.Drawing.Size(84, 28)
        Me.cmdGrab.TabIndex = 19
        Me.cmdGrab.Text = "Grab Image"
        Me.cmdGrab.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(855, 478)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 32)
        Me.cmdClose.TabIndex = 136
        Me.cmdClose.Text = "Quit"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'vsp1
        '
        Me.vsp1.Location = New System.Drawing.Point(0, 32)
        Me.vsp1.Name = "vsp1"
        Me.vsp1.Size = New System.Drawing.Size(640, 480)
        Me.vsp1.TabIndex = 145
        Me.vsp1.Text = "VideoSourcePlayer1"
        Me.vsp1.VideoSource = Nothing
        Me.vsp1.Visible = False
        '
        'timerCursor
        '
        Me.timerCursor.Interval = 200
        '
        'grpTXoptions
        '
        Me.grpTXoptions.Controls.Add(Me.chk1750Hz)
        Me.grpTXoptions.Controls.Add(Me.chkCallsign)
        Me.grpTXoptions.Controls.Add(Me.chkFSKID)
        Me.grpTXoptions.Controls.Add(Me.chkCWID)
        Me.grpTXoptions.Controls.Add(Me.chkLive)
        Me.grpTXoptions.Controls.Add(Me.chkStamp)
        Me.grpTXoptions.Location = New System.Drawing.Point(756, 166)
        Me.grpTXoptions.Name = "grpTXoptions"
        Me.grpTXoptions.Size = New System.Drawing.Size(187, 127)
        Me.grpTXoptions.TabIndex = 146
        Me.grpTXoptions.TabStop = False
        Me.grpTXoptions.Text = "TX options"
        '
        'chk1750Hz
        '
        Me.chk1750Hz.AutoSize = True
        Me.chk1750Hz.Location = New System.Drawing.Point(12, 105)
        Me.chk1750Hz.Name = "chk1750Hz"
        Me.chk1750Hz.Size = New System.Drawing.Size(129, 17)
        Me.chk1750Hz.TabIndex = 7
        Me.chk1750Hz.Text = "Send 1750 Hz at start"
        Me.chk1750Hz.UseVisualStyleBackColor = True
        '
        'chkCallsign
        '
        Me.chkCallsign.AutoSize = True
        Me.chkCallsign.Location = New System.Drawing.Point(12, 63)
        Me.chkCallsign.Name = "chkCallsign"
        Me.chkCallsign.Size = New System.Drawing.Size(123, 17)
        Me.chkCallsign.TabIndex = 6
        Me.chkCallsign.Text = "Add Callsign Caption"
        Me.chkCallsign.UseVisualStyleBackColor = True
        '
        'chkFSKID
        '
        Me.chkFSKID.AutoSize = True
        Me.chkFSKID.Location = New System.Drawing.Point(97, 84)
        Me.chkFSKID.Name = "chkFSKID"
        Me.chkFSKID.Size = New System.Drawing.Size(88, 17)
        Me.chkFSKID.TabIndex = 5
        Me.chkFSKID.Text = "Send FSK ID"
        Me.chkFSKID.UseVisualStyleBackColor = True
        '
        'chkCWID
        '
        Me.chkCWID.AutoSize = True
        Me.chkCWID.Location = New System.Drawing.Point(12, 84)
        Me.chkCWID.Name = "chkCWID"
        Me.chkCWID.Size = New System.Drawing.Size(86, 17)
        Me.chkCWID.TabIndex = 4
        Me.chkCWID.Text = "Send CW ID"
        Me.chkCWID.UseVisualStyleBackColor = True
        '
        'chkLive
        '
        Me.chkLive.AutoSize = True
        Me.chkLive.Location = New System.Drawing.Point(12, 42)
        Me.chkLive.Name = "chkLive"
        Me.chkLive.Size = New System.Drawing.Size(145, 17)
        Me.chkLive.TabIndex = 3
        Me.chkLive.Text = "Add Live Webcam stamp"
        Me.chkLive.UseVisualStyleBackColor = True
        '
        'chkStamp
        '
        Me.chkStamp.AutoSize = True
        Me.chkStamp.Location = New System.Drawing.Point(12, 21)
        Me.chkStamp.Name = "chkStamp"
        Me.chkStamp.Size = New System.Drawing.Size(130, 17)
        Me.chkStamp.TabIndex = 2
        Me.chkStamp.Text = "Add Date/Time stamp"
        Me.chkStamp.UseVisualStyleBackColor = True
        '
        'SerialPort1
        '
        '
        'grpBeacon
        '
        Me.grpBeacon.Controls.Add(Me.chkBeaconOnAtStartup)
        Me.grpBeacon.Controls.Add(Me.optStatic)
        Me.grpBeacon.Controls.Add(Me.optWebcam)
        Me.grpBeacon.Controls.Add(Me.Label3)
        Me.grpBeacon.Controls.Add(Me.chkBeaconON)
        Me.grpBeacon.Controls.Add(Me.numBeaconInterval)
        Me.grpBeacon.Location = New System.Drawing.Point(756, 299)
        Me.grpBeacon.Name = "grpBeacon"
        Me.grpBeacon.Size = New System.Drawing.Size(187, 137)
        Me.grpBeacon.TabIndex = 148
        Me.grpBeacon.TabStop = False
        Me.grpBeacon.Text = "Beacon settings"
        '
        'chkBeaconOnAtStartup
        '
        Me.chkBeaconOnAtStartup.AutoSize = True
        Me.chkBeaconOnAtStartup.Location = New System.Drawing.Point(15, 102)
        Me.chkBeaconOnAtStartup.Name = "chkBeaconOnAtStartup"
        Me.chkBeaconOnAtStartup.Size = New System.Drawing.Size(131, 17)
        Me.chkBeaconOnAtStartup.TabIndex = 5
        Me.chkBeaconOnAtStartup.Text = "Beacon ON at Startup"
        Me.chkBeaconOnAtStartup.UseVisualStyleBackColor = True
        '
        'optStatic
        '
        Me.optStatic.AutoSize = True
        Me.optStatic.Location = New System.Drawing.Point(89, 79)
        Me.optStatic.Name = "optStatic"
        Me.optStatic.Size = New System.Drawing.Size(84, 17)
        Me.optStatic.TabIndex = 4
        Me.optStatic.Text = "Static Image"
        Me.optStatic.UseVisualStyleBackColor = True
        '
        'optWebcam
        '
        Me.optWebcam.AutoSize = True
        Me.optWebcam.Checked = True
        Me.optWebcam.Location = New System.Drawing.Point(15, 79)
        Me.optWebcam.Name = "optWebcam"
        Me.optWebcam.Size = New System.Drawing.Size(68, 17)
        Me.optWebcam.TabIndex = 3
        Me.optWebcam.TabStop = True
        Me.optWebcam.Text = "Webcam"
        Me.optWebcam.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(79, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(87, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Interval Seconds"
        '
        'chkBeaconON
        '
        Me.chkBeaconON.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkBeaconON.FlatAppearance.CheckedBackColor = System.Drawing.Color.Lime
        Me.chkBeaconON.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkBeaconON.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBeaconON.Location = New System.Drawing.Point(14, 20)
        Me.chkBeaconON.Name = "chkBeaconON"
        Me.chkBeaconON.Size = New System.Drawing.Size(164, 25)
        Me.chkBeaconON.TabIndex = 1
        Me.chkBeaconON.Text = "Beacon On/Off"
        Me.chkBeaconON.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chkBeaconON.UseVisualStyleBackColor = True
        '
        'numBeaconInterval
        '
        Me.numBeaconInterval.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numBeaconInterval.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.numBeaconInterval.Location = New System.Drawing.Point(14, 51)
        Me.numBeaconInterval.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.numBeaconInterval.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.numBeaconInterval.Name = "numBeaconInterval"
        Me.numBeaconInterval.Size = New System.Drawing.Size(59, 22)
        Me.numBeaconInterval.TabIndex = 0
        Me.numBeaconInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.numBeaconInterval.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'timerCameraOff
        '
        Me.timerCameraOff.Interval = 1000
        '
        'timerCameraInit
        '
        Me.timerCameraInit.Interval = 5000
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblStatus})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 513)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(944, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 150
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblStatus
        '
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(39, 17)
        Me.lblStatus.Text = "Status"
        '
        'timerTX
        '
        '
        'cmdConfig
        '
        Me.cmdConfig.Location = New System.Drawing.Point(655, 478)
        Me.cmdConfig.Name = "cmdConfig"
        Me.cmdConfig.Size = New System.Drawing.Size(94, 32)
        Me.cmdConfig.TabIndex = 151
        Me.cmdConfig.Text = "Configuration..."
        Me.cmdConfig.UseVisualStyleBackColor = True
        '
        'cmd1750
        '
        Me.cmd1750.Location = New System.Drawing.Point(655, 440)
        Me.cmd1750.Name = "cmd1750"
        Me.cmd1750.Size = New System.Drawing.Size(94, 32)
        Me.cmd1750.TabIndex = 152
        Me.cmd1750.Text = "1750 Hz 3 secs"
        Me.cmd1750.UseVisualStyleBackColor = True
        '
        'cmdTX
        '
        Me.cmdTX.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.cmdTX.Font = New System.Drawing.Font("Arial Rounded MT Bold", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTX.ForeColor = System.Drawing.Color.Maroon
        Me.cmdTX.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTX.Location = New System.Drawing.Point(756, 478)
        Me.cmdTX.Name = "cmdTX"
        Me.cmdTX.Size = New System.Drawing.Size(93, 32)
        Me.cmdTX.TabIndex = 139
        Me.cmdTX.Text = " TX ON/OFF"
        Me.cmdTX.UseVisualStyleBackColor = True
        '
        'timerBeaconCountdown
        '
        Me.timerBeaconCountdown.Interval = 1000
        '
        'pbTXON
        '
        Me.pbTXON.Image = My.Resources.Resources.standby3
        Me.pbTXON.Location = New System.Drawing.Point(756, 440)
        Me.pbTXON.Name = "pbTXON"
        Me.pbTXON.Size = New System.Drawing.Size(186, 32)
        Me.pbTXON.TabIndex = 153
        Me.pbTXON.TabStop = False
        '
        'pbCursor
        '
        Me.pbCursor.BackColor = System.Drawing.Color.Gray
        Me.pbCursor.Location = New System.Drawing.Point(0, 12)
        Me.pbCursor.Name = "pbCursor"
        Me.pbCursor.Size = New System.Drawing.Size(640, 4)
        Me.pbCursor.TabIndex = 144
        Me.pbCursor.TabStop = False
        Me.pbCursor.Visible = False
        '
        'pbTX
        '
        Me.pbTX.BackColor = System.Drawing.Color.Silver
        Me.pbTX.Location = New System.Drawing.Point(0, 0)
        Me.pbTX.Name = "pbTX"
        Me.pbTX.Size = New System.Drawing.Size(640, 512)
        Me.pbTX.TabIndex = 0
        Me.pbTX.TabStop = False
        '
        'timerStartup
        '
        Me.timerStartup.Interval = 200
        '
        'frmTX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(944, 535)
        Me.Controls.Add(Me.pbTXON)
        Me.Controls.Add(Me.cmd1750)
        Me.Controls.Add(Me.cmdConfig)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmbHeader)
        Me.Controls.Add(Me.grpBeacon)
        Me.Controls.Add(Me.cmdDef)
        Me.Controls.Add(Me.grpTXoptions)
        Me.Controls.Add(Me.vsp1)
        Me.Controls.Add(Me.pbCursor)
        Me.Controls.Add(Me.cmdTX)
        Me.Controls.Add(Me.grpScales)
        Me.Controls.Add(Me.grpSSTV)
        Me.Controls.Add(Me.grpWebcam)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.pbTX)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTX"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WebcamTX (SSTV) by Alex Sample N0CALL"
        Me.grpScales.ResumeLayout(False)
        Me.grpSSTV.ResumeLayout(False)
        Me.grpWebcam.ResumeLayout(False)
        Me.grpTXoptions.ResumeLayout(False)
        Me.grpTXoptions.PerformLayout()
        Me.grpBeacon.ResumeLayout(False)
        Me.grpBeacon.PerformLayout()
        CType(Me.numBeaconInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.pbTXON, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbCursor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbTX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbTX As System.Windows.Forms.PictureBox
    Friend WithEvents cmdTX As System.Windows.Forms.Button
    Friend WithEvents cmdLoad As System.Windows.Forms.Button
    Friend WithEvents grpScales As System.Windows.Forms.GroupBox
    Friend WithEvents cmdGreyscale As System.Windows.Forms.Button
    Friend WithEvents cmbHeader As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDef As System.Windows.Forms.Button
    Friend WithEvents cmdBars As System.Windows.Forms.Button
    Friend WithEvents grpSSTV As System.Windows.Forms.GroupBox
    Friend WithEvents optScottie2 As System.Windows.Forms.RadioButton
    Friend WithEvents optScottie1 As System.Windows.Forms.RadioButton
    Friend WithEvents optMartin2 As System.Windows.Forms.RadioButton
    Friend WithEvents optMartin1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt12col As System.Windows.Forms.RadioButton
    Friend WithEvents opt36col As System.Windows.Forms.RadioButton
    Friend WithEvents opt72col As System.Windows.Forms.RadioButton
    Friend WithEvents opt24col As System.Windows.Forms.RadioButton
    Friend WithEvents opt12BW As System.Windows.Forms.RadioButton
    Friend WithEvents opt8BW As System.Windows.Forms.RadioButton
    Friend WithEvents grpWebcam As System.Windows.Forms.GroupBox
    Friend WithEvents chkPreview As System.Windows.Forms.CheckBox
    Friend WithEvents cmdGrab As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents pbCursor As System.Windows.Forms.PictureBox
    Friend WithEvents vsp1 As AForge.Controls.VideoSourcePlayer
    Friend WithEvents timerCursor As System.Windows.Forms.Timer
    Friend WithEvents grpTXoptions As System.Windows.Forms.GroupBox
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents chkStamp As System.Windows.Forms.CheckBox
    Friend WithEvents chkLive As System.Windows.Forms.CheckBox
    Friend WithEvents optScottieDX As System.Windows.Forms.RadioButton
    Friend WithEvents chkCWID As System.Windows.Forms.CheckBox
    Friend WithEvents optPD180 As System.Windows.Forms.RadioButton
    Friend WithEvents optPD120 As System.Windows.Forms.RadioButton
    Friend WithEvents chkFSKID As System.Windows.Forms.CheckBox
    Friend WithEvents chkCallsign As System.Windows.Forms.CheckBox
    Friend WithEvents grpBeacon As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkBeaconON As System.Windows.Forms.CheckBox
    Friend WithEvents numBeaconInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents timerCameraOff As System.Windows.Forms.Timer
    Friend WithEvents timerCameraInit As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents timerTX As System.Windows.Forms.Timer
    Friend WithEvents cmdConfig As System.Windows.Forms.Button
    Friend WithEvents optStatic As System.Windows.Forms.RadioButton
    Friend WithEvents optWebcam As System.Windows.Forms.RadioButton
    Friend WithEvents lblCamera As System.Windows.Forms.Label
    Friend WithEvents optPD240 As System.Windows.Forms.RadioButton
    Friend WithEvents cmd1750 As System.Windows.Forms.Button
    Friend WithEvents chk1750Hz As System.Windows.Forms.CheckBox
    Friend WithEvents timerBeaconCountdown As System.Windows.Forms.Timer
    Friend WithEvents pbTXON As System.Windows.Forms.PictureBox
    Friend WithEvents chkBeaconOnAtStartup As System.Windows.Forms.CheckBox
    Friend WithEvents timerStartup As System.Windows.Forms.Timer
End Class

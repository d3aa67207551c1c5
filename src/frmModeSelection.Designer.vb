<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModeSelection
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
        Me.opt8BW = New System.Windows.Forms.RadioButton()
        Me.opt12BW = New System.Windows.Forms.RadioButton()
        Me.opt24col = New System.Windows.Forms.RadioButton()
        Me.opt36col = New System.Windows.Forms.RadioButton()
        Me.opt72col = New System.Windows.Forms.RadioButton()
        Me.optM1 = New System.Windows.Forms.RadioButton()
        Me.optM2 = New System.Windows.Forms.RadioButton()
        Me.optS1 = New System.Windows.Forms.RadioButton()
        Me.optS2 = New System.Windows.Forms.RadioButton()
        Me.optSDX = New System.Windows.Forms.RadioButton()
        Me.optPD120 = New System.Windows.Forms.RadioButton()
        Me.optPD180 = New System.Windows.Forms.RadioButton()
        Me.cmdDone = New System.Windows.Forms.Button()
        Me.grpMode = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMode = New System.Windows.Forms.Label()
        Me.grpMode.SuspendLayout()
        Me.SuspendLayout()
        '
        'opt8BW
        '
        Me.opt8BW.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt8BW.AutoSize = True
        Me.opt8BW.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opt8BW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt8BW.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt8BW.ForeColor = System.Drawing.Color.White
        Me.opt8BW.Location = New System.Drawing.Point(20, 30)
        Me.opt8BW.MinimumSize = New System.Drawing.Size(200, 80)
        Me.opt8BW.Name = "opt8BW"
        Me.opt8BW.Size = New System.Drawing.Size(200, 80)
        Me.opt8BW.TabIndex = 0
        Me.opt8BW.TabStop = True
        Me.opt8BW.Text = "8 SEC B/W"
        Me.opt8BW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt8BW.UseVisualStyleBackColor = False
        '
        'opt12BW
        '
        Me.opt12BW.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt12BW.AutoSize = True
        Me.opt12BW.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opt12BW.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt12BW.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt12BW.ForeColor = System.Drawing.Color.White
        Me.opt12BW.Location = New System.Drawing.Point(226, 30)
        Me.opt12BW.MinimumSize = New System.Drawing.Size(200, 80)
        Me.opt12BW.Name = "opt12BW"
        Me.opt12BW.Size = New System.Drawing.Size(200, 80)
        Me.opt12BW.TabIndex = 1
        Me.opt12BW.TabStop = True
        Me.opt12BW.Text = "12 SEC B/W"
        Me.opt12BW.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt12BW.UseVisualStyleBackColor = False
        '
        'opt24col
        '
        Me.opt24col.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt24col.AutoSize = True
        Me.opt24col.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opt24col.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt24col.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt24col.ForeColor = System.Drawing.Color.White
        Me.opt24col.Location = New System.Drawing.Point(20, 116)
        Me.opt24col.MinimumSize = New System.Drawing.Size(200, 80)
        Me.opt24col.Name = "opt24col"
        Me.opt24col.Size = New System.Drawing.Size(200, 80)
        Me.opt24col.TabIndex = 2
        Me.opt24col.TabStop = True
        Me.opt24col.Text = "24 SEC COLOUR"
        Me.opt24col.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt24col.UseVisualStyleBackColor = False
        '
        'opt36col
        '
        Me.opt36col.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt36col.AutoSize = True
        Me.opt36col.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opt36col.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt36col.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt36col.ForeColor = System.Drawing.Color.White
        Me.opt36col.Location = New System.Drawing.Point(226, 116)
        Me.opt36col.MinimumSize = New System.Drawing.Size(200, 80)
        Me.opt36col.Name = "opt36col"
        Me.opt36col.Size = New System.Drawing.Size(200, 80)
        Me.opt36col.TabIndex = 3
        Me.opt36col.TabStop = True
        Me.opt36col.Text = "36 SEC COLOUR"
        Me.opt36col.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt36col.UseVisualStyleBackColor = False
        '
        'opt72col
        '
        Me.opt72col.Appearance = System.Windows.Forms.Appearance.Button
        Me.opt72col.AutoSize = True
        Me.opt72col.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.opt72col.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.opt72col.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt72col.ForeColor = System.Drawing.Color.White
        Me.opt72col.Location = New System.Drawing.Point(432, 116)
        Me.opt72col.MinimumSize = New System.Drawing.Size(200, 80)
        Me.opt72col.Name = "opt72col"
        Me.opt72col.Size = New System.Drawing.Size(200, 80)
        Me.opt72col.TabIndex = 4
        Me.opt72col.TabStop = True
        Me.opt72col.Text = "72 SEC COLOUR"
        Me.opt72col.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.opt72col.UseVisualStyleBackColor = False
        '
        'optM1
        '
        Me.optM1.Appearance = System.Windows.Forms.Appearance.Button
        Me.optM1.AutoSize = True
        Me.optM1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.optM1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optM1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optM1.ForeColor = System.Drawing.Color.White
        Me.optM1.Location = New System.Drawing.Point(20, 202)
        Me.optM1.MinimumSize = New System.Drawing.Size(200, 80)
        Me.optM1.Name = "optM1"
        Me.optM1.Size = New System.Drawing.Size(200, 80)
        Me.optM1.TabIndex = 5
        Me.optM1.TabStop = True
        Me.optM1.Text = "MARTIN 1"
        Me.optM1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optM1.UseVisualStyleBackColor = False
        '
        'optM2
        '
        Me.optM2.Appearance = System.Windows.Forms.Appearance.Button
        Me.optM2.AutoSize = True
        Me.optM2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.optM2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optM2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optM2.ForeColor = System.Drawing.Color.White
        Me.optM2.Location = New System.Drawing.Point(226, 202)
        Me.optM2.MinimumSize = New System.Drawing.Size(200, 80)
        Me.optM2.Name = "optM2"
        Me.optM2.Size = New System.Drawing.Size(200, 80)
        Me.optM2.TabIndex = 6
        Me.optM2.TabStop = True
        Me.optM2.Text = "MARTIN 2"
        Me.optM2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optM2.UseVisualStyleBackColor = False
        '
        'optS1
        '
        Me.optS1.Appearance = System.Windows.Forms.Appearance.Button
        Me.optS1.AutoSize = True
        Me.optS1.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.optS1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optS1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optS1.ForeColor = System.Drawing.Color.White
        Me.optS1.Location = New System.Drawing.Point(20, 288)
        Me.optS1.MinimumSize = New System.Drawing.Size(200, 80)
        Me.optS1.Name = "optS1"
        Me.optS1.Size = New System.Drawing.Size(200, 80)
        Me.optS1.TabIndex = 7
        Me.optS1.TabStop = True
        Me.optS1.Text = "SCOTTIE 1"
        Me.optS1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optS1.UseVisualStyleBackColor = False
        '
        'optS2
        '
        Me.optS2.Appearance = System.Windows.Forms.Appearance.Button
        Me.optS2.AutoSize = True
        Me.optS2.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.optS2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optS2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optS2.ForeColor = System.Drawing.Color.White
        Me.optS2.Location = New System.Drawing.Point(226, 288)
        Me.optS2.MinimumSize = New System.Drawing.Size(200, 80)
        Me.optS2.Name = "optS2"
        Me.optS2.Size = New System.Drawing.Size(200, 80)
        Me.optS2.TabIndex = 8
        Me.optS2.TabStop = True
        Me.optS2.Text = "SCOTTIE 2"
        Me.optS2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optS2.UseVisualStyleBackColor = False
        '
        'optSDX
        '
        Me.optSDX.Appearance = System.Windows.Forms.Appearance.Button
        Me.optSDX.AutoSize = True
        Me.optSDX.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.optSDX.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optSDX.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSDX.ForeColor = System.Drawing.Color.White
        Me.optSDX.Location = New System.Drawing.Point(432, 288)
        Me.optSDX.MinimumSize = New System.Drawing.Size(200, 80)
        Me.optSDX.Name = "optSDX"
        Me.optSDX.Size = New System.Drawing.Size(200, 80)
        Me.optSDX.TabIndex = 9
        Me.optSDX.TabStop = True
        Me.optSDX.Text = "SCOTTIE DX"
        Me.optSDX.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optSDX.UseVisualStyleBackColor = False
        '
        'optPD120
        '
        Me.optPD120.Appearance = System.Windows.Forms.Appearance.Button
        Me.optPD120.AutoSize = True
        Me.optPD120.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.optPD120.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optPD120.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPD120.ForeColor = System.Drawing.Color.White
        Me.optPD120.Location = New System.Drawing.Point(20, 374)
        Me.optPD120.MinimumSize = New System.Drawing.Size(200, 80)
        Me.optPD120.Name = "optPD120"
        Me.optPD120.Size = New System.Drawing.Size(200, 80)
        Me.optPD120.TabIndex = 10
        Me.optPD120.TabStop = True
        Me.optPD120.Text = "PD 120"
        Me.optPD120.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optPD120.UseVisualStyleBackColor = False
        '
        'optPD180
        '
        Me.optPD180.Appearance = System.Windows.Forms.Appearance.Button
        Me.optPD180.AutoSize = True
        Me.optPD180.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.optPD180.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optPD180.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPD180.ForeColor = System.Drawing.Color.White
        Me.optPD180.Location = New System.Drawing.Point(226, 374)
        Me.optPD180.MinimumSize = New System.Drawing.Size(200, 80)
        Me.optPD180.Name = "optPD180"
        Me.optPD180.Size = New System.Drawing.Size(200, 80)
        Me.optPD180.TabIndex = 11
        Me.optPD180.TabStop = True
        Me.optPD180.Text = "PD 180"
        Me.optPD180.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optPD180.UseVisualStyleBackColor = False
        '
        'cmdDone
        '
        Me.cmdDone.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDone.Location = New System.Drawing.Point(680, 386)
        Me.cmdDone.Name = "cmdDone"
        Me.cmdDone.Size = New System.Drawing.Size(200, 80)
        Me.cmdDone.TabIndex = 12
        Me.cmdDone.Text = "DONE"
        Me.cmdDone.UseVisualStyleBackColor = True
        '
        'grpMode
        '
        Me.grpMode.Controls.Add(Me.opt8BW)
        Me.grpMode.Controls.Add(Me.opt12BW)
        Me.grpMode.Controls.Add(Me.opt24col)
        Me.grpMode.Controls.Add(Me.optPD180)
        Me.grpMode.Controls.Add(Me.opt36col)
        Me.grpMode.Controls.Add(Me.optPD120)
        Me.grpMode.Controls.Add(Me.opt72col)
        Me.grpMode.Controls.Add(Me.optSDX)
        Me.grpMode.Controls.Add(Me.optM1)
        Me.grpMode.Controls.Add(Me.optS2)
        Me.grpMode.Controls.Add(Me.optM2)
        Me.grpMode.Controls.Add(Me.optS1)
        Me.grpMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpMode.Location = New System.Drawing.Point(12, 12)
        Me.grpMode.Name = "grpMode"
        Me.grpMode.Size = New System.Drawing.Size(647, 482)
        Me.grpMode.TabIndex = 14
        Me.grpMode.TabStop = False
        Me.grpMode.Text = "SSTV Mode Selection"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(675, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(134, 20)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Mode Selected:"
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMode.ForeColor = System.Drawing.Color.Navy
        Me.lblMode.Location = New System.Drawing.Point(675, 56)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(193, 25)
        Me.lblMode.TabIndex = 16
        Me.lblMode.Text = "24 SEC COLOUR"
        '
        'frmModeSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(950, 510)
        Me.Controls.Add(Me.lblMode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdDone)
        Me.Controls.Add(Me.grpMode)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmModeSelection"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmModeSelection"
        Me.grpMode.ResumeLayout(False)
        Me.grpMode.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents opt8BW As System.Windows.Forms.RadioButton
    Friend WithEvents opt12BW As System.Windows.Forms.RadioButton
    Friend WithEvents opt24col As System.Windows.Forms.RadioButton
    Friend WithEvents opt36col As System.Windows.Forms.RadioButton
    Friend WithEvents opt72col As System.Windows.Forms.RadioButton
    Friend WithEvents optM1 As System.Windows.Forms.RadioButton
    Friend WithEvents optM2 As System.Windows.Forms.RadioButton
    Friend WithEvents optS1 As System.Windows.Forms.RadioButton
    Friend WithEvents optS2 As System.Windows.Forms.RadioButton
    Friend WithEvents optSDX As System.Windows.Forms.RadioButton
    Friend WithEvents optPD120 As System.Windows.Forms.RadioButton
    Friend WithEvents optPD180 As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDone As System.Windows.Forms.Button
    Friend WithEvents grpMode As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblMode As System.Windows.Forms.Label
End Class

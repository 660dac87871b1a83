Namespace SidTool
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViceOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViceOptions))
        Me.pal = New System.Windows.Forms.RadioButton
        Me.ntsc = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbsidstereo = New System.Windows.Forms.CheckBox
        Me.cbsidfilters = New System.Windows.Forms.CheckBox
        Me.sidmodel = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.soundsync = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnViceOptnsOK = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.vicesampling = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        CType(Me.sidmodel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.soundsync, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.vicesampling, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pal
        '
        Me.pal.AutoSize = True
        Me.pal.Checked = True
        Me.pal.Location = New System.Drawing.Point(20, 20)
        Me.pal.Name = "pal"
        Me.pal.Size = New System.Drawing.Size(45, 17)
        Me.pal.TabIndex = 2
        Me.pal.TabStop = True
        Me.pal.Text = "PAL"
        Me.pal.UseVisualStyleBackColor = True
        '
        'ntsc
        '
        Me.ntsc.AutoSize = True
        Me.ntsc.Location = New System.Drawing.Point(20, 43)
        Me.ntsc.Name = "ntsc"
        Me.ntsc.Size = New System.Drawing.Size(54, 17)
        Me.ntsc.TabIndex = 3
        Me.ntsc.Text = "NTSC"
        Me.ntsc.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "SID Model "
        '
        'cbsidstereo
        '
        Me.cbsidstereo.AutoSize = True
        Me.cbsidstereo.Location = New System.Drawing.Point(6, 19)
        Me.cbsidstereo.Name = "cbsidstereo"
        Me.cbsidstereo.Size = New System.Drawing.Size(93, 17)
        Me.cbsidstereo.TabIndex = 6
        Me.cbsidstereo.Text = "Enable Stereo"
        Me.cbsidstereo.UseVisualStyleBackColor = True
        '
        'cbsidfilters
        '
        Me.cbsidfilters.AutoSize = True
        Me.cbsidfilters.Location = New System.Drawing.Point(6, 42)
        Me.cbsidfilters.Name = "cbsidfilters"
        Me.cbsidfilters.Size = New System.Drawing.Size(89, 17)
        Me.cbsidfilters.TabIndex = 7
        Me.cbsidfilters.Text = "Enable Filters"
        Me.cbsidfilters.UseVisualStyleBackColor = True
        '
        'sidmodel
        '
        Me.sidmodel.Location = New System.Drawing.Point(15, 36)
        Me.sidmodel.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.sidmodel.Name = "sidmodel"
        Me.sidmodel.Size = New System.Drawing.Size(32, 20)
        Me.sidmodel.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(63, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(184, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "(0=6581, 1=8580, 2=8580+DigiBoost)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pal)
        Me.GroupBox1.Controls.Add(Me.ntsc)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 155)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(128, 71)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Default Clock"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbsidstereo)
        Me.GroupBox2.Controls.Add(Me.cbsidfilters)
        Me.GroupBox2.Location = New System.Drawing.Point(159, 156)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(106, 70)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Misc"
        '
        'soundsync
        '
        Me.soundsync.Location = New System.Drawing.Point(15, 80)
        Me.soundsync.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.soundsync.Name = "soundsync"
        Me.soundsync.Size = New System.Drawing.Size(32, 20)
        Me.soundsync.TabIndex = 12
        Me.soundsync.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(63, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(161, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "(0=flexible, 1=adjusting, 2=exact)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "SoundSnyc "
        '
        'btnViceOptnsOK
        '
        Me.btnViceOptnsOK.Location = New System.Drawing.Point(119, 271)
        Me.btnViceOptnsOK.Name = "btnViceOptnsOK"
        Me.btnViceOptnsOK.Size = New System.Drawing.Size(49, 26)
        Me.btnViceOptnsOK.TabIndex = 15
        Me.btnViceOptnsOK.Text = "OK"
        Me.btnViceOptnsOK.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(116, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "reSID sampling method"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(63, 127)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "(0=fast, 1=interpolate, 2=fast, 3=fast resampling)"
        '
        'vicesampling
        '
        Me.vicesampling.Location = New System.Drawing.Point(15, 125)
        Me.vicesampling.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.vicesampling.Name = "vicesampling"
        Me.vicesampling.Size = New System.Drawing.Size(32, 20)
        Me.vicesampling.TabIndex = 16
        Me.vicesampling.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 244)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(270, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Warning: High resampling settings may eat up your CPU"
        '
        'frmViceOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(291, 309)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.vicesampling)
        Me.Controls.Add(Me.btnViceOptnsOK)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.soundsync)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.sidmodel)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmViceOptions"
        Me.Text = "Vice SID Options"
        CType(Me.sidmodel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.soundsync, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.vicesampling, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pal As System.Windows.Forms.RadioButton
    Friend WithEvents ntsc As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbsidstereo As System.Windows.Forms.CheckBox
    Friend WithEvents cbsidfilters As System.Windows.Forms.CheckBox
    Friend WithEvents sidmodel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents soundsync As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnViceOptnsOK As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents vicesampling As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
End Namespace

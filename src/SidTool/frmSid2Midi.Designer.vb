Namespace SidTool
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSid2Midi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSid2Midi))
        Me.NoiseLevel = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ptwCustomValue = New System.Windows.Forms.TextBox
        Me.ptwCustom = New System.Windows.Forms.RadioButton
        Me.ptwNone = New System.Windows.Forms.RadioButton
        Me.ptwAll = New System.Windows.Forms.RadioButton
        Me.Tempo = New System.Windows.Forms.TextBox
        Me.Timebase = New System.Windows.Forms.TextBox
        Me.Pitchbend = New System.Windows.Forms.TextBox
        Me.Scalespeed = New System.Windows.Forms.TextBox
        Me.Treshold = New System.Windows.Forms.TextBox
        Me.CheckEnvelope = New System.Windows.Forms.CheckBox
        Me.AutodetectTempo = New System.Windows.Forms.CheckBox
        Me.ExtraEvents = New System.Windows.Forms.CheckBox
        Me.MuteVoice1 = New System.Windows.Forms.CheckBox
        Me.MuteVoice2 = New System.Windows.Forms.CheckBox
        Me.MuteVoice3 = New System.Windows.Forms.CheckBox
        Me.MuteDigis = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.notes = New System.Windows.Forms.Label
        Me.ptnNone = New System.Windows.Forms.RadioButton
        Me.ptnCustomValue = New System.Windows.Forms.TextBox
        Me.ptnAll = New System.Windows.Forms.RadioButton
        Me.ptnCustom = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.MakeMidi = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        CType(Me.NoiseLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'NoiseLevel
        '
        Me.NoiseLevel.Location = New System.Drawing.Point(19, 57)
        Me.NoiseLevel.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.NoiseLevel.Name = "NoiseLevel"
        Me.NoiseLevel.Size = New System.Drawing.Size(39, 20)
        Me.NoiseLevel.TabIndex = 0
        Me.NoiseLevel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Noise Level"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(52, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "events"
        '
        'ptwCustomValue
        '
        Me.ptwCustomValue.Enabled = False
        Me.ptwCustomValue.Location = New System.Drawing.Point(19, 87)
        Me.ptwCustomValue.Name = "ptwCustomValue"
        Me.ptwCustomValue.Size = New System.Drawing.Size(27, 20)
        Me.ptwCustomValue.TabIndex = 12
        Me.ptwCustomValue.Text = "4"
        '
        'ptwCustom
        '
        Me.ptwCustom.AutoSize = True
        Me.ptwCustom.Location = New System.Drawing.Point(11, 64)
        Me.ptwCustom.Name = "ptwCustom"
        Me.ptwCustom.Size = New System.Drawing.Size(63, 17)
        Me.ptwCustom.TabIndex = 11
        Me.ptwCustom.Text = "Custom:"
        Me.ptwCustom.UseVisualStyleBackColor = True
        '
        'ptwNone
        '
        Me.ptwNone.AutoSize = True
        Me.ptwNone.Location = New System.Drawing.Point(11, 19)
        Me.ptwNone.Name = "ptwNone"
        Me.ptwNone.Size = New System.Drawing.Size(51, 17)
        Me.ptwNone.TabIndex = 10
        Me.ptwNone.Text = "None"
        Me.ptwNone.UseVisualStyleBackColor = True
        '
        'ptwAll
        '
        Me.ptwAll.AutoSize = True
        Me.ptwAll.Checked = True
        Me.ptwAll.Location = New System.Drawing.Point(11, 42)
        Me.ptwAll.Name = "ptwAll"
        Me.ptwAll.Size = New System.Drawing.Size(36, 17)
        Me.ptwAll.TabIndex = 9
        Me.ptwAll.TabStop = True
        Me.ptwAll.Text = "All"
        Me.ptwAll.UseVisualStyleBackColor = True
        '
        'Tempo
        '
        Me.Tempo.Enabled = False
        Me.Tempo.Location = New System.Drawing.Point(247, 35)
        Me.Tempo.Name = "Tempo"
        Me.Tempo.Size = New System.Drawing.Size(44, 20)
        Me.Tempo.TabIndex = 14
        Me.Tempo.Text = "125.0"
        '
        'Timebase
        '
        Me.Timebase.Location = New System.Drawing.Point(247, 61)
        Me.Timebase.Name = "Timebase"
        Me.Timebase.Size = New System.Drawing.Size(44, 20)
        Me.Timebase.TabIndex = 15
        Me.Timebase.Text = "384"
        '
        'Pitchbend
        '
        Me.Pitchbend.Location = New System.Drawing.Point(247, 87)
        Me.Pitchbend.Name = "Pitchbend"
        Me.Pitchbend.Size = New System.Drawing.Size(44, 20)
        Me.Pitchbend.TabIndex = 16
        Me.Pitchbend.Text = "96"
        '
        'Scalespeed
        '
        Me.Scalespeed.Location = New System.Drawing.Point(247, 113)
        Me.Scalespeed.Name = "Scalespeed"
        Me.Scalespeed.Size = New System.Drawing.Size(44, 20)
        Me.Scalespeed.TabIndex = 17
        Me.Scalespeed.Text = "1.0"
        '
        'Treshold
        '
        Me.Treshold.Location = New System.Drawing.Point(247, 139)
        Me.Treshold.Name = "Treshold"
        Me.Treshold.Size = New System.Drawing.Size(44, 20)
        Me.Treshold.TabIndex = 18
        Me.Treshold.Text = "1"
        '
        'CheckEnvelope
        '
        Me.CheckEnvelope.AutoSize = True
        Me.CheckEnvelope.Enabled = False
        Me.CheckEnvelope.Location = New System.Drawing.Point(191, 193)
        Me.CheckEnvelope.Name = "CheckEnvelope"
        Me.CheckEnvelope.Size = New System.Drawing.Size(105, 17)
        Me.CheckEnvelope.TabIndex = 19
        Me.CheckEnvelope.Text = "Check Envelope"
        Me.CheckEnvelope.UseVisualStyleBackColor = True
        '
        'AutodetectTempo
        '
        Me.AutodetectTempo.AutoSize = True
        Me.AutodetectTempo.Checked = True
        Me.AutodetectTempo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.AutodetectTempo.Location = New System.Drawing.Point(191, 212)
        Me.AutodetectTempo.Name = "AutodetectTempo"
        Me.AutodetectTempo.Size = New System.Drawing.Size(114, 17)
        Me.AutodetectTempo.TabIndex = 20
        Me.AutodetectTempo.Text = "Autodetect Tempo"
        Me.AutodetectTempo.UseVisualStyleBackColor = True
        '
        'ExtraEvents
        '
        Me.ExtraEvents.AutoSize = True
        Me.ExtraEvents.Location = New System.Drawing.Point(191, 231)
        Me.ExtraEvents.Name = "ExtraEvents"
        Me.ExtraEvents.Size = New System.Drawing.Size(86, 17)
        Me.ExtraEvents.TabIndex = 21
        Me.ExtraEvents.Text = "Extra Events"
        Me.ExtraEvents.UseVisualStyleBackColor = True
        '
        'MuteVoice1
        '
        Me.MuteVoice1.AutoSize = True
        Me.MuteVoice1.Location = New System.Drawing.Point(191, 266)
        Me.MuteVoice1.Name = "MuteVoice1"
        Me.MuteVoice1.Size = New System.Drawing.Size(83, 17)
        Me.MuteVoice1.TabIndex = 22
        Me.MuteVoice1.Text = "SID Voice 1"
        Me.MuteVoice1.UseVisualStyleBackColor = True
        '
        'MuteVoice2
        '
        Me.MuteVoice2.AutoSize = True
        Me.MuteVoice2.Location = New System.Drawing.Point(191, 285)
        Me.MuteVoice2.Name = "MuteVoice2"
        Me.MuteVoice2.Size = New System.Drawing.Size(83, 17)
        Me.MuteVoice2.TabIndex = 23
        Me.MuteVoice2.Text = "SID Voice 2"
        Me.MuteVoice2.UseVisualStyleBackColor = True
        '
        'MuteVoice3
        '
        Me.MuteVoice3.AutoSize = True
        Me.MuteVoice3.Location = New System.Drawing.Point(191, 304)
        Me.MuteVoice3.Name = "MuteVoice3"
        Me.MuteVoice3.Size = New System.Drawing.Size(83, 17)
        Me.MuteVoice3.TabIndex = 24
        Me.MuteVoice3.Text = "SID Voice 3"
        Me.MuteVoice3.UseVisualStyleBackColor = True
        '
        'MuteDigis
        '
        Me.MuteDigis.AutoSize = True
        Me.MuteDigis.Location = New System.Drawing.Point(191, 323)
        Me.MuteDigis.Name = "MuteDigis"
        Me.MuteDigis.Size = New System.Drawing.Size(70, 17)
        Me.MuteDigis.TabIndex = 25
        Me.MuteDigis.Text = "SID Digis"
        Me.MuteDigis.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(159, 251)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Mute Voices:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(137, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Tempo"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(137, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Timebase"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(137, 90)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(98, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Pitchbend sensivity"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(137, 116)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Scale speed"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(137, 142)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(109, 13)
        Me.Label10.TabIndex = 31
        Me.Label10.Text = "Pitch to Note treshold"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(297, 38)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "bpm"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(297, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(25, 13)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "ppq"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(299, 90)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 13)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "semitones"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(297, 142)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(54, 13)
        Me.Label14.TabIndex = 35
        Me.Label14.Text = "semitones"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.notes)
        Me.GroupBox1.Controls.Add(Me.ptnNone)
        Me.GroupBox1.Controls.Add(Me.ptnCustomValue)
        Me.GroupBox1.Controls.Add(Me.ptnAll)
        Me.GroupBox1.Controls.Add(Me.ptnCustom)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 89)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(104, 115)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pitch to note"
        '
        'notes
        '
        Me.notes.AutoSize = True
        Me.notes.Location = New System.Drawing.Point(54, 90)
        Me.notes.Name = "notes"
        Me.notes.Size = New System.Drawing.Size(33, 13)
        Me.notes.TabIndex = 41
        Me.notes.Text = "notes"
        '
        'ptnNone
        '
        Me.ptnNone.AutoSize = True
        Me.ptnNone.Checked = True
        Me.ptnNone.Location = New System.Drawing.Point(13, 18)
        Me.ptnNone.Name = "ptnNone"
        Me.ptnNone.Size = New System.Drawing.Size(51, 17)
        Me.ptnNone.TabIndex = 38
        Me.ptnNone.TabStop = True
        Me.ptnNone.Text = "None"
        Me.ptnNone.UseVisualStyleBackColor = True
        '
        'ptnCustomValue
        '
        Me.ptnCustomValue.Enabled = False
        Me.ptnCustomValue.Location = New System.Drawing.Point(21, 87)
        Me.ptnCustomValue.Name = "ptnCustomValue"
        Me.ptnCustomValue.Size = New System.Drawing.Size(27, 20)
        Me.ptnCustomValue.TabIndex = 40
        Me.ptnCustomValue.Text = "4"
        '
        'ptnAll
        '
        Me.ptnAll.AutoSize = True
        Me.ptnAll.Location = New System.Drawing.Point(13, 41)
        Me.ptnAll.Name = "ptnAll"
        Me.ptnAll.Size = New System.Drawing.Size(36, 17)
        Me.ptnAll.TabIndex = 37
        Me.ptnAll.Text = "All"
        Me.ptnAll.UseVisualStyleBackColor = True
        '
        'ptnCustom
        '
        Me.ptnCustom.AutoSize = True
        Me.ptnCustom.Location = New System.Drawing.Point(13, 64)
        Me.ptnCustom.Name = "ptnCustom"
        Me.ptnCustom.Size = New System.Drawing.Size(63, 17)
        Me.ptnCustom.TabIndex = 39
        Me.ptnCustom.Text = "Custom:"
        Me.ptnCustom.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.ptwAll)
        Me.GroupBox2.Controls.Add(Me.ptwNone)
        Me.GroupBox2.Controls.Add(Me.ptwCustom)
        Me.GroupBox2.Controls.Add(Me.ptwCustomValue)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 225)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(104, 115)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pitch to wheel"
        '
        'MakeMidi
        '
        Me.MakeMidi.Location = New System.Drawing.Point(276, 360)
        Me.MakeMidi.Name = "MakeMidi"
        Me.MakeMidi.Size = New System.Drawing.Size(75, 22)
        Me.MakeMidi.TabIndex = 43
        Me.MakeMidi.Text = "Make Midi"
        Me.MakeMidi.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(137, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(87, 13)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Experimental !"
        '
        'frmSid2Midi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 394)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.MakeMidi)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.MuteDigis)
        Me.Controls.Add(Me.MuteVoice3)
        Me.Controls.Add(Me.MuteVoice2)
        Me.Controls.Add(Me.MuteVoice1)
        Me.Controls.Add(Me.ExtraEvents)
        Me.Controls.Add(Me.AutodetectTempo)
        Me.Controls.Add(Me.CheckEnvelope)
        Me.Controls.Add(Me.Treshold)
        Me.Controls.Add(Me.Scalespeed)
        Me.Controls.Add(Me.Pitchbend)
        Me.Controls.Add(Me.Timebase)
        Me.Controls.Add(Me.Tempo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NoiseLevel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSid2Midi"
        Me.Text = "Sid2Midi"
        CType(Me.NoiseLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NoiseLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ptwCustomValue As System.Windows.Forms.TextBox
    Friend WithEvents ptwCustom As System.Windows.Forms.RadioButton
    Friend WithEvents ptwNone As System.Windows.Forms.RadioButton
    Friend WithEvents ptwAll As System.Windows.Forms.RadioButton
    Friend WithEvents Tempo As System.Windows.Forms.TextBox
    Friend WithEvents Timebase As System.Windows.Forms.TextBox
    Friend WithEvents Pitchbend As System.Windows.Forms.TextBox
    Friend WithEvents Scalespeed As System.Windows.Forms.TextBox
    Friend WithEvents Treshold As System.Windows.Forms.TextBox
    Friend WithEvents CheckEnvelope As System.Windows.Forms.CheckBox
    Friend WithEvents AutodetectTempo As System.Windows.Forms.CheckBox
    Friend WithEvents ExtraEvents As System.Windows.Forms.CheckBox
    Friend WithEvents MuteVoice1 As System.Windows.Forms.CheckBox
    Friend WithEvents MuteVoice2 As System.Windows.Forms.CheckBox
    Friend WithEvents MuteVoice3 As System.Windows.Forms.CheckBox
    Friend WithEvents MuteDigis As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents notes As System.Windows.Forms.Label
    Friend WithEvents ptnNone As System.Windows.Forms.RadioButton
    Friend WithEvents ptnCustomValue As System.Windows.Forms.TextBox
    Friend WithEvents ptnAll As System.Windows.Forms.RadioButton
    Friend WithEvents ptnCustom As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents MakeMidi As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
End Namespace

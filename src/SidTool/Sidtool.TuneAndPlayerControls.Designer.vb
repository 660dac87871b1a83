Namespace SidTool
Partial Class Sidtool
    Inherits System.Windows.Forms.Form

    Friend WithEvents AddtoPlayList As System.Windows.Forms.Button
    Friend WithEvents cbContPlay As System.Windows.Forms.CheckBox
    Friend WithEvents SidMaxLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents cbInclSubSongs As System.Windows.Forms.CheckBox
    Friend WithEvents cbMaxPlay As System.Windows.Forms.CheckBox
    Friend WithEvents cbRandomPlay As System.Windows.Forms.CheckBox
    Friend WithEvents SidMinLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents HVSCFolderView As System.Windows.Forms.TreeView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SidList As System.Windows.Forms.TreeView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbMinPlay As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RemovefromPlayList As System.Windows.Forms.Button
    Friend WithEvents rbUseTinysid As System.Windows.Forms.RadioButton
    Friend WithEvents cbSidPlayerRestart As System.Windows.Forms.CheckBox
    Friend WithEvents rbUseSIDplay As System.Windows.Forms.RadioButton
    Public WithEvents cbHideSidPlayer As System.Windows.Forms.CheckBox
    Friend WithEvents rbUseVice As System.Windows.Forms.RadioButton
    Friend WithEvents rbUseHoxs64 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents SIDReleased As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SIDSubsongs As System.Windows.Forms.TextBox
    Friend WithEvents SIDStartsong As System.Windows.Forms.TextBox
    Friend WithEvents SidAuthor As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NextSubTune As System.Windows.Forms.Button
    Friend WithEvents SidTitle As System.Windows.Forms.TextBox
    Friend WithEvents PrevSubTune As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents SIDInit As System.Windows.Forms.TextBox
    Friend WithEvents btnStopPlaying As System.Windows.Forms.Button
    Friend WithEvents SIDType As System.Windows.Forms.TextBox
    Friend WithEvents btnStartPlaying As System.Windows.Forms.Button
    Friend WithEvents SIDPlay As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Clock As System.Windows.Forms.TextBox
    Friend WithEvents Songlength As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents SIDCPU As System.Windows.Forms.TextBox
    Friend WithEvents Playingtime As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPlayOrderDown As System.Windows.Forms.Button
    Friend WithEvents btnPlayOrderUp As System.Windows.Forms.Button
    Friend WithEvents Search As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents rbSimpleSearch As System.Windows.Forms.RadioButton
    Friend WithEvents rbAdvancedSearch As System.Windows.Forms.RadioButton
    Friend WithEvents rbSTILSearch As System.Windows.Forms.RadioButton
    Friend WithEvents btnresetSearch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents sbPriority As System.Windows.Forms.ComboBox

End Class
End Namespace

Namespace SidTool
Partial Class Sidtool
    Inherits System.Windows.Forms.Form

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SidToolImages As System.Windows.Forms.ImageList
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Statusbar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadPlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SavePlaylistToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sid2Midi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutSidtoolToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetHVSCPathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents grpSR As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViceOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchResults As System.Windows.Forms.ListView
    Friend WithEvents BuildSearchDatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbContPlaySR As System.Windows.Forms.CheckBox
    Friend WithEvents chAuthor As System.Windows.Forms.ColumnHeader
    Friend WithEvents chTitle As System.Windows.Forms.ColumnHeader
    Friend WithEvents chReleased As System.Windows.Forms.ColumnHeader
    Friend WithEvents chType As System.Windows.Forms.ColumnHeader
    Friend WithEvents chRegion As System.Windows.Forms.ColumnHeader
    Friend WithEvents chMOS As System.Windows.Forms.ColumnHeader
    Friend WithEvents chSID As System.Windows.Forms.ColumnHeader
    Friend WithEvents chPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents OtherOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetHoxs64PathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents logolabel As System.Windows.Forms.Label
    Friend WithEvents Logo As System.Windows.Forms.PictureBox
    Friend WithEvents grpPL As System.Windows.Forms.GroupBox
    Friend WithEvents cbRandomPlayPL As System.Windows.Forms.CheckBox
    Friend WithEvents btnLoadPL As System.Windows.Forms.Button
    Friend WithEvents btnSavePL As System.Windows.Forms.Button
    Friend WithEvents cbContPlayPL As System.Windows.Forms.CheckBox
    Friend WithEvents PlayList As System.Windows.Forms.ListView
    Friend WithEvents Title As System.Windows.Forms.ColumnHeader
    Friend WithEvents Author As System.Windows.Forms.ColumnHeader
    Friend WithEvents Subsong As System.Windows.Forms.ColumnHeader
    Friend WithEvents Playtime As System.Windows.Forms.ColumnHeader
    Friend WithEvents Sidfile As System.Windows.Forms.ColumnHeader
    Friend WithEvents Path As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpSTIL As System.Windows.Forms.GroupBox
    Friend WithEvents cbEnableSTIL As System.Windows.Forms.CheckBox
    Friend WithEvents txtSTIL As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
End Class
End Namespace

' Form class that keeps per-instance state in fields: player and emulator option strings, playlist
' and search flags, two column sorters, fixed-size STIL arrays and a process id. The constructor
' only runs InitializeComponent. Dispose frees the designer components and then force-kills the
' process whose id is held in pid.
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.ComponentModel

Namespace SidTool

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Public Class Sidtool
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' A value of zero or less means no process is tracked, so Dispose skips the kill.
        ''' </summary>
        Private pid As Integer
        Private components As System.ComponentModel.IContainer

        Friend WithEvents lblTP As System.Windows.Forms.Label
        Friend WithEvents cbAutoPlayPL As System.Windows.Forms.CheckBox
        Friend WithEvents cbAutoPlayCL As System.Windows.Forms.CheckBox
        Dim tn As TreeNode
        Dim tickercount As Integer
        Dim percent As Integer
        Dim sidmaxplaytime As Integer
        Dim sidminplaytime As Integer
        Dim HvscRootPath As String
        Public Sid As Sidtune
        Public sid2midioptions As String
        Public player2use As String
        Public HoxsPath As String
        Dim PlayListChanged As Boolean
        Dim STILLoaded As Boolean
        Dim currentSidNode As String
        Dim currentComposerNode As String
        ''' <summary>
        ''' VB array bounds are inclusive, so each array holds 15001 entries, indices 0 to 15000.
        ''' </summary>
        Dim STILindex(15000) As String
        Dim STILinfo(15000) As String
        Dim searchpattern As String = "*.sid"
        Dim searchHits As Integer = 0
        Public ViceSoundSync As String
        Public ViceSidStereo As String
        Public ViceSidFilters As String
        Public ViceSidclock As String
        Public ViceSIDModel As String
        Public ViceSidSampling As String
        Public ViceOptionString As String = "-sidengine 1"
        Dim SearchDB As StreamWriter
        Dim lvwColumnSorter As ListViewColumnSorter
        Dim lvwColumnSorter2 As ListViewColumnSorter

        Public Sub New()
            InitializeComponent()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            ' This check sits outside the disposing test, so the kill also runs when disposing is
            ' False. With Wait set to False, Shell returns at once.
            If pid > 0 Then
                Shell("taskkill /f /pid " & pid.ToString(), AppWinStyle.MinimizedFocus, False, -1)
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

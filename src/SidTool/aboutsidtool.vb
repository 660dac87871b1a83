' Backs an about dialog in which one button closes the form and each link label, or a click on the
' logo, hands a fixed web address to the operating system so the default browser opens it. The
' handlers share no state, and none depends on another having run first.
Namespace SidTool
Public Class aboutsidtool

    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Close disposes a form shown modelessly; if the caller used ShowDialog the form is only
    ''' hidden and the caller must dispose it.
    ''' </summary>
    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        ' Allow user to return to the main screen
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passing an address rather than a program path makes Process.Start hand it to the shell,
    ''' which opens it in the default browser. The other link handlers below work the same way.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Launch link to tinysid page
        System.Diagnostics.Process.Start("http://tinysid.example/")
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Launch link to Sidplay2 page
        System.Diagnostics.Process.Start("http://sourceforge.net/project/showfiles.php?group_id=9266")
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Launch link to GPL licence page
        System.Diagnostics.Process.Start("http://www.gnu.org/licenses/gpl.html")

    End Sub


    ''' <summary>
    ''' The logo and the fourth link label open the same address, so a change to one must be
    ''' repeated in the other.
    ''' </summary>
    Private Sub Logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Logo.Click
        ' Launch to project homepage   
        System.Diagnostics.Process.Start("http://sidtool.example")
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Launch to project homepage
        System.Diagnostics.Process.Start("http://sidtool.example")
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        ' Launch to composers archive page 
        System.Diagnostics.Process.Start("http://composers.c64.org/")
    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        ' Launch to sid editor site
        System.Diagnostics.Process.Start("http://sideditor.example/c64/spw/")
    End Sub

    Private Sub LinkLabel7_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        ' Launch to the viceteam website
        System.Diagnostics.Process.Start("http://www.viceteam.org/")
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click

    End Sub
End Class
End Namespace

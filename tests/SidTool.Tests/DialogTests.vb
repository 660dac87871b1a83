Public Class DialogTests
    ''' <summary>Runs the click and, from inside the dialog's own message loop, records and closes it.</summary>
    Private Shared Function Opens(form As Form, click As Action, dialog As Func(Of Form)) As Boolean
        Dim seen = False
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   timer.Stop()
                                   seen = dialog().Visible
                                   dialog().Close()
                               End Sub
        timer.Start()
        click()
        Return seen
    End Function

    <Fact>
    Public Sub AboutAndViceOptionsOpen()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        Dim forms = Global.My.MyProject.Forms
        Assert.True(Opens(form, Sub() form.AboutSidtoolToolStripMenuItem1.PerformClick(), Function() forms.aboutsidtool))
        Assert.True(Opens(form, Sub() form.GetType().GetMethod("Logo_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {form, EventArgs.Empty}), Function() forms.aboutsidtool))
        Assert.True(Opens(form, Sub() form.ViceOptionsToolStripMenuItem.PerformClick(), Function() forms.frmViceOptions))
        form.Close()
    End Sub
End Class

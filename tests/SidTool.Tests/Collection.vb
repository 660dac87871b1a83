''' <summary>
''' Writes a small HVSC-like collection into a temporary folder and the sidtool.ini that points the
''' main form at it, and hands out a fresh default instance of the main form.
''' </summary>
Module Collection
    ''' <summary>
    ''' Writes only a 124-byte header, with no tune data, and returns the path. Texts go in as ASCII
    ''' with no terminator; subsongs and startsong are single bytes, so CByte throws above 255.
    ''' </summary>
    Public Function WriteSid(path As String, magic As String, title As String, author As String, released As String,
                             subsongs As Integer, startsong As Integer, flags As Byte) As String
        ' Creates any missing parent folders, so callers can write straight into new nested
        ' folders.
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        Dim header(&H7B) As Byte
        Text.Encoding.ASCII.GetBytes(magic).CopyTo(header, 0)
        header(5) = 2 : header(7) = &H7C
        header(10) = &H10 : header(12) = &H10 : header(13) = 3
        header(15) = CByte(subsongs) : header(17) = CByte(startsong)
        Text.Encoding.ASCII.GetBytes(title).CopyTo(header, &H16)
        Text.Encoding.ASCII.GetBytes(author).CopyTo(header, &H36)
        Text.Encoding.ASCII.GetBytes(released).CopyTo(header, &H56)
        header(&H77) = flags
        File.WriteAllBytes(path, header)
        Return path
    End Function

    Public Function MakeCollection() As String
        ' The GUID gives each call its own folder, so no test sees another test's tunes.
        Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "hvsc" & Guid.NewGuid().ToString("N"))
        WriteSid(root & "/MUSICIANS/H/Hubbard_Rob/Commando.sid", "PSID", "Commando", "Rob Hubbard", "1985 Elite", 3, 2, &H14)
        WriteSid(root & "/MUSICIANS/H/Hubbard_Rob/Delta.sid", "RSID", "Delta", "Rob Hubbard", "1987 Thalamus", 1, 1, &H28)
        WriteSid(root & "/GAMES/Zork.sid", "PSID", "Zork", "Unknown", "1984", 1, 1, 0)
        Directory.CreateDirectory(root & "/DOCUMENTS")
        ' Each entry is a '; path' line followed by a 32-character key line with the lengths after
        ' '='. Commando starts at song 2, so its expected length is the second one, 0:30; Delta
        ' has no entry, and its playlist rows show an empty length.
        File.WriteAllText(root & "/DOCUMENTS/Songlengths.txt",
            "; /MUSICIANS/H/Hubbard_Rob/Commando.sid" & vbLf & New String("a"c, 32) & "=1:05 0:30 2:00" & vbLf &
            "; /GAMES/Zork.sid" & vbLf & New String("b"c, 32) & "=1:00" & vbLf)
        File.WriteAllText(root & "/DOCUMENTS/STIL.txt",
            "/MUSICIANS/H/Hubbard_Rob/" & vbLf & "COMMENT: Folder note." & vbLf & vbLf &
            "/MUSICIANS/H/Hubbard_Rob/Commando.sid" & vbLf & "COMMENT: Tune note." & vbLf & vbLf)
        Return root
    End Function

    ''' <summary>
    ''' The ini, templist, SearchDB and player log kept here are shared by all tests.
    ''' </summary>
    Public ReadOnly Property StartupFile(name As String) As String
        Get
            Return IO.Path.Combine(Application.StartupPath, name)
        End Get
    End Property

    ''' <summary>Writes sidtool.ini (and removes templist.stl), then shows a new main form.</summary>
    Public Function StartForm(root As String, Optional extra As String = "") As SidTool.Sidtool
        ' Extra is pasted verbatim inside the root element, so it must consist of whole XML
        ' elements.
        File.WriteAllText(StartupFile("sidtool.ini"), "<SidTool><HVSCRoot>" & root & "</HVSCRoot>" & extra & "</SidTool>")
        File.Delete(StartupFile("templist.stl"))
        ' Assigning Nothing drops the cached default instances, so the next read builds a fresh
        ' form from the ini just written.
        Global.My.MyProject.Forms.Sidtool = Nothing
        Global.My.MyProject.Forms.frmViceOptions = Nothing
        Dim form = Global.My.MyProject.Forms.Sidtool
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Walks the path one name per level, and First throws if a name is missing. Setting
    ''' SelectedNode on the shown tree raises its selection events, so the form lists the folder as
    ''' a click would.
    ''' </summary>
    Public Function SelectFolder(form As SidTool.Sidtool, ParamArray path() As String) As TreeNode
        Dim nodes = form.HVSCFolderView.Nodes
        Dim node As TreeNode = Nothing
        For Each name In path
            node = nodes.Cast(Of TreeNode)().First(Function(n) n.Text = name)
            nodes = node.Nodes
        Next
        form.HVSCFolderView.SelectedNode = node
        Return node
    End Function

    Public Sub SelectTune(form As SidTool.Sidtool, name As String)
        form.SidList.SelectedNode = form.SidList.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = name)
    End Sub

    ''' <summary>Runs the click; each modal window that opens meanwhile is named and handed to respond, which closes it.</summary>
    Public Function Answer(click As Action, respond As Action(Of Form)) As String()
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 200}
        ' The Tick runs on the UI thread while click is blocked in a modal loop. Every 200 ms the
        ' topmost modal form is recorded and passed on, and a window that respond leaves open is
        ' recorded again on the next tick.
        AddHandler timer.Tick, Sub()
                                   Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                                   If top Is Nothing Then Return
                                   seen.Add(top.GetType().Name)
                                   respond(top)
                               End Sub
        timer.Start()
        Try
            click()
        Finally
            ' Stopped even if click throws; if no modal window opened, the result is empty.
            timer.Stop()
        End Try
        Return seen.ToArray()
    End Function

    Private Const Hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>Calls a private handler of the main form with empty event arguments, or the given ones.</summary>
    Public Sub Handle(form As SidTool.Sidtool, name As String, Optional args As EventArgs = Nothing)
        ' A missing name makes GetMethod return Nothing; the form itself is passed as the sender.
        GetType(SidTool.Sidtool).GetMethod(name, Hidden).Invoke(form, {form, If(args, EventArgs.Empty)})
    End Sub

    Public Sub SetField(form As SidTool.Sidtool, name As String, value As Object)
        GetType(SidTool.Sidtool).GetField(name, Hidden).SetValue(form, value)
    End Sub

    ''' <summary>Types the file name into a file dialog and presses its Save or Open button.</summary>
    Public Sub Choose(dialog As Form, fileName As String)
        Dim controls As New List(Of Control)
        Dim walk As Action(Of Control) = Sub(c)
                                             controls.Add(c)
                                             For Each child As Control In c.Controls
                                                 walk(child)
                                             Next
                                         End Sub
        walk(dialog)
        ' The file-name box is the first visible editable combo box found depth-first. Mnemonic
        ' ampersands are stripped before the button text is matched.
        controls.OfType(Of ComboBox)().First(Function(c) c.Visible AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
        controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Save" OrElse b.Text.Replace("&", "") = "Open").PerformClick()
    End Sub

    ''' <summary>Opens the folder dialog's tree from My Computer down to the folder, selects it and presses OK.</summary>
    Public Sub ChooseFolder(dialog As Form, folder As String)
        Dim tree = dialog.Controls.OfType(Of TreeView)().Single()
        Dim realPath = Function(n As TreeNode) CStr(n.GetType().GetProperty("RealPath", Hidden Or Reflection.BindingFlags.Public).GetValue(n))
        Dim node = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) realPath(n) = "MyComputer://")
        ' Each step expands the node so its children exist, then takes the one child that equals
        ' the folder or is an ancestor of it. The '/' suffix keeps a child /tmp/a from matching
        ' the folder /tmp/ab, and Single throws if no child or several children match.
        Do Until realPath(node) = folder
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode)().Single(Function(n) folder = realPath(n) OrElse folder.StartsWith(realPath(n).TrimEnd("/"c) & "/"))
        Loop
        tree.SelectedNode = node
        dialog.Controls.OfType(Of Button)().Single(Function(b) b.Text = "OK").PerformClick()
    End Sub
End Module

' Describes one SID tune file and controls an external player program for it. The constructor
' builds the paths, Load reads the binary header into the public fields and builds the VICE clock
' and chip options, and GetPlayTime then looks up the song length in the collection's
' Songlengths.txt. StartPlaying launches the chosen player for Currentsong and stores the process
' id in pid, which StopPlaying and PausePlaying use afterwards. The player name can change during
' StartPlaying, and StopPlaying acts on that changed name. Status and error messages go to
' controls of Sidtool.
Option Explicit On
Imports VB = Microsoft.VisualBasic

Namespace SidTool
Public Class Sidtune
    Public Author As String
    Public Title As String
    Public Released As String
    ''' <summary>
    ''' Root folder of the collection; GetPlayTime reads DOCUMENTS\Songlengths.txt below it.
    ''' </summary>
    Public hvsc As String  'HVSC path
    ''' <summary>
    ''' Only values above zero count as a running player for StopPlaying and PausePlaying.
    ''' </summary>
    Public pid As Integer     'Process ID for Sidplayer found by Shell Function
    Public Startsong As Integer         'Default song
    Public Subsongs As Integer          'Number of subsongs
    ''' <summary>
    ''' One-based, as read from the header; StartPlaying passes it to hoxs64 as Currentsong - 1 and
    ''' to the other players unchanged.
    ''' </summary>
    Public Currentsong As Integer       'Current song to play
    Public PlaytimeinSecs As Integer    'Time to play the SID
    Public Versionnumber As Integer     'Version of the SID-format
    Public Fullpath As String           'Path to HVSC
    Public Fullpath4Player As String    'Path to HVSC including surrounding quotes
    Public Songpath As String           'Path to the Songnode Directory
    Public Path As String               'Path to SID
    Public Filename As String           'Filename
    ''' <summary>
    ''' Set last in the constructor, so it stays Nothing when Load fails.
    ''' </summary>
    Private Player As String            'name of player, allows swapping between tinysid / winvice
    ''' <summary>
    ''' Left Nothing when the first header byte is neither 'R' nor 'P'.
    ''' </summary>
    Public Sidversion As String         'PSID or RSID

    'Viceoptions
    Public dataOffset As String
    Public loadAdress As String
    Public initAdress As String
    Public playAdress As String
    Public startPage As String
    Public pageLength As String
    Public SIDClockspeed As String
    Public SIDChip As String
    Public PlaytimeinMins As String
    Public Viceoptions As String         ' String of running Viceoptions

    Public Sub New(ByVal hvsc As String, ByVal nodepath As String, ByVal file As String, ByVal player2use As String, Optional ByVal bd As Boolean = False)
        ' This opens the *.sid File and extracts the needed information
        ' incl. loading all the needed adresses for Viceplayer
        '********************************************************************************************
        file = file.Replace("\", "")
        nodepath = nodepath.Replace("\\", "\")
        ' With an empty file name, no field beyond the arguments is set and nothing is read.
        If file = "" Then Exit Sub

        Me.hvsc = hvsc
        Me.Fullpath = hvsc + "\" + nodepath + "\" + file
        Me.Fullpath4Player = """" + hvsc + "\" + nodepath + "\" + file + """"
        Me.Songpath = nodepath + "\" + file
        Me.Filename = file
        Me.Path = nodepath
        ' On a failed read, both the play time lookup and the player choice are skipped.
        If Not Load() Then Exit Sub

        ' Get Playtime for song from Songlengths.txt
        GetPlayTime()
        Player = player2use
    End Sub


    Private Function Load() As Boolean
        ' Reads the file, returns true/false if succeeds
        ' Sets Sidfields, Viceoptions, Debugging properties of Sidtune-Object
        '********************************************************************************************
        Title = "<?>"
        Author = "<?>"
        Released = "<?>"
        Dim fstream As IO.FileStream = Nothing
        Try

            fstream = New IO.FileStream(Fullpath, IO.FileMode.Open, IO.FileAccess.Read)
            Dim reader = New IO.BinaryReader(fstream, Text.Encoding.Default)
            Dim tmpByte() As Byte = New Byte(3) {}
            Dim tmpChar As Char

            'Get Header format
            tmpByte = reader.ReadBytes(4)
            ' 82 and 80 are ASCII 'R' and 'P', the first letter of the four-byte magic.
            If tmpByte(0) = 82 Then
                Sidversion = "RSID"
            ElseIf tmpByte(0) = 80 Then
                Sidversion = "PSID"
            End If

            'get version number
            tmpByte = reader.ReadBytes(2)
            ' Two-byte fields are taken big-endian, so only the second, low byte is kept; a high
            ' byte above zero is dropped.
            Versionnumber = tmpByte(1)


            'Get dataoffset
            tmpByte = reader.ReadBytes(2)
            ' Hex is not zero padded here, so a low byte of 0x7C gives "$007C" but 0x0C gives
            ' "$00C".
            dataOffset = "$00" + Hex(tmpByte(1))

            'Get loadaddress
            tmpByte = reader.ReadBytes(2)
            ' hex2string joins high and low byte, e.g. 0x10 and 0x00 give "$1000".
            loadAdress = hex2string(tmpByte(0), tmpByte(1))

            'Get initaddress
            tmpByte = reader.ReadBytes(2)
            initAdress = hex2string(tmpByte(0), tmpByte(1))

            'Get playaddress
            tmpByte = reader.ReadBytes(2)
            playAdress = hex2string(tmpByte(0), tmpByte(1))


            'Get number of subsongs
            tmpByte = reader.ReadBytes(2)
            Subsongs = tmpByte(1)

            'Get default startsong nr
            tmpByte = reader.ReadBytes(2)
            Startsong = tmpByte(1)
            ' Playback starts at the header's default song until the caller changes Currentsong.
            Currentsong = Startsong

            'Read next 4 bytes (padding)
            tmpByte = reader.ReadBytes(4)

            'Get title
            Title = New String(reader.ReadChars(31))
            Dim flagBits As String
            Dim pos = InStr(Title, vbNullChar)
            If pos <> 0 Then
                ' Left keeps up to and including the first null, so one null character stays at
                ' the end; StartPlaying strips it with Replace before showing the text.
                Title = VB.Left(Title, pos)
            End If
            tmpChar = reader.ReadChar()

            'Get Autor
            Author = New String(reader.ReadChars(31))
            pos = InStr(Author, vbNullChar)
            If pos <> 0 Then
                Author = VB.Left(Author, pos)
            End If
            tmpChar = reader.ReadChar()

            'Get Release
            Released = New String(reader.ReadChars(31))
            pos = InStr(Released, vbNullChar)
            If pos <> 0 Then
                Released = VB.Left(Released, pos)
            End If
            tmpChar = reader.ReadChar()

            'Read next 2 bytes
            flagBits = ""
            Viceoptions = ""
            flagBits = IntToBinString(reader.ReadByte())
            ' The first flag byte is overwritten, so only the second byte is decoded below.
            flagBits = IntToBinString(reader.ReadByte())

            'get SIDClockspeed
            If flagBits.Substring(12, 2) = "00" Then
                SIDClockspeed = "<?>"
                ' Unknown and dual clock fall back to the clock option chosen in Sidtool instead
                ' of forcing one.
                Viceoptions = Sidtool.ViceSidclock
            ElseIf flagBits.Substring(12, 2) = "01" Then
                SIDClockspeed = "PAL"
                Viceoptions = "-pal"
            ElseIf flagBits.Substring(12, 2) = "10" Then
                SIDClockspeed = "NTSC"
                Viceoptions = "-ntsc"
            ElseIf flagBits.Substring(12, 2) = "11" Then
                SIDClockspeed = "PAL&NTSC"
                Viceoptions = Sidtool.ViceSidclock
            Else
                Viceoptions = Sidtool.ViceSidclock
            End If

            'get SIDChip
            If flagBits.Substring(10, 2) = "00" Then
                SIDChip = "<?>"
                Viceoptions += " " + Sidtool.ViceSIDModel
            ElseIf flagBits.Substring(10, 2) = "01" Then
                SIDChip = "6581"
                Viceoptions += " -sidmodel 0"
            ElseIf flagBits.Substring(10, 2) = "10" Then
                SIDChip = "8580"
                Viceoptions += " -sidmodel 1"
            ElseIf flagBits.Substring(10, 2) = "11" Then
                SIDChip = "Any"
                Viceoptions += " " + Sidtool.ViceSIDModel
            Else
                Viceoptions += " " + Sidtool.ViceSIDModel
            End If

            'Get StartPage
            tmpByte = reader.ReadBytes(1)
            ' The page byte becomes the high byte, e.g. 0x10 gives "$1000", while the length below
            ' becomes the low byte, e.g. 0x20 gives "$0020".
            startPage = hex2string(tmpByte(0), 0)
            'get PageLength
            tmpByte = reader.ReadBytes(1)
            pageLength = hex2string(0, tmpByte(0))

            reader.Close()
            fstream.Close()
            Load = True
        Catch ex As Exception
            ' Any read error, including a header shorter than these fields, lands here.
            If Not IsNothing(fstream) Then fstream.Close()
            MessageBox.Show("Error loading SID")
            Sidtool.Statusbar.Text = "Error"
            Load = False
        End Try
    End Function

    Public Function GetPlayTime() As Integer
        ' Get default playtime if Songlengths.txt is available
        '********************************************************************************************
        Dim line As String
        Dim songlengths As IO.StreamReader = Nothing
        Try
            songlengths = New IO.StreamReader(hvsc + "\DOCUMENTS\Songlengths.txt", System.Text.Encoding.Default)
            Dim currentsongpath As String
            ' Entries are matched as a full line "; /" plus the forward-slash song path, e.g.
            ' "DEMOS\A\Tune.sid" becomes "; /DEMOS/A/Tune.sid".
            currentsongpath = "; /" + Songpath.Replace("\", "/")
            currentsongpath = currentsongpath.Replace("//", "/")

            Do While songlengths.EndOfStream = False
                line = songlengths.ReadLine()
                If line = currentsongpath Then
                    ' The line right after the matching path line holds the times.
                    line = songlengths.ReadLine()
                    ' Remove Possible (G) Extensions 
                    'Lemon.sid=03:15 (G)
                    line = line.Replace("(G)", "")
                    line = line.Replace("(M)", "")
                    line = line.Replace("(z)", "")
                    line = line.Replace("(Z)", "")
                    line = line.Replace("(B)", "")

                    ' The times are taken to start at character 33 of that line and to be
                    ' separated by single spaces.
                    Dim lengths = Split(line.Substring(33), " ")
                    Dim i = 0
                    Dim upper As Integer = lengths.GetUpperBound(0)
                    Dim lengthArray(upper) As Integer
                    Dim length As String
                    Dim lengtharr() As String
                    ' A Currentsong above the number of listed times throws here, and the catch
                    ' sets the default of 120.
                    PlaytimeinMins = lengths(Currentsong - 1)
                    For Each length In lengths
                        lengtharr = Split(lengths(i), ":")
                        ' Each "mm:ss" becomes seconds, e.g. "03:15" gives 3 * 60 + 15 = 195.
                        lengthArray(i) = CInt((CDbl(lengtharr(0)) * 60) + CDbl(lengtharr(1)))
                        If i < upper Then i += 1
                    Next
                    PlaytimeinSecs = lengthArray(Currentsong - 1)
                    ' A listed time of zero is turned into one second.
                    If PlaytimeinSecs = 0 Then PlaytimeinSecs = 1
                    Exit Do
                End If
            Loop
            songlengths.Close()
        Catch ex As Exception
            If Not IsNothing(songlengths) Then songlengths.Close()
            ' Also reached when the file is missing or a read returns Nothing at end of file. If
            ' the path is never matched, no exception occurs and PlaytimeinSecs keeps its earlier
            ' value.
            PlaytimeinSecs = 120
            Sidtool.Statusbar.Text = "Songlength entry not found. Using default of 120 seconds."
        End Try
    End Function


    Public Function StartPlaying() As Boolean
        ' Play SID, def seconds from Songlengths.txt
        '********************************************************************************************
        Dim hidestyle As AppWinStyle
        Dim FullPathToSIDfile = New IO.FileInfo(Fullpath)
        If FullPathToSIDfile.Exists = False Then
            MessageBox.Show("Could not find Sid")
            Return False
        End If

        'Set player window style
        GetPlayTime()
        If Sidtool.cbHideSidPlayer.Checked Then
            hidestyle = AppWinStyle.Hide
            ' TinySID is only minimized, never hidden, even when hiding is checked.
            If Player = "tinysid" Then hidestyle = AppWinStyle.MinimizedNoFocus
        Else
            hidestyle = AppWinStyle.MinimizedNoFocus
        End If

        'Check for RSID
        If Sidversion = "RSID" And Player = "tinysid" Then
            ' The switch is stored in Player, so later calls, including StopPlaying, use sidplay2
            ' for this tune.
            Player = "sidplay2"
        End If

        Dim start As Integer = 0
        Dim processdata As Array = Process.GetProcessesByName(Player)
        ' Launches repeatedly, up to 100 times, until some process with the player's name exists.
        ' An instance already running under that name ends the loop after the first launch.
        Do
            start += 1
            If Player = "sidplay2" Then
                pid = Shell(Application.StartupPath + "\tools\sidplay2.exe -o" & Currentsong & " " & """" & Fullpath & """", hidestyle)
                Sidtool.Statusbar.Text = "Launching SIDPlay2 for " & Title.Replace(vbNullChar, "") & " by " _
                                         & Author.Replace(vbNullChar, "") & " ... (" & pid & ")"
            ElseIf Player = "tinysid" Then
                pid = Shell(Application.StartupPath + "\tools\tinysid """ & Fullpath & """ " & Currentsong, hidestyle)
                Sidtool.Statusbar.Text = "Launching TinySID for " & Title.Replace(vbNullChar, "") & " by " _
                                         & Author.Replace(vbNullChar, "") & " ... (" & pid & ")"
            ElseIf Player = "x64" Then
                ' The tune's clock and chip options, then the VICE options of the dialog; Viceoptions
                ' itself stays as Load set it, so a relaunch does not repeat them.
                Dim options As String = Viceoptions + " " + Sidtool.ViceOptionString
                ' -tune takes the one-based song number, unlike hoxs64 below.
                pid = Shell(Application.StartupPath + "\tools\winvice\x64 -keepenv -sidengine 1 -residsamp 1 -vsid -tune " & Currentsong.ToString & " " & options & " """ & Fullpath & """", hidestyle)
                Sidtool.Statusbar.Text = "Launching WinVice for " & Title.Replace(vbNullChar, "") & " by " _
                                         & Author.Replace(vbNullChar, "") & " ... (" & options & ")" _
                                         & " (" & pid & ")"
            ElseIf Player = "hoxs64" Then
                pid = Shell(Sidtool.HoxsPath + "\hoxs64.exe -autoload """ + Fullpath + """ " & Currentsong - 1, hidestyle)
                Sidtool.Statusbar.Text = "Launching Hoxs64 for " & Title.Replace(vbNullChar, "") & " by " _
                                         & Author.Replace(vbNullChar, "") & " ... (" & pid & ")"
            End If
            ' Also re-checked when Player matches none of the branches, which launches nothing and
            ' loops all 100 times.
            processdata = Process.GetProcessesByName(Player)
        Loop While (start < 100 And processdata.Length = 0)
        ' add 4 seconds, once per start
        ' the dummy entry "Firecracker" should play for 4 seconds
        If Player = "hoxs64" Then PlaytimeinSecs += 4
        ' Execution goes on to the pid check after this message.
        If start >= 100 Then MessageBox.Show("Could not launch SidPlayer")

        Try
            ' An exception here, for instance when the process has already exited before its
            ' priority is set, is shown, and the function then returns False.
            If pid > 0 And pid <> -1 Then
                'Set Process Priority
                '------------------------------------------------------------------------------------------------
                If Sidtool.sbPriority.SelectedItem.ToString = "Above Normal" Then
                    Process.GetProcessById(pid).PriorityClass = ProcessPriorityClass.AboveNormal
                ElseIf Sidtool.sbPriority.SelectedItem.ToString = "High" Then
                    Process.GetProcessById(pid).PriorityClass = ProcessPriorityClass.High
                End If
                Return True
            Else
                MessageBox.Show("Error! Failed to launch Sidplayer")
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Function


    Private Function MakeSid2Prg(ByVal path As String) As Boolean
        'Convert Sid to Prg with Psid Prg Converter
        '********************************************************************************************
        Sidtool.Statusbar.Text = "Creating .PRG for WinVice..."
        ' Refresh paints the status text before Shell starts the converter.
        Sidtool.Refresh()
        pid = Shell(Application.StartupPath + "\tools\psid64 -o sidtool.prg " + Fullpath4Player)
        ' Shell does not wait, so a positive pid only means the converter was started, not that
        ' the file was written.
        If pid > 0 Then
            Return True
        Else
            Sidtool.Statusbar.Text = "Failed to create .PRG for WinVice..."
            Return False
        End If
    End Function

    Public Function StopPlaying() As Boolean
        If pid > 0 Then
            Try
                ' Kills every process with the player's name, not only the one with this pid; pid
                ' is not reset afterwards.
                Dim playerprocs As Array = Process.GetProcessesByName(Player)
                For Each playerproc As Process In playerprocs
                    playerproc.Kill()
                Next
                ' When any kill throws, control falls out of the Try and the function returns
                ' False.
                Return True
            Catch ex As Exception
            End Try
        Else
            Return False
        End If
    End Function

    Public Function PausePlaying() As Boolean
        '********************************************************************************************
        If pid > 0 Then
            Try
                ' Shell waits here until the tool exits, so the call blocks the caller meanwhile.
                Shell(Application.StartupPath + "\tools\prockill -s " + pid.ToString, AppWinStyle.Hide, True)
                Return True
            Catch ex As Exception
                MessageBox.Show("Failed to stop SIDplayer. " + vbCrLf + ex.ToString)
            End Try
        Else
            Return False
        End If
    End Function


    Public Function ExportAsMidi(ByVal options As String) As Boolean
        '********************************************************************************************
        Try
            ' Numeric + binds tighter than &, so a play time of 195 produces "-t196". Shell does
            ' not wait, so True means the converter was started.
            Shell(Application.StartupPath + "\tools\sid2midi -o" & Currentsong & " " & _
                  options & " -cwd -t" & PlaytimeinSecs + 1 & " " & _
                  """" & Fullpath & """", AppWinStyle.Hide)
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
            Return False
        End Try
    End Function


    Private Function IntToBinString(ByVal intNumber As Integer) As String
        '********************************************************************************************
        Dim strOut As String = ""
        ' Builds exactly 16 characters, most significant bit first, e.g. 4 gives
        ' "0000000000000100"; bits above 15 are ignored.
        For i As Integer = 15 To 0 Step -1
            If (intNumber And CLng(2 ^ i)) = (2 ^ i) Then
                strOut += "1"
            Else
                strOut += "0"
            End If
        Next
        Return strOut
    End Function

    ''' <summary>
    ''' Formats a high byte a and low byte b as "$" plus four hex digits, e.g. (8, 10) gives
    ''' "$080A". Values of 256 or more print more than two digits each.
    ''' </summary>
    Private Function hex2string(ByVal a As Integer, ByVal b As Integer) As String
        Dim strOut As String = "$"
        If a = 0 Then
            strOut += "00"
        ElseIf a >= 16 Then
            strOut += Hex(a)
        Else '< 16
            strOut += "0" + Hex(a)
        End If
        If b = 0 Then
            strOut += "00"
        ElseIf b >= 16 Then
            strOut += Hex(b)
        Else
            strOut += "0" + Hex(b)
        End If
        Return strOut
    End Function
End Class
End Namespace

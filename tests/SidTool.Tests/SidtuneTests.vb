''' <summary>
''' Loads tunes from the test collection through the Sidtune constructor, then checks header fields,
''' clock and chip flags and play times, comparing a PSID tune with an RSID one.
''' </summary>
Public Class SidtuneTests
    <Fact>
    Public Sub HeaderFieldsAndFlags()
        Dim root = MakeCollection()
        Dim psid = New SidTool.Sidtune(root, "MUSICIANS\H\Hubbard_Rob", "Commando.sid", "sidplay2")
        Assert.Equal("PSID", psid.Sidversion)
        Assert.Equal(2, psid.Startsong)
        Assert.Equal("$1000", psid.initAdress)
        Assert.Equal("PAL", psid.SIDClockspeed)
        Assert.Equal("6581", psid.SIDChip)
        ' A tune that another program holds open for reading (or a read-only file) still loads.
        Dim rsid As SidTool.Sidtune = Nothing
        ' This stream shares only read access, so the constructor must open the file without
        ' asking for write access or the load fails.
        Using other As New FileStream(root & "/MUSICIANS/H/Hubbard_Rob/Delta.sid", FileMode.Open, FileAccess.Read, FileShare.Read)
            Assert.Empty(Answer(Sub() rsid = New SidTool.Sidtune(root, "MUSICIANS\H\Hubbard_Rob", "Delta.sid", "sidplay2"), Sub(f) f.Close()))
        End Using
        Assert.Equal("RSID", rsid.Sidversion)
        Assert.Equal("NTSC", rsid.SIDClockspeed)
        Assert.Equal("8580", rsid.SIDChip)
    End Sub

    <Fact>
    Public Sub PlayTimeComesFromSonglengthsOrFallsBackTo120()
        Dim root = MakeCollection()
        Dim tune = New SidTool.Sidtune(root, "MUSICIANS\H\Hubbard_Rob", "Commando.sid", "sidplay2")
        Assert.Equal(30, tune.PlaytimeinSecs)
        ' Changing Currentsong alone leaves PlaytimeinSecs at 30; GetPlayTime must be called to
        ' look up song 1's 65 seconds.
        tune.Currentsong = 1
        tune.GetPlayTime()
        Assert.Equal(65, tune.PlaytimeinSecs)
        File.Delete(root & "/DOCUMENTS/Songlengths.txt")
        Assert.Equal(120, New SidTool.Sidtune(root, "MUSICIANS\H\Hubbard_Rob", "Commando.sid", "sidplay2").PlaytimeinSecs)
    End Sub
End Class

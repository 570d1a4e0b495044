''' <summary>
''' Exercises the realm-file round trip through shared module state: realmFile points RLPath at a
''' new temp file, loadRealmList parses it, and play drives Form1 through a click to rewrite it.
''' </summary>
Public Class LauncherTests
    Private Sub realmFile(text As String)
        RLPath = Path.GetTempFileName()
        File.WriteAllText(RLPath, text)
    End Sub

    <Fact>
    Public Sub LoadsRealmsAndActiveRealm()
        ' Commented and active lines both count, as does uppercase SET; the 'xy' line is expected
        ' to be left out, and the uncommented line becomes currentRealm.
        realmFile(";set realmlist a.org" & vbCrLf & "set realmlist b.org" & vbCrLf & ";set realmlist xy" & vbCrLf & ";SET realmlist c.org" & vbCrLf)
        Assert.Equal({"a.org", "b.org", "c.org"}, loadRealmList())
        Assert.Equal("b.org", currentRealm)
        ' LF-only line endings must give the same result as CRLF.
        realmFile("set realmlist sunset.org" & vbLf & ";set realmlist a.org" & vbLf)
        Assert.Equal({"sunset.org", "a.org"}, loadRealmList())
        Assert.Equal("sunset.org", currentRealm)
        RLPath = Path.Combine(Path.GetTempPath(), "none.wtf")
        Assert.Empty(loadRealmList())
        Assert.Equal("", readFromFile(RLPath))
    End Sub

    Private Function play(text As String) As String()
        ' /bin/true lets Process.Start run without launching a real game.
        WOWPath = "/bin/true"
        Dim form As New Form1
        form.Show()
        form.ComboBox1.Text = text
        form.Button1.PerformClick()
        Return File.ReadAllLines(RLPath)
    End Function

    <Fact>
    Public Sub PlayWritesChosenRealmActive()
        realmFile("set realmlist a.org" & vbCrLf & ";set realmlist b.org" & vbCrLf)
        Assert.Equal({";set realmlist a.org", "set realmlist b.org"}, play("b.org"))
        ' This second play reads the file the first one wrote, so b.org is now commented and
        ' new.org is appended as the active line.
        Assert.Equal({";set realmlist a.org", ";set realmlist b.org", "set realmlist new.org"}, play("new.org"))
    End Sub
End Class

Public Class LauncherTests
    Private Sub realmFile(text As String)
        RLPath = Path.GetTempFileName()
        File.WriteAllText(RLPath, text)
    End Sub

    <Fact>
    Public Sub LoadsRealmsAndActiveRealm()
        realmFile(";set realmlist a.org" & vbCrLf & "set realmlist b.org" & vbCrLf & ";set realmlist xy" & vbCrLf & ";SET realmlist c.org" & vbCrLf)
        Assert.Equal({"a.org", "b.org", "c.org"}, loadRealmList())
        Assert.Equal("b.org", currentRealm)
        realmFile("set realmlist sunset.org" & vbLf & ";set realmlist a.org" & vbLf)
        Assert.Equal({"sunset.org", "a.org"}, loadRealmList())
        Assert.Equal("sunset.org", currentRealm)
        RLPath = Path.Combine(Path.GetTempPath(), "none.wtf")
        Assert.Empty(loadRealmList())
    End Sub
End Class

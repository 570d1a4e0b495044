''' <summary>
''' Lets the user pick or type a realm from the realm list file, then rewrites that file so only the
''' chosen realm is active, starts the game and closes. The click handler relies on realmlist having
''' been filled during Load.
''' </summary>
Public Class Form1
    Inherits Form
    Friend WithEvents ComboBox1 As New ComboBox With {.Width = 200}
    Friend WithEvents Button1 As New Button With {.Text = "Play", .Left = 210}

    Public Sub New()
        Text = "wowLauncher"
        Controls.AddRange({ComboBox1, Button1})
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles Me.Load
        realmlist = loadRealmList()
        ComboBox1.Items.AddRange(realmlist)
        ComboBox1.Text = currentRealm
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        currentRealm = ComboBox1.Text
        If Not searchInArray(realmlist, currentRealm) Then
            ' Growing to realmlist.Length adds one slot (2 entries become 3), so the typed realm
            ' goes at the last index.
            ReDim Preserve realmlist(realmlist.Length)
            realmlist(realmlist.Length - 1) = currentRealm
        End If
        Dim lines As String() = New String(realmlist.Length - 1) {}
        For i As Integer = 0 To realmlist.Length - 1
            ' Only the chosen realm's line stays uncommented; each other realm gets a ';' prefix,
            ' so all realms are kept but one is active.
            lines(i) = If(realmlist(i) = currentRealm, "", ";") & "set realmlist " & realmlist(i)
        Next
        ' The file is written before the game starts, so the game sees the new active realm.
        saveToFile(lines, RLPath)
        Process.Start(WOWPath)
        Close()
    End Sub
End Class

' Keeps the realm list from realmlist.wtf beside the executable in shared module fields.
' loadRealmList reads the file through readFromFile and collects each line mentioning realmlist.
' The last such line without a semicolon is also stored in currentRealm.
Imports System.IO

Module Module1
    Public realmlist As String()
    Public currentRealm As String
    Public RLPath As String = Application.StartupPath & "\realmlist.wtf"
    Public WOWPath As String = Application.StartupPath & "\wow.exe"

    Public Sub saveToFile(ByVal textarray As String(), ByVal filename As String)
        System.IO.File.WriteAllLines(filename, textarray)
    End Sub

    Public Function readFromFile(ByVal filename As String) As String
        Dim fileContent As String
        If File.Exists(filename) Then
            Dim wowConfigFile As FileStream = File.Open(filename, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            If File.Exists(filename) Then
                Dim oReader As System.IO.StreamReader = New System.IO.StreamReader(wowConfigFile)
                fileContent = oReader.ReadToEnd()
                oReader.Close()
                wowConfigFile.Close()
            End If
            Return fileContent
        End If
        ' A missing file yields an empty string, which splits into one blank line and so gives an
        ' empty list.
        Return ""
    End Function

    Public Function loadRealmList()
        Dim counter As Integer = 0
        ' Lines split on LF; Trim drops a CR.
        Dim wowConfigLines As String() = Split(readFromFile(RLPath), vbLf)
        ' Sized one past the line count so every match fits; the ReDim below cuts it to the count,
        ' and zero matches gives an empty array.
        Dim realms As String() = New String(wowConfigLines.Length) {}
        For Each line In wowConfigLines
            If line.ToLower.Contains("realmlist") Then
                If Not line.Contains(";") Then
                    currentRealm = line.ToLower.Replace("set ", "").Replace("realmlist ", "").Trim
                End If
                line = line.ToLower.Replace("set ", "").Replace("realmlist", "").Replace(";", "").Trim
                ' For example, "set realmlist abc;" becomes "abc" and is kept; entries of two
                ' characters or fewer are dropped.
                If line.Length > 2 Then
                    realms(counter) = line
                    counter += 1
                End If
            End If
        Next
        ReDim Preserve realms(counter - 1)
        Return realms
    End Function

    Public Function searchInArray(ByVal array As String(), ByVal value As String)
        For Each s As String In array
            ' The match is exact and case-sensitive, while loadRealmList stores entries in
            ' lowercase.
            If s = value Then
                Return True
            End If
        Next
        Return False
    End Function

End Module

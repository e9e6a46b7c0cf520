Imports System.IO

''' <summary>
''' Reads and writes the console's INI files, Settings.ini and CueList.cue, in the Windows profile
''' format: [Section] lines and Key=Value lines. Section and key names match whatever their case,
''' and so does the file's name, so "settings.ini" and "Settings.ini" are the same file.
''' </summary>
Public Module INIAccess

    ''' <summary>
    ''' Returns the value of Key in [Section] of File, or Default when the file, the section or the
    ''' key is missing.
    ''' </summary>
    Public Function INIRead(ByVal File As String, ByVal Section As String, ByVal Key As String, Optional ByVal [Default] As String = "") As String
        Dim Lines As List(Of String) = ReadLines(File)
        Dim Index As Integer = FindKey(Lines, Section, Key)
        If Index = -1 Then Return [Default]
        Return Lines(Index).Substring(Lines(Index).IndexOf("=") + 1).Trim()
    End Function

    ''' <summary>
    ''' Sets Key in [Section] of File to Value, adding the file, the section or the key when
    ''' missing. Every other line stays as it was.
    ''' </summary>
    Public Sub INIWrite(ByVal File As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim Lines As List(Of String) = ReadLines(File)
        Dim Index As Integer = FindKey(Lines, Section, Key)
        If Index <> -1 Then
            Lines(Index) = Key & "=" & Value
        Else
            Index = FindSection(Lines, Section)
            If Index = -1 Then
                Lines.Add("[" & Section & "]")
                Lines.Add(Key & "=" & Value)
            Else
                ' A new key goes after the last line of its section that is not blank.
                Dim Last As Integer = Index
                For i As Integer = Index + 1 To Lines.Count - 1
                    If Lines(i).Trim().StartsWith("[") Then Exit For
                    If Lines(i).Trim() <> "" Then Last = i
                Next
                Lines.Insert(Last + 1, Key & "=" & Value)
            End If
        End If
        System.IO.File.WriteAllLines(FindFile(File), Lines.ToArray())
    End Sub

    ''' <summary>
    ''' Removes Key from [Section] of File, or with no Key the whole section.
    ''' </summary>
    Public Sub INIDelete(ByVal File As String, ByVal Section As String, Optional ByVal Key As String = Nothing)
        Dim Lines As List(Of String) = ReadLines(File)
        If Key Is Nothing Then
            Dim Index As Integer = FindSection(Lines, Section)
            If Index = -1 Then Exit Sub
            Lines.RemoveAt(Index)
            While Index < Lines.Count AndAlso Not Lines(Index).Trim().StartsWith("[")
                Lines.RemoveAt(Index)
            End While
        Else
            Dim Index As Integer = FindKey(Lines, Section, Key)
            If Index = -1 Then Exit Sub
            Lines.RemoveAt(Index)
        End If
        System.IO.File.WriteAllLines(FindFile(File), Lines.ToArray())
    End Sub

    ''' <summary>
    ''' The file as it is on disk when one exists under any case of its name, else File itself.
    ''' </summary>
    Private Function FindFile(ByVal File As String) As String
        If System.IO.File.Exists(File) Then Return File
        Dim Folder As String = Path.GetDirectoryName(File)
        If Directory.Exists(Folder) Then
            For Each Existing As String In Directory.GetFiles(Folder)
                If String.Equals(Path.GetFileName(Existing), Path.GetFileName(File), StringComparison.OrdinalIgnoreCase) Then Return Existing
            Next
        End If
        Return File
    End Function

    Private Function ReadLines(ByVal File As String) As List(Of String)
        File = FindFile(File)
        If Not System.IO.File.Exists(File) Then Return New List(Of String)
        Return New List(Of String)(System.IO.File.ReadAllLines(File))
    End Function

    Private Function FindSection(ByVal Lines As List(Of String), ByVal Section As String) As Integer
        Dim Header As String = "[" & Section & "]"
        For i As Integer = 0 To Lines.Count - 1
            If String.Equals(Lines(i).Trim(), Header, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Function FindKey(ByVal Lines As List(Of String), ByVal Section As String, ByVal Key As String) As Integer
        Dim Index As Integer = FindSection(Lines, Section)
        If Index = -1 Then Return -1
        For i As Integer = Index + 1 To Lines.Count - 1
            If Lines(i).Trim().StartsWith("[") Then Exit For
            Dim Equals As Integer = Lines(i).IndexOf("=")
            If Equals > 0 AndAlso String.Equals(Lines(i).Substring(0, Equals).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

End Module

Imports System.IO

''' <summary>
''' Reads and writes a classic INI text file of [section] lines and key=value lines.
''' </summary>
Public Class INIAccess

    ''' <summary>
    ''' Returns the key's value, or "" when the file, the section or the key is missing.
    ''' </summary>
    Public Shared Function ReadIniValue(ByVal Path As String, ByVal Section As String, ByVal Key As String) As String
        If Not File.Exists(Path) Then Return ""
        Dim InSection As Boolean = False
        For Each Line As String In File.ReadAllLines(Path)
            Dim T As String = Line.Trim()
            If SectionName(T) IsNot Nothing Then
                InSection = SameName(SectionName(T), Section)
            ElseIf InSection AndAlso SameName(KeyName(T), Key) Then
                Return T.Substring(T.IndexOf("=") + 1).Trim()
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Sets the key's value, adding the file, the section or the key as needed; every other line
    ''' is kept.
    ''' </summary>
    Public Shared Sub WriteIniValue(ByVal Path As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim Lines As New List(Of String)
        If File.Exists(Path) Then Lines.AddRange(File.ReadAllLines(Path))
        Dim InSection As Boolean = False
        ' The line after the section's last key=value line, or -1 while the section is not found.
        Dim InsertAt As Integer = -1
        For I As Integer = 0 To Lines.Count - 1
            Dim T As String = Lines(I).Trim()
            If SectionName(T) IsNot Nothing Then
                InSection = SameName(SectionName(T), Section)
                If InSection Then InsertAt = I + 1
            ElseIf InSection AndAlso KeyName(T) IsNot Nothing Then
                If SameName(KeyName(T), Key) Then
                    Lines(I) = Key & "=" & Value
                    File.WriteAllLines(Path, Lines)
                    Exit Sub
                End If
                InsertAt = I + 1
            End If
        Next
        If InsertAt < 0 Then
            Lines.Add("[" & Section & "]")
            InsertAt = Lines.Count
        End If
        Lines.Insert(InsertAt, Key & "=" & Value)
        File.WriteAllLines(Path, Lines)
    End Sub

    ''' <summary>The name of a [section] line, or Nothing for any other line.</summary>
    Private Shared Function SectionName(ByVal T As String) As String
        If T.StartsWith("[") And T.EndsWith("]") Then Return T.Substring(1, T.Length - 2).Trim()
        Return Nothing
    End Function

    ''' <summary>The key of a key=value line, or Nothing for any other line.</summary>
    Private Shared Function KeyName(ByVal T As String) As String
        If T.Contains("=") Then Return T.Substring(0, T.IndexOf("=")).Trim()
        Return Nothing
    End Function

    Private Shared Function SameName(ByVal A As String, ByVal B As String) As Boolean
        Return String.Equals(A, B, StringComparison.OrdinalIgnoreCase)
    End Function

End Class

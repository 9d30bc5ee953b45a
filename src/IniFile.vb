Imports System.IO
Imports System.Text

''' <summary>
''' Plain managed INI reading and writing (UTF-8), used by GetINI and WriteINI in Module1.
''' </summary>
Public Class IniFile

    ''' <summary>
    ''' The value of Key in [Section], or "" when the file, section or key is missing.
    ''' </summary>
    Public Function INIRead(ByVal FileName As String, ByVal Section As String, ByVal Key As String) As String
        If Not File.Exists(FileName) Then Return ""
        Dim InSection As Boolean = False
        For Each Line As String In File.ReadAllLines(FileName, Encoding.UTF8)
            Dim T As String = Line.Trim()
            If T.StartsWith("[") AndAlso T.EndsWith("]") Then
                InSection = String.Equals(T.Substring(1, T.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase)
            ElseIf InSection AndAlso T.Contains("=") Then
                Dim P As Integer = T.IndexOf("="c)
                If String.Equals(T.Substring(0, P).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then
                    Return T.Substring(P + 1).Trim()
                End If
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Sets Key in [Section] to Value, creating the file, the section or the key when missing.
    ''' </summary>
    Public Sub INIWrite(ByVal FileName As String, ByVal Section As String, ByVal Key As String, ByVal Value As String)
        Dim Lines As New List(Of String)
        If File.Exists(FileName) Then Lines.AddRange(File.ReadAllLines(FileName, Encoding.UTF8))
        Dim SectionEnd As Integer = -1
        Dim InSection As Boolean = False
        For i As Integer = 0 To Lines.Count - 1
            Dim T As String = Lines(i).Trim()
            If T.StartsWith("[") AndAlso T.EndsWith("]") Then
                If InSection Then Exit For
                InSection = String.Equals(T.Substring(1, T.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase)
                If InSection Then SectionEnd = i + 1
            ElseIf InSection Then
                If T.Contains("=") AndAlso String.Equals(T.Substring(0, T.IndexOf("="c)).Trim(), Key, StringComparison.OrdinalIgnoreCase) Then
                    Lines(i) = Key & "=" & Value
                    File.WriteAllLines(FileName, Lines.ToArray(), New UTF8Encoding(False))
                    Exit Sub
                End If
                If T <> "" Then SectionEnd = i + 1
            End If
        Next
        If SectionEnd < 0 Then
            Lines.Add("[" & Section & "]")
            SectionEnd = Lines.Count
        End If
        Lines.Insert(SectionEnd, Key & "=" & Value)
        File.WriteAllLines(FileName, Lines.ToArray(), New UTF8Encoding(False))
    End Sub

End Class

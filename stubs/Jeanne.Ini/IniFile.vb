' Stand-in for the Jeanne.Ini INI library, which no package registry serves: only the members
' that tiseiTimer calls. It reads [section] lines and key=value lines of a Shift_JIS file.
Public Class IniFile

    Private ReadOnly Values As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(ByVal path As String)
        Dim section As String = ""
        For Each line As String In IO.File.ReadAllLines(path, Text.Encoding.GetEncoding("Shift_JIS"))
            line = line.Trim()
            If line.StartsWith("[") AndAlso line.EndsWith("]") Then
                section = line.Substring(1, line.Length - 2).Trim()
            ElseIf line.Contains("=") Then
                Values(section & "]" & line.Substring(0, line.IndexOf("=")).Trim()) = line.Substring(line.IndexOf("=") + 1).Trim()
            End If
        Next
    End Sub

    ' A key that is not there reads as "".
    Public Function ReadString(ByVal section As String, ByVal key As String) As String
        Dim value As String = ""
        Values.TryGetValue(section & "]" & key, value)
        Return If(value, "")
    End Function

    ' A key that is not there, or is not a number, reads as 0.
    Public Function ReadInteger(ByVal section As String, ByVal key As String) As Integer
        Dim value As Integer
        Integer.TryParse(ReadString(section, key), value)
        Return value
    End Function

End Class

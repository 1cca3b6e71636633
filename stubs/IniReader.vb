' Stand-in for the outside ini-file reader Org.Mentalis.Files.IniReader, which no registry serves.
' A small managed replacement with only the members that src/ calls. Every call reads or writes
' the file at once, since several readers open the same file; section and key names match
' without regard to case, as in Windows ini files. A missing file or key gives the default.
Imports System.IO

Namespace Org.Mentalis.Files

    Public Class IniReader

        Public Property Filename As String
        Public Property Section As String

        Public Sub New(ByVal file As String)
            Filename = file
        End Sub

        Public Function ReadString(ByVal key As String) As String
            Return ReadString(Section, key, "")
        End Function

        Public Function ReadString(ByVal section As String, ByVal key As String) As String
            Return ReadString(section, key, "")
        End Function

        Public Function ReadString(ByVal section As String, ByVal key As String, ByVal defVal As String) As String
            Dim lines As List(Of String) = ReadLines()
            Dim i As Integer = FindKey(lines, section, key)
            If i < 0 Then Return defVal
            ' A value wrapped in quotes keeps its quotes here, whereas the Windows profile
            ' functions that the Mentalis reader wraps drop the enclosing quotes.
            Return lines(i).Substring(lines(i).IndexOf("="c) + 1).Trim()
        End Function

        Public Function ReadInteger(ByVal section As String, ByVal key As String, ByVal defVal As Integer) As Integer
            Dim result As Integer
            ' A value with trailing non-digits, such as "12px", gives the default here, whereas
            ' GetPrivateProfileInt, which the Mentalis reader calls, returns its leading digits,
            ' 12.
            If Integer.TryParse(ReadString(section, key, ""), result) Then Return result
            Return defVal
        End Function

        Public Sub Write(ByVal section As String, ByVal key As String, ByVal value As Object)
            Dim lines As List(Of String) = ReadLines()
            Dim text As String = key & "=" & Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
            Dim i As Integer = FindKey(lines, section, key)
            If i >= 0 Then
                lines(i) = text
            Else
                Dim s As Integer = FindSection(lines, section)
                If s < 0 Then
                    lines.Add("[" & section & "]")
                    lines.Add(text)
                Else
                    ' after the last key of the section
                    Dim last As Integer = s
                    For j As Integer = s + 1 To lines.Count - 1
                        If lines(j).Trim().StartsWith("[") Then Exit For
                        If lines(j).Trim() <> "" Then last = j
                    Next
                    lines.Insert(last + 1, text)
                End If
            End If
            File.WriteAllLines(Filename, lines.ToArray())
        End Sub

        Private Function ReadLines() As List(Of String)
            If String.IsNullOrEmpty(Filename) OrElse Not File.Exists(Filename) Then Return New List(Of String)
            Return New List(Of String)(File.ReadAllLines(Filename))
        End Function

        Private Shared Function FindSection(ByVal lines As List(Of String), ByVal section As String) As Integer
            For i As Integer = 0 To lines.Count - 1
                If String.Equals(lines(i).Trim(), "[" & section & "]", StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

        Private Shared Function FindKey(ByVal lines As List(Of String), ByVal section As String, ByVal key As String) As Integer
            Dim s As Integer = FindSection(lines, section)
            If s < 0 Then Return -1
            For i As Integer = s + 1 To lines.Count - 1
                Dim line As String = lines(i).Trim()
                If line.StartsWith("[") Then Exit For
                Dim eq As Integer = line.IndexOf("="c)
                If eq > 0 AndAlso String.Equals(line.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Return -1
        End Function

    End Class

End Namespace

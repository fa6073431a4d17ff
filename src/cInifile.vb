''' <summary>Reads one value of an .ini file: [Section] key=value, or Default_Renamed when absent.</summary>
Public Class cInifile
    Public Path As String
    Public Section As String
    Public key As String
    Public Default_Renamed As String

    Public ReadOnly Property Value() As String
        Get
            Dim InSection As Boolean = False
            ' The file is read again on every access; a missing file throws from ReadAllLines
            ' instead of giving the default.
            For Each RawLine As String In IO.File.ReadAllLines(Path)
                Dim Line As String = RawLine.Trim()
                If Line.StartsWith("[") AndAlso Line.EndsWith("]") Then
                    ' Each header resets InSection, so a repeated section is searched again, and
                    ' the first matching key in file order wins.
                    InSection = String.Equals(Line.Substring(1, Line.Length - 2).Trim(), Section, StringComparison.OrdinalIgnoreCase)
                ElseIf InSection AndAlso Line.Contains("=") Then
                    ' Splitting at the first "=" only keeps any later ones in the value: "Name =
                    ' a=b" gives "a=b".
                    Dim Parts() As String = Line.Split(New Char() {"="c}, 2)
                    If String.Equals(Parts(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then Return Parts(1).Trim()
                End If
            Next
            Return Default_Renamed
        End Get
    End Property
End Class

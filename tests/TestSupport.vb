''' <summary>Helpers the tests share: a fresh working database and folders of files to scan.</summary>
Public Module TestSupport

    ''' <summary>A new working database copied from the template, as a new session makes it.</summary>
    Public Function NewDatabase() As SearchDB
        MainLib.gSearchDB = New SearchDB(True)
        Return MainLib.gSearchDB
    End Function

    ''' <summary>A new empty folder under the temp folder.</summary>
    Public Function NewFolder() As String
        Dim p As String = Path.Combine(Path.GetTempPath(), "noclone-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(p)
        Return p
    End Function

    ''' <summary>Writes a file with the given text (folders made as needed) and returns its path.</summary>
    Public Function WriteFile(ByVal folder As String, ByVal name As String, ByVal text As String) As String
        Dim p As String = Path.Combine(folder, name)
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllText(p, text)
        Return p
    End Function

    ''' <summary>The first control of type T inside a control, searched depth first.</summary>
    Public Function FindControl(Of T As Control)(ByVal parent As Control) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T Then Return CType(c, T)
            Dim found As T = FindControl(Of T)(c)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function
End Module

' Part of the Jet stand-in (see OleDb.vb): Jet's own functions that SQLite lacks, under the
' names JetSql.vb gives them, and Jet's text and Excel export ISAMs (Excel through NPOI).
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend Class JetFunctions

        <SqliteFunction(Name:="JetIsNull", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class JetIsNull
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return If(Convert.IsDBNull(args(0)) OrElse args(0) Is Nothing, -1, 0)
            End Function
        End Class

        <SqliteFunction(Name:="JetLeft", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Public Class JetLeft
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If Convert.IsDBNull(args(0)) Then Return DBNull.Value
                Dim s As String = Convert.ToString(args(0))
                ' Jet's Left and Right raise an error for a negative length. Here a negative
                ' length counts as 0, and a length past the end gives the whole string, so
                ' JetLeft('abc', 5) gives 'abc'.
                Return s.Substring(0, Math.Min(s.Length, Math.Max(0, Convert.ToInt32(args(1)))))
            End Function
        End Class

        <SqliteFunction(Name:="JetRight", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Public Class JetRight
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                If Convert.IsDBNull(args(0)) Then Return DBNull.Value
                Dim s As String = Convert.ToString(args(0))
                Dim n As Integer = Math.Min(s.Length, Math.Max(0, Convert.ToInt32(args(1))))
                Return s.Substring(s.Length - n)
            End Function
        End Class

        <SqliteFunction(Name:="JetCStr", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class JetCStr
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                ' A Null argument gives an empty string here, whereas Jet's CStr(Null) is an
                ' error. Numbers are also formatted with the invariant culture, not the system
                ' locale that Jet uses.
                Return Convert.ToString(args(0), Globalization.CultureInfo.InvariantCulture)
            End Function
        End Class

        <SqliteFunction(Name:="JetCDbl", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class JetCDbl
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return Convert.ToDouble(args(0), Globalization.CultureInfo.InvariantCulture)
            End Function
        End Class

        <SqliteFunction(Name:="JetInt", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Public Class JetInt
            Inherits SqliteFunction
            Public Overrides Function Invoke(ByVal args() As Object) As Object
                Return CLng(Math.Floor(Convert.ToDouble(args(0), Globalization.CultureInfo.InvariantCulture)))
            End Function
        End Class
    End Class

    ''' <summary>Jet's external ISAMs that SELECT ... INTO writes: a text (CSV) file or an Excel 8.0 sheet.</summary>
    Friend Class JetExport
        Friend Shared Function Write(ByVal export As JetSql.Export, ByVal rows As OleDbDataReader) As Integer
            Dim database As String = export.Isam.Substring(export.Isam.IndexOf("DATABASE=", StringComparison.OrdinalIgnoreCase) + 9).Replace("\", "/")
            If export.Isam.StartsWith("Text", StringComparison.OrdinalIgnoreCase) Then Return WriteText(IO.Path.Combine(database, export.Target), rows)
            If export.Isam.StartsWith("Excel", StringComparison.OrdinalIgnoreCase) Then Return WriteExcel(database, export.Target, rows)
            Throw New NotSupportedException("Could not find installable ISAM: " & export.Isam)
        End Function

        ''' <summary>A sheet of an .xls workbook (written by NPOI): a header row, then one row a record.</summary>
        Private Shared Function WriteExcel(ByVal path As String, ByVal sheetName As String, ByVal rows As OleDbDataReader) As Integer
            Dim book As NPOI.HSSF.UserModel.HSSFWorkbook
            If IO.File.Exists(path) Then
                Using fs As New IO.FileStream(path, IO.FileMode.Open, IO.FileAccess.Read)
                    book = New NPOI.HSSF.UserModel.HSSFWorkbook(fs)
                End Using
                If book.GetSheet(sheetName) IsNot Nothing Then Throw New InvalidOperationException("Table '" & sheetName & "' already exists.")
            Else
                book = New NPOI.HSSF.UserModel.HSSFWorkbook()
            End If
            Dim sheet As NPOI.SS.UserModel.ISheet = book.CreateSheet(sheetName)
            Dim dateStyle As NPOI.SS.UserModel.ICellStyle = book.CreateCellStyle()
            dateStyle.DataFormat = book.CreateDataFormat().GetFormat("yyyy-mm-dd hh:mm:ss")
            Dim header As NPOI.SS.UserModel.IRow = sheet.CreateRow(0)
            For i As Integer = 0 To rows.FieldCount - 1
                header.CreateCell(i).SetCellValue(rows.GetName(i))
            Next
            Dim n As Integer = 0
            While rows.Read()
                n += 1
                Dim row As NPOI.SS.UserModel.IRow = sheet.CreateRow(n)
                For i As Integer = 0 To rows.FieldCount - 1
                    Dim v As Object = rows.GetValue(i)
                    Dim cell As NPOI.SS.UserModel.ICell = row.CreateCell(i)
                    If TypeOf v Is String Then
                        cell.SetCellValue(CStr(v))
                    ElseIf TypeOf v Is Boolean Then
                        cell.SetCellValue(CBool(v))
                    ElseIf TypeOf v Is Date Then
                        cell.SetCellValue(CDate(v))
                        cell.CellStyle = dateStyle
                    ElseIf Not Convert.IsDBNull(v) Then
                        cell.SetCellValue(Convert.ToDouble(v, Globalization.CultureInfo.InvariantCulture))
                    End If
                Next
            End While
            Using fs As New IO.FileStream(path, IO.FileMode.Create)
                book.Write(fs)
            End Using
            Return n
        End Function

        ''' <summary>A header row of the column names, then one line a row; text in double quotes.</summary>
        Private Shared Function WriteText(ByVal path As String, ByVal rows As OleDbDataReader) As Integer
            Dim n As Integer = 0
            Using w As New IO.StreamWriter(path, False, New Text.UTF8Encoding(False))
                Dim fields As New List(Of String)
                For i As Integer = 0 To rows.FieldCount - 1
                    fields.Add("""" & rows.GetName(i) & """")
                Next
                w.WriteLine(String.Join(",", fields))
                While rows.Read()
                    fields.Clear()
                    For i As Integer = 0 To rows.FieldCount - 1
                        Dim v As Object = rows.GetValue(i)
                        If TypeOf v Is String Then
                            fields.Add("""" & CStr(v).Replace("""", """""") & """")
                        ElseIf TypeOf v Is Date Then
                            fields.Add(CDate(v).ToString("G", Globalization.CultureInfo.CurrentCulture))
                        Else
                            fields.Add(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
                        End If
                    Next
                    w.WriteLine(String.Join(",", fields))
                    n += 1
                End While
            End Using
            Return n
        End Function
    End Class
End Namespace

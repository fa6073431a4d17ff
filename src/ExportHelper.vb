''' <summary>
''' Exports the search results held by MainLib.gSearchDB to Path as CSV, XLS or XML, then offers to
''' open the file. A file already at Path is first renamed to a backup in the same folder. The
''' backup is deleted once the export returns. If any step throws, the error is reported and the
''' backup is moved back over Path.
''' </summary>
Public Class ExportHelper
    Public Enum EnumExportType
        CSV
        XLS
        XML
    End Enum

    Public Shared Sub Export(ByVal Path As String, ByVal ExportType As EnumExportType)
        Dim FileTime As String = ""
        Dim BackupPath As String = ""
        Try
            If My.Computer.FileSystem.FileExists(Path) Then
                ' ToFileTime gives a tick count, so each run makes a distinct backup name, such as
                ' "out.csv." followed by that number.
                FileTime = Now.ToFileTime
                BackupPath = Path & "." & FileTime
                ' RenameFile takes a bare name, so only the part after the last separator plus the
                ' suffix is passed, which keeps the backup beside the original at BackupPath.
                My.Computer.FileSystem.RenameFile(Path, Path.Substring(Path.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1) & "." & FileTime)
            End If
            Select Case ExportType
                Case EnumExportType.CSV, EnumExportType.XLS
                    MainLib.gSearchDB.ExportResult(Path, ExportType)
                Case EnumExportType.XML
                    Dim dt As DataTable = MainLib.gSearchDB.ExportDataTable()
                    dt.WriteXml(Path)
            End Select
            ' The backup goes only after the chosen export branch returned without throwing.
            If My.Computer.FileSystem.FileExists(BackupPath) Then
                My.Computer.FileSystem.DeleteFile(BackupPath, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If
            If MsgBox(String.Format("Export to {0} Completed!{1}Do you want to open it?", Path, vbCrLf), CType(MsgBoxStyle.Information + MsgBoxStyle.YesNo, MsgBoxStyle)) = MsgBoxResult.Yes Then
                System.Diagnostics.Process.Start(Path)
            End If
        Catch ex As Exception
            ExpHelper.ErrorReport(ex, "")
            ' On failure the renamed original is moved back to Path, over what the export left.
            If My.Computer.FileSystem.FileExists(BackupPath) Then
                My.Computer.FileSystem.MoveFile(BackupPath, Path, True)
            End If
        End Try
    End Sub
End Class

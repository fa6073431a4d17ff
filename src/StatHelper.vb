''' <summary>
''' Keeps two single-row statistics tables, an all-time one and a monthly one, each saved as its own
''' XML file. No counts are held in memory: every call reads the file, changes row 0 and writes the
''' whole file back. Each Store method runs ValidateXML first, which replaces a missing or
''' unreadable file with a zeroed one. It then adds to the all-time row and calls CheckMonth before
''' adding to the monthly row. Columns are reached by the integer value of an ItemType member.
''' </summary>
Public Class StatHelper

    ''' <summary>
    ''' Cutting at the last directory separator drops the final folder of the per-user application data path,
    ''' so the file sits one level above it.
    ''' </summary>
    Private Shared AccumXMLPath As String = _
    My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData.Substring(0, My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData.LastIndexOf(IO.Path.DirectorySeparatorChar)) & "\stat.xml"
    ''' <summary>
    ''' Same parent folder as AccumXMLPath, so the two files always sit side by side and differ only
    ''' in name.
    ''' </summary>
    Private Shared MonthlyXMLPath As String = _
    My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData.Substring(0, My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData.LastIndexOf(IO.Path.DirectorySeparatorChar)) & "\monthlystat.xml"

    ''' <summary>
    ''' Each member's value is used as a column index: NumOfDupe is 0 and Month is 6. Both tables
    ''' must keep their columns in this order. Month exists only in the monthly table.
    ''' </summary>
    Public Enum ItemType
        NumOfDupe
        SizeOfDupe
        NumOfRemove
        SizeOfRemove
        NumOfMark
        StatID
        Month
    End Enum

    ''' <summary>
    ''' CheckMonth must run before the monthly update. If the stored month is March and the call
    ''' comes in April with 2 duplicates, the monthly counts are first reset to 0 and then become 2,
    ''' while the all-time count still grows by 2.
    ''' </summary>
    Public Shared Sub StoreDupeStat(ByVal NumOfDupe As Integer, ByVal SizeOfDupe As Long)
        ValidateXML()
        Dim dt As New Stat.DtstatDataTable
        dt.ReadXml(AccumXMLPath)
        ' The cell value is an Object, so += is resolved at run time against the column's stored
        ' type.
        dt.Rows(0)(ItemType.NumOfDupe) += NumOfDupe
        dt.Rows(0)(ItemType.SizeOfDupe) += SizeOfDupe
        dt.WriteXml(AccumXMLPath)
        dt.Dispose()

        CheckMonth()

        Dim mdt As New Stat.DtMonthlyStatDataTable
        mdt.ReadXml(MonthlyXMLPath)
        mdt.Rows(0)(ItemType.NumOfDupe) += NumOfDupe
        mdt.Rows(0)(ItemType.SizeOfDupe) += SizeOfDupe
        mdt.WriteXml(MonthlyXMLPath)
        mdt.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same read-add-write order as StoreDupeStat, but for the remove columns.
    ''' </summary>
    Public Shared Sub StoreRemoveStat(ByVal NumOfRemove As Integer, ByVal SizeofRemove As Long)
        ValidateXML()
        Dim dt As New Stat.DtstatDataTable
        dt.ReadXml(AccumXMLPath)
        dt.Rows(0)(ItemType.NumOfRemove) += NumOfRemove
        dt.Rows(0)(ItemType.SizeOfRemove) += SizeofRemove
        dt.WriteXml(AccumXMLPath)
        dt.Dispose()

        CheckMonth()

        Dim mdt As New Stat.DtMonthlyStatDataTable
        mdt.ReadXml(MonthlyXMLPath)
        mdt.Rows(0)(ItemType.NumOfRemove) += NumOfRemove
        mdt.Rows(0)(ItemType.SizeOfRemove) += SizeofRemove
        mdt.WriteXml(MonthlyXMLPath)
        mdt.Dispose()
    End Sub

    ''' <summary>
    ''' Only the count column exists for marks; there is no size to add.
    ''' </summary>
    Public Shared Sub StoreMarkStat(ByVal NumOfMark As Integer)
        ValidateXML()
        Dim dt As New Stat.DtstatDataTable
        dt.ReadXml(AccumXMLPath)
        dt.Rows(0)(ItemType.NumOfMark) += NumOfMark
        dt.WriteXml(AccumXMLPath)
        dt.Dispose()

        CheckMonth()

        Dim mdt As New Stat.DtMonthlyStatDataTable
        mdt.ReadXml(MonthlyXMLPath)
        mdt.Rows(0)(ItemType.NumOfMark) += NumOfMark
        mdt.WriteXml(MonthlyXMLPath)
        mdt.Dispose()
    End Sub

    ''' <summary>
    ''' Overwrites the stored month without zeroing any count, unlike the rollover in CheckMonth.
    ''' </summary>
    Public Shared Sub StoreMonth(ByVal Month As Integer)
        ValidateXML()
        Dim mdt As New Stat.DtMonthlyStatDataTable
        mdt.ReadXml(MonthlyXMLPath)
        mdt.Rows(0)(ItemType.Month) = Month
        mdt.WriteXml(MonthlyXMLPath)
        mdt.Dispose()
    End Sub


    ''' <summary>
    ''' Returns False when the file is missing or unreadable, or has no first row. The monthly file
    ''' also fails if its Month column cannot be read as an Integer.
    ''' </summary>
    Public Shared Function XMLValid(ByVal Monthly As Boolean) As Boolean
        ' IIf evaluates both paths, which is harmless here because both are plain fields.
        Dim checkFilePath As String = _
        CType(IIf(Monthly = True, MonthlyXMLPath, AccumXMLPath), String)
        If My.Computer.FileSystem.FileExists(checkFilePath) = False Then Return False

        Dim FirstRow As DataRow, MonthNumber As Integer
        Try
            If Monthly = False Then
                Dim st As New Stat.DtstatDataTable
                st.ReadXml(checkFilePath)
                ' The value read here is discarded. The read exists only to throw when row 0 is
                ' missing.
                FirstRow = st.Rows(0)
            Else
                Dim mst As New Stat.DtMonthlyStatDataTable
                mst.ReadXml(checkFilePath)
                ' The assignment throws when the row is missing or Month cannot be converted to
                ' Integer, and that sends control to Return False.
                MonthNumber = mst.Rows(0)(ItemType.Month)
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Shared Sub CreateXMLFile(ByVal Monthly As Boolean)
        If Monthly = False Then
            Dim st As New Stat.DtstatDataTable
            ' Six zeros fill every column of the all-time table, StatID included.
            st.Rows.Add(0, 0, 0, 0, 0, 0)
            st.WriteXml(AccumXMLPath)
        Else
            Dim mst As New Stat.DtMonthlyStatDataTable
            ' The current month is stored so that the next CheckMonth does not reset the counts it
            ' has just created.
            mst.Rows.Add(0, 0, 0, 0, 0, 0, Now.Month)
            mst.WriteXml(MonthlyXMLPath)
        End If
    End Sub

    ''' <summary>
    ''' An invalid file is overwritten, so any counts it held are lost. The two files are checked
    ''' and rebuilt independently.
    ''' </summary>
    Public Shared Sub ValidateXML()
        If Not XMLValid(True) Then CreateXMLFile(True)
        If Not XMLValid(False) Then CreateXMLFile(False)
    End Sub

    Public Shared Sub CheckMonth()
        ValidateXML()
        Dim mdt As New Stat.DtMonthlyStatDataTable
        mdt.ReadXml(MonthlyXMLPath)
        ' Only the month number is compared, not the year. Counts stored in May are still kept if
        ' the next call comes in May of a later year.
        If mdt.Rows(0)(ItemType.Month) <> Now.Month Then
            submitStat()
            mdt.Rows(0)(ItemType.Month) = Now.Month
            ' The counts are reset. StatID is left as it was.
            mdt.Rows(0)(ItemType.NumOfDupe) = 0
            mdt.Rows(0)(ItemType.SizeOfDupe) = 0
            mdt.Rows(0)(ItemType.NumOfRemove) = 0
            mdt.Rows(0)(ItemType.SizeOfRemove) = 0
            mdt.Rows(0)(ItemType.NumOfMark) = 0
            mdt.WriteXml(MonthlyXMLPath)
        End If
        mdt.Dispose()
    End Sub

    Shared Function submitStat() As Integer
        Return 0
    End Function

    ''' <summary>
    ''' Results come back through ByRef parameters. CheckMonth is not called because the all-time
    ''' totals never roll over.
    ''' </summary>
    Public Shared Sub GetAccumStat(ByRef NumOfDupe As Integer, ByRef SizeOfDupe As Long, ByRef NumOfRemove As Integer, ByRef SizeOfRemove As Long, _
                              ByRef NumOfMark As Integer)
        ValidateXML()
        Dim dt As New Stat.DtstatDataTable
        dt.ReadXml(AccumXMLPath)
        NumOfDupe = dt.Rows(0)(ItemType.NumOfDupe)
        SizeOfDupe = dt.Rows(0)(ItemType.SizeOfDupe)
        NumOfRemove = dt.Rows(0)(ItemType.NumOfRemove)
        SizeOfRemove = dt.Rows(0)(ItemType.SizeOfRemove)
        NumOfMark = dt.Rows(0)(ItemType.NumOfMark)
        dt.Dispose()
    End Sub

    Public Shared Sub GetMonthlyStat(ByRef NumOfDupe As Integer, ByRef SizeOfDupe As Long, ByRef NumOfRemove As Integer, ByRef SizeOfRemove As Long, _
                                ByRef NumOfMark As Integer)
        ValidateXML()
        ' Running the rollover first means a stale month reports zeros rather than the previous
        ' month's counts.
        CheckMonth()
        Dim mdt As New Stat.DtMonthlyStatDataTable
        mdt.ReadXml(MonthlyXMLPath)
        NumOfDupe = mdt.Rows(0)(ItemType.NumOfDupe)
        SizeOfDupe = mdt.Rows(0)(ItemType.SizeOfDupe)
        NumOfRemove = mdt.Rows(0)(ItemType.NumOfRemove)
        SizeOfRemove = mdt.Rows(0)(ItemType.SizeOfRemove)
        NumOfMark = mdt.Rows(0)(ItemType.NumOfMark)
        mdt.Dispose()
    End Sub

End Class

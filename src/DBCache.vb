''' <summary>
''' Page cache of the virtual-mode result grid: rows are read from SearchDB a page at a time
''' (GetPageOfData) and the two pages last used are kept.
''' </summary>
Public Class DBCache
    Private ReadOnly mDB As SearchDB
    Private ReadOnly mPageSize As Integer
    Private ReadOnly mPages As New Dictionary(Of Integer, DataTable)
    Private ReadOnly mRecent As New List(Of Integer)

    Public Sub New(ByVal DB As SearchDB, ByVal PageSize As Integer)
        mDB = DB
        mPageSize = PageSize
    End Sub

    Private Function GetPage(ByVal RowIndex As Integer) As DataTable
        Dim PageIndex As Integer = RowIndex \ mPageSize
        Dim Page As DataTable = Nothing
        If Not mPages.TryGetValue(PageIndex, Page) Then
            Page = mDB.GetPageOfData(PageIndex * mPageSize, mPageSize)
            mPages(PageIndex) = Page
        End If
        mRecent.Remove(PageIndex)
        mRecent.Add(PageIndex)
        If mRecent.Count > 2 Then
            mPages.Remove(mRecent(0))
            mRecent.RemoveAt(0)
        End If
        Return Page
    End Function

    ''' <summary>The value of a grid cell; Nothing past the end of the result.</summary>
    Public Function RetrieveElement(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Object
        Dim Page As DataTable = GetPage(RowIndex)
        Dim r As Integer = RowIndex Mod mPageSize
        If Page Is Nothing OrElse r >= Page.Rows.Count OrElse ColumnIndex >= Page.Columns.Count Then Return Nothing
        Return Page.Rows(r)(ColumnIndex)
    End Function

    ''' <summary>Sets a cached cell (the Marked tick) after the grid has written it to the database.</summary>
    Public Sub InvalidateCell(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer, ByVal Value As Boolean)
        Dim Page As DataTable = Nothing
        If mPages.TryGetValue(RowIndex \ mPageSize, Page) AndAlso RowIndex Mod mPageSize < Page.Rows.Count Then
            Page.Rows(RowIndex Mod mPageSize)(ColumnIndex) = Value
        End If
    End Sub

    ''' <summary>Drops every cached page, so the next read comes from the database.</summary>
    Public Sub Invalidate()
        mPages.Clear()
        mRecent.Clear()
    End Sub
End Class

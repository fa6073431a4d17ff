Imports System.ComponentModel
Imports System.IO
Imports BigramClustering
Public Class DuplicateComparer

    Private mSearchDB As SearchDB
    Private Const NotDupe As Integer = -1
    Private Const StdBufferSz As Integer = 2 * 1024 * 1024

    Private Const errRead As Short = -3

    ''' <summary>
    ''' Compares files one size group at a time. After cancellation the remaining sizes are skipped,
    ''' not compared.
    ''' </summary>
    Public Sub CompareAllFileContents(ByVal worker As BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim dt_row As DataRow
        Dim dtDupeSearch As Data.DataTable
        Dim FileSizeGroup As DataTable
        ' Passed ByRef, so group IDs keep increasing across size groups.
        Dim dupeGroupID As Long

        dtDupeSearch = mSearchDB.GetFileSizes

        For Each dt_row In dtDupeSearch.Rows
            If worker.CancellationPending Then
                e.Cancel = True
            Else
                FileSizeGroup = mSearchDB.GetFileSizeGroup(CLng(dt_row("FileSize")))
                CompareFileContent(FileSizeGroup, dupeGroupID)
                mSearchDB.UpdateDupeGroups(FileSizeGroup)
                FileSizeGroup = Nothing
            End If
        Next

    End Sub

    ''' <summary>
    ''' Groups mails whose bodies match ignoring case. IDs start at FirstGroupID, and a mail joins only
    ''' the first group it matches. With FirstGroupID 10 and bodies A, B, A, both A mails get 10, B
    ''' stays -1, and the next ID is 11.
    ''' </summary>
    Public Sub CompareMailContents(ByRef MailItems() As EmailProp, ByVal FirstGroupID As Integer)
        Dim n As Integer
        Dim GroupID As Integer

        GroupID = FirstGroupID
        n = MailItems.Length


        For i As Integer = 0 To n - 1
            Dim GroupSize As Integer = 1
            If MailItems(i).SameAs = NotDupe Then
                For j As Integer = i To n - 1
                    If Not i = j AndAlso MailItems(j).SameAs = NotDupe AndAlso MailItems(i).MailBody.ToLower = MailItems(j).MailBody.ToLower Then
                        MailItems(i).SameAs = GroupID

                        MailItems(j).SameAs = GroupID
                        GroupSize += 1
                    End If
                Next j
            End If
            ' Advances by the number of extra members, so a batch of n mails never uses IDs at or
            ' above FirstGroupID + n.
            GroupID += (GroupSize - 1)
        Next i

    End Sub
    ''' <summary>
    ''' Walks the body-size groups from 1 upward and stops at the first empty group, so group
    ''' numbers must be consecutive.
    ''' </summary>
    Public Sub CompareEmail(ByVal worker As BackgroundWorker, ByVal postscan As Boolean, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim SearchArg As SearchEngine.SearchArgs
        SearchArg = CType(e.Argument, SearchEngine.SearchArgs)
        Dim OL As OLHelper = New OLHelper()

        'our strategy is to group mails with the same body size together, eventually, they will be delivered in batch.
        'For each batch of group, we bring the MailBody into the RAM

        Dim Wrapper As MAPIPROPLib.MAPIPropWrapper = New MAPIPROPLib.MAPIPropWrapperClass
        Dim nCount As Integer = mSearchDB.GetSuspectedDupeEmailCriteria()
        Dim nMoveNext As Boolean = True
        Dim GroupID As Integer = 1
        Dim NumEntries As Integer = 0


        While nMoveNext

            Dim dtMailItems As DataTable = mSearchDB.GetEmailItems(GroupID)
            If dtMailItems.Rows.Count > 0 Then
                ' All mails in a group share one body size, so the first mail's length labels the
                ' group.
                worker.ReportProgress(CInt(GroupID / nCount * 100), "Comparing groups with mail body size = " & OL.GetMailBody(CType(dtMailItems.Rows(0)("EntryID"), String)).Length)
                Dim cItems As Integer = dtMailItems.Rows.Count
                Dim MailItems(cItems - 1) As EmailProp
                Dim IsTargetCount As Boolean = False
                For i As Integer = 0 To cItems - 1
                    Dim recID As String
                    Dim IsTarget As Boolean
                    recID = CStr(dtMailItems.Rows(i)("EntryID"))
                    IsTarget = CBool(dtMailItems.Rows(i)("IsTarget"))
                    IsTargetCount = IsTargetCount Or IsTarget
                    MailItems(i).EntryID = recID
                    MailItems(i).IsTarget = IsTarget


                    MailItems(i).MailBody = OL.GetMailBody(recID)
                    MailItems(i).SameAs = NotDupe
                Next
                ' Comparison runs only when the batch has two or more mails and at least one
                ' search target.
                If MailItems.Length > 1 And IsTargetCount Then
                    CompareMailContents(MailItems, NumEntries)
                End If
                ' NumEntries grows by the batch size even when nothing is compared, so ID ranges
                ' of batches never overlap.
                NumEntries += cItems
                mSearchDB.UpdateMailDupes(MailItems)
            Else
                nMoveNext = False
            End If
            GroupID += 1
        End While
        Wrapper.Uninitialize()
        mSearchDB.UpdateAllDupeMails(worker)

    End Sub
    ''' <summary>
    ''' Main file pass. Suspect rows are read in pages of nYield rows ordered by DupeCriteriaID, and
    ''' consecutive rows with the same DupeCriteriaID form one candidate group. The group is
    ''' compared and saved when the ID changes and at the end of each page.
    ''' </summary>
    Public Sub CompareAllFileContents3(ByVal worker As BackgroundWorker, ByVal PostScan As Boolean, Optional ByVal e As DoWorkEventArgs = Nothing)
        Dim dtSuspects As DataTable
        Dim SearchArg As SearchEngine.SearchArgs
        Dim FirstCriteriaID As Integer = 1
        Dim isNTFS As Boolean
        Dim seconds As Long
        Dim nPercentComplete As Integer
        Dim ts As TimeSpan

        Dim FileSize2 As String
        Dim IndexHigh As Integer

        Dim nRowsRead As Long = 0
        Dim dtResult As DataTable = mSearchDB.GetSuspectedDupeCriteria()
        Dim dt_row As DataRow
        Dim nMoveNext As Boolean = True
        Dim nYield As Integer = 1000
        Dim nPercentCompleteLast As Integer = 0
        Dim nCriteriaGroup As Integer = 1

        Dim nFilesComparedPreviously As Long


        Dim nCount As Long = mSearchDB.GetNumberOfAllSuspectedGroup()
        Dim startTime As DateTime = Now
        Dim PrevSecondRemains As Integer = -1

        Dim tmpFileProp() As FileProp
        Dim FileNameColl As Specialized.StringCollection
        Dim ComparedFiles As Long

        Dim s As Integer
        Dim IsUni As Boolean
        Dim hardlinkidx As String
        Dim IndexLow As Integer
        Dim NumberOfLinks As Integer
        Dim DriveSN As Integer
        SearchArg = CType(e.Argument, SearchEngine.SearchArgs)

        While nMoveNext And Not worker.CancellationPending

            'obtain groups of suspected duplicate files ordering by FileSize, FileCreatedDate, FileModifiedDate, ..
            dtSuspects = mSearchDB.GetAllSuspectedGroupTop1(FirstCriteriaID, FirstCriteriaID + nYield - 1)

            ' requery 
            If Not SearchArg.SameFileContent And Not SearchArg.SameModDate And
            Not SearchArg.SameFileExt And Not SearchArg.SameFileName And Not SearchArg.SameFileSize Then
                ' With no criterion selected, only this first page is processed.
                nMoveNext = False
            End If

            If dtSuspects.Rows.Count = 0 Then
                nMoveNext = False
            Else
                ' A one-slot array whose SameAs is -10 stands for an empty group; the first unique
                ' file fills that slot instead of appending.
                ReDim tmpFileProp(0)
                tmpFileProp(0).SameAs = -10
                ComparedFiles = dtSuspects.Rows.Count
                FileNameColl = New Specialized.StringCollection
                For Each dt_row In dtSuspects.Rows
                    If dt_row("DupeCriteriaID") = nCriteriaGroup Then
                    Else
                        'we have a duplicate group or files, we need to store remaining File details of foregoing group to database
                        'we also implement and call the comparer here

                        If SearchArg.SameFileContent And Not SearchArg.SimilarContent Then
                            If tmpFileProp.Length > 1 Then
                                CompFileCnt(tmpFileProp, nFilesComparedPreviously, False)
                                ' CompFileCnt returns IDs from d to d + length - 1, so advancing
                                ' by the length keeps the next group's IDs apart.
                                nFilesComparedPreviously += tmpFileProp.Length
                            End If

                        ElseIf SearchArg.SimilarContent Then
                            CompareSimilarFiles(tmpFileProp, nFilesComparedPreviously)
                            nFilesComparedPreviously += tmpFileProp.Length
                        Else
                            ' Even without comparing, the counter moves on so the next criteria
                            ' group gets its own ID.
                            nFilesComparedPreviously += tmpFileProp.Length
                        End If

                        mSearchDB.UpdateDupeGroups1(tmpFileProp)
                        nCriteriaGroup = dt_row("DupeCriteriaID")

                        ReDim tmpFileProp(0)
                        tmpFileProp(0).SameAs = -10
                        FileNameColl.Clear()
                    End If

                    'first, we ascertain if the FileId are unique
                    Dim FileFullName As String
                    FileFullName = Path.Combine(CStr(dt_row("FolderPath")), CStr(dt_row("FileName")))

                    ' On NTFS the file index identifies the physical file, so hard links to one
                    ' file enter the group only once.
                    isNTFS = NTFSFileHelper.IsNTFS(FileFullName)
                    IsUni = False
                    If isNTFS Then

                        NTFSFileHelper.GetFileUniqueIndex(FileFullName, IndexHigh, IndexLow, NumberOfLinks, DriveSN)

                        ' For example, IndexHigh 12, IndexLow 3 and DriveSN 1 give the key "12-3-1".
                        hardlinkidx = IndexHigh.ToString & "-" & IndexLow.ToString & "-" & DriveSN.ToString
                        If Not PostScan Then
                            mSearchDB.UpdateNTFSFileIndex2(dt_row("FileID"), IndexHigh, IndexLow, NumberOfLinks, DriveSN)
                        End If

                        ' FileNameColl is cleared per criteria group, so hard links are merged
                        ' only within one group. A key of 0-0-0 is never added, and such a file is
                        ' left out of the group.
                        If Not FileNameColl.Contains(hardlinkidx) And Not hardlinkidx = "0-0-0" Then
                            FileNameColl.Add(hardlinkidx)
                            IsUni = True
                        End If
                    Else
                        IsUni = True
                    End If
                    'we add file name to the array that groups all unique items together
                    If IsUni Then
                        ' Grows the array unless it is still the -10 placeholder.
                        If Not (tmpFileProp.Length = 1) Or Not tmpFileProp(0).SameAs = -10 And tmpFileProp.Length = 1 Then
                            Array.Resize(tmpFileProp, tmpFileProp.Length + 1)
                        End If
                        s = tmpFileProp.Length - 1
                        tmpFileProp(s).Path = FileFullName
                        tmpFileProp(s).size = dt_row("FileSize")
                        tmpFileProp(s).FileID = dt_row("FileID")

                        ' Without a content criterion every file of the criteria group gets the
                        ' same ID, nFilesComparedPreviously. With one, files start at -1 until the
                        ' comparer groups them.
                        tmpFileProp(s).SameAs = IIf(SearchArg.SameFileContent Or SearchArg.SimilarContent, -1, nFilesComparedPreviously)
                        tmpFileProp(s).IsSrchTarget = dt_row("IsTarget")

                    End If

                    nRowsRead += 1
                    nPercentComplete = CInt(nRowsRead / nCount * 100)
                    If nPercentComplete > 100 Then
                        nPercentComplete = 100
                        ' Stops the outer loop once more rows are read than nCount.
                        nMoveNext = False
                    End If
                    ' Progress is reported only when the percentage rises, and only on every 100th
                    ' row.
                    If nPercentComplete > nPercentCompleteLast And
                     nRowsRead Mod 100 = 0 Then
                        nPercentCompleteLast = nPercentComplete
                        Try
                            FileSize2 = MainLib.FormatFileSize(dt_row("FileSize"))
                        Catch ex As Exception
                            FileSize2 = ""
                        End Try
                        ts = Now - startTime
                        seconds = ts.TotalSeconds
                        If nPercentComplete > 0 Then
                            ' Remaining time is elapsed / percent * (100 - percent); for example,
                            ' 20 s at 25% gives 60 s.
                            seconds = seconds / nPercentComplete * (100 - nPercentComplete)
                        End If
                        If SearchArg.SameFileContent Then
                            seconds *= 10
                        End If
                        If PrevSecondRemains <> -1 Then
                            ' Averaging with the previous estimate smooths the figure; 60 and 40
                            ' give 50.
                            seconds = (seconds + PrevSecondRemains) \ 2
                        End If
                        PrevSecondRemains = seconds
                        Dim tx As New TimeSpan(0, 0, CInt(seconds))

                        ' When the size cannot be formatted, the message without a size is used.
                        If Not FileSize2 = "" Then
                            worker.ReportProgress(nPercentComplete, String.Format(My.Resources.DialogMessage.DC_Comparing1,
                                                                                  nFilesComparedPreviously, nCount, FileSize2, tx.ToString))

                        Else
                            worker.ReportProgress(nPercentComplete, String.Format(My.Resources.DialogMessage.DC_Comparing2,
                                                                                  nFilesComparedPreviously, nCount, tx.ToString))


                        End If


                    End If

                Next

                If SearchArg.SameFileContent And Not SearchArg.SimilarContent Then
                    CompFileCnt(tmpFileProp, nFilesComparedPreviously, False)
                    nFilesComparedPreviously += tmpFileProp.Length
                ElseIf SearchArg.SimilarContent Then
                    CompareSimilarFiles(tmpFileProp, nFilesComparedPreviously)
                    nFilesComparedPreviously += tmpFileProp.Length
                End If
                mSearchDB.UpdateDupeGroups1(tmpFileProp)
                tmpFileProp = Nothing

            End If  'is not no data

            FirstCriteriaID += nYield
            dtSuspects = Nothing
            MemoryHelper.TrimDownMemory()

        End While  ' next   

        worker.WorkerReportsProgress = True
        worker.ReportProgress(100, My.Resources.DialogMessage.DC_IndexResult)
        mSearchDB.UpdateAllDupeGroups(worker)
        ' Stored NTFS indexes and hard-link groups are updated only outside a post-scan.
        If PostScan = False Then
            mSearchDB.UpdateNTFSFileIndexes1(worker)
            mSearchDB.UpdateDupeGroupWithHardLink()
        End If

    End Sub

    ''' <summary>
    ''' Compares only up to the shorter length, so arrays that agree on their common prefix count as
    ''' equal. Two empty arrays return 0.
    ''' </summary>
    Private Function CompareByteArray(ByRef b1() As Byte, ByRef b2() As Byte) As Integer
        Dim i As Integer

        For i = 0 To Math.Min(b1.Length, b2.Length) - 1
            If b1(i) <> b2(i) Then
                Return -1
            End If
        Next
        Return 0

    End Function
    ''' <summary>
    ''' Equal buffers join row i's group, taking a new ID from d when row i has none. Unequal
    ''' buffers reset row j to -1.
    ''' </summary>
    Private Sub CompareFileBuffer(ByRef dtResult As DataTable, ByRef buf()() As Byte, ByRef d As Long)
        'Here, for mass\multiple files buffer we try to identify duplicates
        Dim i As Integer
        Dim j As Integer
        With dtResult


            For i = 0 To .Rows.Count - 2
                For j = i + 1 To .Rows.Count - 1
                    If .Rows(i)("DupeGroupID") = -1 _
                    Or .Rows(j)("DupeGroupID") = -1 _
                    Or .Rows(i)("DupeGroupID") = .Rows(j)("DupeGroupID") Then
                        If CompareByteArray(buf(i), buf(j)) = 0 Then
                            If .Rows(i)("DupeGroupID") = -1 Then
                                .Rows(i)("DupeGroupID") = d
                                d += 1
                            End If
                            .Rows(j)("DupeGroupID") = .Rows(i)("DupeGroupID")
                        Else
                            .Rows(j)("DupeGroupID") = -1
                        End If
                    End If
                Next
            Next
        End With

    End Sub
    ''' <summary>
    ''' Idx serves both as the buffer index and as the row position in dtResult.Rows, so rows must
    ''' stay in Idx order; the renumbering at the end keeps that after removals. Files join only
    ''' within the group they start the page in, and after the first page a file at -1 (unlike
    ''' every other file on an earlier page) joins none.
    ''' </summary>
    Private Sub CompareFileBuffer1(ByRef dtResult As DataTable, ByRef buf()() As Byte, ByRef d As Long, Optional ByVal FirstPage As Boolean = True)
        'In here, we try to implement a faster method of CompareFileBuffer
        Dim i As Integer
        Dim j As Integer
        Dim cRow As Integer
        Dim Joined As Boolean
        Dim rows() As DataRow
        Dim first As Integer
        Dim second As Integer
        Dim cur As Integer


        rows = dtResult.Select()
        Dim Before(rows.Length - 1) As Object
        For i = 0 To rows.Length - 1
            Before(i) = dtResult.Rows(i)("DupeGroupID")
        Next
        With dtResult
            i = 0
            While rows.Length > i
                Joined = False
                first = CInt(rows(i)("Idx"))
                For j = i + 1 To rows.Length - 1
                    second = CInt(rows(j)("Idx"))
                    If CompareByteArray(buf(first), buf(second)) = 0 AndAlso Before(first).Equals(Before(second)) AndAlso (FirstPage OrElse Before(first) <> NotDupe) Then
                        Joined = True
                        If IsDBNull(dtResult.Rows(first)("DupeGroupID")) Then
                            .Rows(first)("DupeGroupID") = d
                            d += 1
                        ElseIf dtResult.Rows(first)("DupeGroupID") = -1 Then
                            .Rows(first)("DupeGroupID") = d
                            d += 1
                        End If
                        dtResult.Rows(second)("DupeGroupID") = dtResult.Rows(first)("DupeGroupID")
                    Else
                        If Not IsDBNull(dtResult.Rows(second)("DupeGroupID")) Then
                            dtResult.Rows(second)("DupeGroupID") = -1
                        End If
                    End If

                Next
                If Not Joined Then
                    i += 1
                Else
                    'we need to check rows.idx
                    rows = dtResult.Select("DupeGroupID Is Null or DupeGroupID=" & -1)
                End If
            End While
            'we remove the rows where DupeGroupID is null and renumber Idx

            cRow = -1
            While cur < dtResult.Rows.Count
                If IsDBNull(dtResult.Rows(cur)("DupeGroupID")) Then
                    dtResult.Rows.RemoveAt(cur)
                    If cRow = -1 Then
                        cRow = cur
                    End If
                Else
                    cur += 1
                End If

            End While

            If cRow <> -1 Then
                For i = cRow To dtResult.Rows.Count - 1
                    dtResult.Rows(i)("Idx") = i
                Next i
            End If
        End With
    End Sub
    ''' <summary>
    ''' Opens every file of a same-size group and refines groups page by page at 100 KiB per page. A
    ''' 250 KiB file gives Ceiling(2.44) = 3 pages. All rows must share row 0's FileSize.
    ''' </summary>
    Sub CompareFileContent(ByRef dtResult As DataTable, ByRef d As Long)
        Dim i As Integer
        Dim j As Integer
        Dim PagesToSearch As Integer
        Dim readers() As BinaryReader
        Dim fstreams() As System.IO.FileStream
        Dim buf()() As Byte
        Const PageSize As Integer = 100 * 1024
        Dim FullPath As String
        Dim firstReader As Long = d
        Dim nRows As Integer = dtResult.Rows.Count


        ReDim fstreams(nRows)
        ReDim readers(nRows)
        ReDim buf(nRows)
        i = 0

        Dim dt_row As DataRow
        For Each dt_row In dtResult.Rows
            FullPath = dt_row("FolderPath") & "\" & dt_row("FileName")
            fstreams(i) = New FileStream(FullPath, FileMode.Open, FileAccess.Read, FileShare.Read, PageSize)
            readers(i) = New BinaryReader(fstreams(i))
            dt_row("DupeGroupID") = NotDupe
            dt_row("Idx") = i
            i += 1
        Next
        d += 1
        PagesToSearch = CType(Math.Ceiling(dtResult.Rows(0)("FileSize") / PageSize), Integer)
        Dim dt_row2 As DataRow

        For j = 1 To PagesToSearch
            For Each dt_row2 In dtResult.Rows
                buf(dt_row2("Idx")) = readers(dt_row2("Idx")).ReadBytes(PageSize)
            Next
            CompareFileBuffer1(dtResult, buf, d, j = 1)
        Next
        For i = 0 To nRows - 1
            readers(i).Close()
            fstreams(i).Close()
        Next
    End Sub
    ''' <summary>
    ''' Gives every file the same group ID, without reading content.
    ''' </summary>
    Public Sub CompareFileRegardlessContent(ByRef SrchResult() As FileProp, ByVal DupeGroupID As Integer)
        Dim iCount As Integer

        For iCount = 0 To SrchResult.Length - 1
            SrchResult(iCount).SameAs = DupeGroupID
        Next

    End Sub
    ''' <summary>
    ''' Splits one candidate group into sets of byte-identical files. While running, SameAs is -1
    ''' for an unmatched file, the leader's array index for a grouped file, -2 for a file split off
    ''' in the current round, and -3 for a file that is never compared. At the end grouped files
    ''' hold leader index plus d.
    ''' </summary>
    Public Sub CompFileCnt(ByRef SrchResult() As FileProp, ByVal d As Long, ByVal isTolerant As Boolean, Optional ByVal SameSizeOnly As Boolean = True)
        Dim Round As Long
        Dim iCount As Integer
        Dim jCount As Integer
        Dim Buffers()() As Byte
        Dim PageToRead As Long
        Dim BufferSz As Long
        Dim GroupSize As Long
        Dim readers() As BinaryReader
        Dim streams() As FileStream
        Dim isSame As Boolean



        Try
            Dim FirstBeg As Integer = 0
            Dim LastBeg As Integer = SrchResult.Length - 1
            ReDim Buffers(SrchResult.Length)
            ReDim streams(SrchResult.Length)
            ReDim readers(SrchResult.Length)
            'last buffer for us to compare: 500kB to check. in the case of tolerant, it's 1/10 of the file or 50kB
            If isTolerant Then
                If SrchResult(FirstBeg).size > 50000 Then
                    BufferSz = CLng(5000)
                Else
                    BufferSz = CLng((SrchResult(FirstBeg).size / 10))
                End If
            Else
                ' Same-size groups read min(size, 2 MiB) per round, so a file under 2 MiB is
                ' compared in a single read.
                BufferSz = CLng(IIf(SameSizeOnly, GetBufferSz(SrchResult(FirstBeg).size), StdBufferSz))
            End If

            'these variables below are to execute a hack on the total number of read that we have to do
            Dim HopToRead As Long = CLng(IIf(SameSizeOnly, 0, BufferSz)) 'this value is constant: either 0 or BufferSz. 
            Dim MaxRead As Long = CLng(SrchResult(FirstBeg).size / BufferSz * 0.30000000000000004)



            ReDim Buffers(LastBeg)

            'Initialize reader and array of file(s) to read

            For iCount = FirstBeg To LastBeg
                streams(iCount) = New FileStream(SrchResult(iCount).Path,
                  FileMode.Open, FileAccess.Read)
                readers(iCount) = New BinaryReader(streams(iCount))
            Next

            'if the first page is not enough, then we try the second, ..
            'Loop can be aborted if end of file 
            Dim nGrp As Integer

            Round = 0
            ' The first file's size sets the number of reads. With HopToRead 0 and a
            ' 5,000,000-byte file at a 2,097,152-byte buffer, rounds 0, 1 and 2 run (starts 1,
            ' 2,097,153 and 4,194,305), and round 3 stops at 6,291,457.
            While Round * BufferSz + 1 + HopToRead <= SrchResult(FirstBeg).size
                'check if current group of files is reduced to 1 or 0 file:
                PageToRead = 0
                For FileIndex As Integer = FirstBeg To LastBeg
                    'below codes optimized the reading speed by not reading the item
                    'which have been compared thoroughly
                    If Round = 0 Or Round > 0 And Not SrchResult(FileIndex).SameAs = -1 Then
                        Buffers(FileIndex) = readers(FileIndex).ReadBytes(CInt(BufferSz))
                        PageToRead += 1
                    End If
                Next

                ' With fewer than two files read there is nothing left to compare.
                If PageToRead <= 1 Then Exit While
                'we need to do a boundary check on the bytearray, it can vary from the first to last index
                'if this is not the last Sz, then compare the buffer as in previous case

                'after reading, filter out all different files
                For iCount = FirstBeg To LastBeg - 1
                    If Not SrchResult(iCount).SameAs = -3 _
                    And (Round = 0 And SrchResult(iCount).SameAs = -1 _
                    Or Round > 0 And Not SrchResult(iCount).SameAs = -1) Then
                        For jCount = iCount + 1 To LastBeg
                            ' The last test reads (sizes equal) = SameSizeOnly. With SameSizeOnly
                            ' True only same-size pairs are compared; with False only pairs of
                            ' different size are.
                            If Not SrchResult(iCount).SameAs = -3 _
                            And (Round = 0 And SrchResult(jCount).SameAs = -1 _
                            Or Round > 0 And (SrchResult(jCount).SameAs = -2 _
                             Or SrchResult(jCount).SameAs = iCount)) _
                            AndAlso SrchResult(jCount).size = SrchResult(iCount).size = SameSizeOnly Then
                                'but they are the same when we do not care about file sizes: this condition will only be active in tolerant searchings
                                'please watch out here
                                If isTolerant Then
                                Else
                                    isSame = CompareByteArray(Buffers(iCount), Buffers(jCount)) = 0
                                End If
                                If isSame Then
                                    SrchResult(jCount).SameAs = iCount
                                    SrchResult(iCount).SameAs = iCount
                                    'elimination of iCount or File1 when it's not a duplicate against any file in the same group is done
                                    'at CreateDupeGroup function
                                ElseIf SrchResult(jCount).SameAs = iCount Then
                                    MaxRead -= 1
                                    ' In the non-tolerant path a mismatch always splits the pair
                                    ' at once.
                                    If MaxRead < 0 Or Not isTolerant Then
                                        ' -2 rather than -1 lets the file still join a later
                                        ' leader in this same round if its buffer matches; any
                                        ' left over become -1 below.
                                        SrchResult(jCount).SameAs = -2
                                        GroupSize = 0
                                        'this can be optimized if we have DupeGroupID property of each filename, whence we find the differences in
                                        For nGrp = FirstBeg To LastBeg
                                            If SrchResult(nGrp).SameAs = iCount Then
                                                GroupSize += 1
                                            End If
                                        Next
                                        If GroupSize <= 1 Then
                                            SrchResult(iCount).SameAs = -1
                                        End If

                                    End If
                                End If
                            End If
                        Next
                    End If
                Next
                ' Files still split off after the round are final non-duplicates.
                For nGrp = FirstBeg To LastBeg Step 1
                    If SrchResult(nGrp).SameAs = -2 Then
                        SrchResult(nGrp).SameAs = -1
                    End If
                Next

                Round += 1
            End While '  is how many loop of the file we compare

            For iCount = FirstBeg To LastBeg
                readers(iCount).Close()
                streams(iCount).Close()
                ' Leader indexes become group IDs by adding d; with d = 40, leader index 2 gives
                ' 42. Files at -1 keep -1.
                If SrchResult(iCount).SameAs >= 0 Then
                    SrchResult(iCount).SameAs += d
                End If
            Next
            Buffers = Nothing
            readers = Nothing
            streams = Nothing

        Catch ex As Exception
            AppLogHelper.LogException(ex, "")
            ' A file that cannot be read leaves no group: the leader indexes above are not yet
            ' group IDs. The files opened so far are closed.
            For iCount = 0 To SrchResult.Length - 1
                SrchResult(iCount).SameAs = -1
                If streams IsNot Nothing AndAlso streams(iCount) IsNot Nothing Then streams(iCount).Close()
            Next
        End Try

    End Sub
    ''' <summary>
    ''' Returns min(Sz, 2 MiB): 300,000 stays 300,000 and 10,000,000 becomes 2,097,152. A zero-byte
    ''' file gives 0, and the read loop in CompFileCnt then does not run.
    ''' </summary>
    Private Function GetBufferSz(ByRef Sz As Long) As Long

        On Error Resume Next

        If StdBufferSz > Sz Then
            Return Sz
        Else
            Return StdBufferSz
        End If
    End Function
    ''' <summary>
    ''' Splits StrIn1 into up to 100 blocks and returns the fraction of blocks equal at the same
    ''' position in StrIn2, from 0 to 1. For 1000 characters, CharCnt is 100 and BlockSz is 10.
    ''' </summary>
    Private Function FuzzyMatch(ByRef StrIn1 As String, ByRef StrIn2 As String) As Single
        On Error Resume Next
        Dim CharCnt As Short
        Dim BlkCount As Short
        Dim BlockSz As Integer
        Dim FuzzyScore As Short
        CharCnt = CType(IIf(Len(StrIn1) < 100, Len(StrIn1), 100), Short)
        BlockSz = CType((Len(StrIn1) / CharCnt), Integer)

        For BlkCount = 1 To CharCnt
            If Mid(StrIn1, BlockSz * (BlkCount - 1) + 1, BlockSz) = Mid(StrIn2, BlockSz * (BlkCount - 1) + 1, BlockSz) Then
                FuzzyScore = CType(FuzzyScore + 1, Short)
            End If
        Next

        Return FuzzyScore / CharCnt

    End Function
    Private Sub PrintDT(ByVal dtResult As DataTable)
        Static nTotal As Integer
        Dim dt_col As DataColumn
        For Each dt_col In dtResult.Columns
        Next

        Dim dt_Row As DataRow
        Dim dt_Col2 As DataColumn
        For Each dt_Row In dtResult.Rows
            For Each dt_Col2 In dtResult.Columns
            Next
        Next
        nTotal += 1

    End Sub
    Sub New(ByRef SrchDB As SearchDB)
        mSearchDB = SrchDB
    End Sub
    Public Property SearchDB() As SearchDB
        Get
            Return Nothing
        End Get
        Set(ByVal value As SearchDB)

        End Set
    End Property

    ''' <summary>
    ''' Sorts files by size, then cuts them into windows where each file's size divided by the next
    ''' is at least criteria. Each window is clustered by DBSCAN. For example, at 0.8 the sizes 80,
    ''' 90 and 100 form one window (0.89 and 0.9), and 150 starts a new one (0.67).
    ''' </summary>
    Public Sub CompareSimilarFiles(ByRef SrchResult() As FileProp, ByVal Offset As Long)
        'This method of searching tries to use DBSC+TreeView technique to group similarity. But it's not trivial to change the current architecture
        'to accomodate for that, so I have to make a shortcut
        'Why DBSC algorithm failed: because similarity of a relation is not transitive (a ~ b, b ~ c does not imply a ~ c)
        ' Here, the processing is just to group all files whose sizes differs by a factor of 80% together, within this group, we calculate
        ':Levenshtein distance.


        'Yeah, we can find out if one list is completely within the other, but this data is unordered so these are useless. 

        Dim i As Integer

        Dim breakout As Boolean
        Dim LastZeroSim As Integer

        Dim criteria As Double
        Dim fsc As New FileSizeComparer

        Array.Sort(SrchResult, fsc)

        criteria = gSearchDB.SrchArg.Similarity / 100
        'assuming a sort based on SrchResult.size
        i = 0
        LastZeroSim = 0
        breakout = False
        While i < SrchResult.Length
            Dim bgArray(0) As ByteBigramInCluster
            Dim k As Integer = 0
            While Not breakout
                Try
                    If bgArray.Length = 1 Then

                        ' The first file of a window enters slot 0 without the size-ratio test.
                        If bgArray(0).bg Is Nothing Then
                            bgArray(0).bg = New ByteBigram(SrchResult(i).Path)
                            i += 1
                            k += 1
                            Continue While
                        End If


                    End If
                    If i = SrchResult.Length Then
                        breakout = True
                    ElseIf SrchResult(i - 1).size / SrchResult(i).size >= criteria Then
                        Array.Resize(bgArray, bgArray.Length + 1)

                        bgArray(k).bg = New ByteBigram(SrchResult(i).Path)

                        i += 1
                        k += 1

                    Else
                        breakout = True
                    End If

                Catch ex As Exception
                    ' A file that cannot be read ends the window before it: its empty slot is
                    ' dropped, and as the first of the next window it is passed over (k = 0).
                    AppLogHelper.LogException(ex, "")
                    If k = 0 Then i += 1 Else Array.Resize(bgArray, k)
                    breakout = True
                End Try
            End While
            breakout = False

            'now we have ordered byte1 list if length cSimilar>1
            If bgArray.Length > 1 Then

                Dim Clusters As New DBSCAN(bgArray, criteria, 2)

                Dim NCluster As Integer = Clusters.Clustering
                Dim cID As Integer
                For rCount As Integer = 0 To Clusters.Clusters.Length - 1
                    If Clusters.Clusters(rCount).ClId > 0 Then
                        cID = CInt(Clusters.Clusters(rCount).ClId + LastZeroSim + Offset)
                        ' The window is the last Clusters.Length entries before i; cluster entry
                        ' rCount is written back to position rCount of that window. ClId 0 becomes
                        ' -1.
                        SrchResult(i - Clusters.Clusters.Length + rCount).SameAs = cID
                    End If
                    If Clusters.Clusters(rCount).ClId = 0 Then
                        SrchResult(i - Clusters.Clusters.Length + rCount).SameAs = -1
                    End If
                Next


                'we let them be able to group similar slowly.
                LastZeroSim = i
            End If
        End While

    End Sub
    ''' <summary>
    ''' Same as CompareSimilarFiles, but bigrams are held in a BGCaching keyed by SmallestKey and
    ''' the windows hold only keys. Key 0 marks an empty slot, so keys start at 1 and are never
    ''' reused across windows.
    ''' </summary>
    Public Sub CompareSimilarFilesC(ByRef SrchResult() As FileProp, ByVal Offset As Long)
        'Cache version
        'Yeah, we can find out if one list is completely within the other, but this data is unordered so these are useless. 
        Dim i As Integer

        Dim breakout As Boolean
        Dim LastZeroSim As Integer

        Dim criteria As Double
        Dim fsc As New FileSizeComparer
        Dim bicache As BGCaching


        Array.Sort(SrchResult, fsc)

        criteria = gSearchDB.SrchArg.Similarity / 100
        'assuming a sort based on SrchResult.size
        i = 0
        LastZeroSim = 0
        breakout = False
        Dim SmallestKey As Integer = 1
        bicache = New BGCaching(100)
        Dim TotalKeyGrp As Integer = 0
        While i < SrchResult.Length
            Dim bgArray(0) As KeyInCluster
            Dim k As Integer = 0
            While Not breakout
                If bgArray.Length = 1 Then

                    If bgArray(0).key = 0 Then
                        bgArray(0).key = SmallestKey
                        Dim bg As New ByteBigram(SrchResult(i).Path)
                        bicache.AddNewItem(SmallestKey, bg)
                        i += 1
                        k += 1
                        SmallestKey += 1
                        Continue While
                    End If
                End If
                If i = SrchResult.Length Then
                    breakout = True
                ElseIf SrchResult(i - 1).size / SrchResult(i).size >= criteria Then
                    Array.Resize(bgArray, bgArray.Length + 1)

                    bgArray(k).key = SmallestKey
                    Dim bg As New ByteBigram(SrchResult(i).Path)
                    bicache.AddNewItem(SmallestKey, bg)

                    SmallestKey += 1
                    i += 1
                    k += 1
                Else
                    breakout = True
                End If
            End While
            breakout = False
            'bi gram cache release algorithm will be managed by Clusters
            'then administor will be release by the cache
            'cache will have an optimization algorithm which adds one item into the cache and releases one into non cache.

            'now we have ordered byte1 list if length cSimilar>1
            If bgArray.Length > 1 Then

                Dim Clusters As New DBSCANC(bgArray, criteria, 2, bicache)

                Dim NCluster As Integer = Clusters.Clustering
                Dim cID As Integer
                For rCount As Integer = 0 To Clusters.Clusters.Length - 1
                    If Clusters.Clusters(rCount).ClId > 0 Then
                        cID = CInt(Clusters.Clusters(rCount).ClId + LastZeroSim + Offset)
                        SrchResult(i - Clusters.Clusters.Length + rCount).SameAs = cID
                    End If
                    If Clusters.Clusters(rCount).ClId = 0 Then
                        SrchResult(i - Clusters.Clusters.Length + rCount).SameAs = -1
                    End If
                Next


                'we let them be able to group similar slowly.
                LastZeroSim = i
            End If
            TotalKeyGrp += bicache.GetNumOfPF()
            ' Each window gets a fresh cache of size 100.
            bicache = New BGCaching(100)
        End While

    End Sub
    ''' <summary>
    ''' SameAs is -1 when a file is in no group, otherwise its group ID.
    ''' </summary>
    Public Structure FileProp
        Dim Path As String
        Dim size As Long
        Dim SameAs As Long
        Dim Head As Byte()
        Dim IsSrchTarget As Boolean
        Dim FileID As Long
    End Structure

    Public Structure EmailProp
        Public EntryID As String
        Public MailBody As String
        Public SameAs As Integer
        Public IsTarget As Boolean
    End Structure
    ''' <summary>
    ''' Orders FileProp by size ascending for Array.Sort.
    ''' </summary>
    Public Class FileSizeComparer
        Implements IComparer
        ' Implements the Compare method of the IComparer interface.
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
           Implements IComparer.Compare
            Dim FirstFile As FileProp = CType(x, FileProp)
            Dim SecondFile As FileProp = CType(y, FileProp)

            If FirstFile.size > SecondFile.size Then
                Return 1
            ElseIf FirstFile.size = SecondFile.size Then
                Return 0
            ElseIf FirstFile.size < SecondFile.size Then
                Return -1
            End If
        End Function


    End Class
End Class

''' <summary>
''' Similar-content search: each file becomes a profile of its bytes, two files are as similar as
''' the share of content their profiles have in common, and DBSCAN groups the files whose
''' similarity reaches the criteria (DuplicateComparer.CompareSimilarFiles).
''' </summary>
Namespace Global.BigramClustering

''' <summary>
''' A file's profile. Pairs of single bytes tell only how alike two files' byte statistics are
''' (any two files of random bytes would be alike), so the profile is built from runs of 8 bytes
''' (a pair of 4-byte words): the Size smallest of their mixed values, a sample that estimates
''' the resemblance of two files, the share of runs they have in common.
''' </summary>
Public Class ByteBigram
    Private Const Size As Integer = 256
    Private ReadOnly mSketch As New SortedSet(Of ULong)

    Public Sub New(ByVal Path As String)
        Using fs As New IO.FileStream(Path, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            Dim Buffer(65535) As Byte
            Dim Run As ULong = 0
            Dim n As Integer = fs.Read(Buffer, 0, Buffer.Length)
            Do While n > 0
                For j As Integer = 0 To n - 1
                    Run = (Run << 8) Or Buffer(j)
                    ' A mixing step (xor-shifts and multiplications by odd constants) spreads
                    ' every run over the whole range, so the smallest values are an even sample
                    ' of all runs, not the runs of zero padding; being one-to-one, it keeps
                    ' different runs apart.
                    Dim h As ULong = Multiply(Run Xor (Run >> 33), &HFF51AFD7ED558CCDUL)
                    h = Multiply(h Xor (h >> 33), &HC4CEB9FE1A85EC53UL)
                    h = h Xor (h >> 33)
                    If mSketch.Count < Size Then
                        mSketch.Add(h)
                    ElseIf h < mSketch.Max AndAlso mSketch.Add(h) Then
                        mSketch.Remove(mSketch.Max)
                    End If
                Next
                n = fs.Read(Buffer, 0, Buffer.Length)
            Loop
        End Using
    End Sub

    ''' <summary>a * b modulo 2^64, from 32-bit halves, as ULong multiplication is checked.</summary>
    Private Shared Function Multiply(ByVal a As ULong, ByVal b As ULong) As ULong
        Const Low As ULong = &HFFFFFFFFUL
        Dim LowProduct As ULong = (a And Low) * (b And Low)
        Dim Middle As ULong = (LowProduct >> 32) + (((a >> 32) * (b And Low)) And Low) + (((a And Low) * (b >> 32)) And Low)
        Return (Middle << 32) Or (LowProduct And Low)
    End Function

    ''' <summary>
    ''' The estimated resemblance, from 0 (nothing shared) to 1: of the Size smallest values of
    ''' both profiles together, the share that both files hold.
    ''' </summary>
    Public Function Similarity(ByVal Other As ByteBigram) As Double
        If mSketch.Count = 0 OrElse Other.mSketch.Count = 0 Then Return If(mSketch.Count = Other.mSketch.Count, 1.0, 0.0)
        Dim Union As New SortedSet(Of ULong)(mSketch)
        Union.UnionWith(Other.mSketch)
        Dim Taken, Both As Integer
        For Each h As ULong In Union
            If Taken = Size Then Exit For
            Taken += 1
            If mSketch.Contains(h) AndAlso Other.mSketch.Contains(h) Then Both += 1
        Next
        Return Both / Taken
    End Function
End Class

Public Structure ByteBigramInCluster
    Public bg As ByteBigram
    ''' <summary>Cluster number from 1; 0 is noise (similar to no other file).</summary>
    Public ClId As Integer
End Structure

Public Structure KeyInCluster
    Public key As Integer
    Public ClId As Integer
End Structure

''' <summary>
''' DBSCAN over bigram profiles: a file is a neighbour of another when their similarity is at
''' least Eps; a file with MinPts neighbours (itself counted) starts or grows a cluster.
''' </summary>
Public Class DBSCAN
    Protected mPoints() As ByteBigramInCluster
    Private ReadOnly mEps As Double
    Private ReadOnly mMinPts As Integer

    Public Sub New(ByVal Points() As ByteBigramInCluster, ByVal Eps As Double, ByVal MinPts As Integer)
        mPoints = Points
        mEps = Eps
        mMinPts = MinPts
    End Sub

    ''' <summary>The points in their input order, each with its ClId once Clustering has run.</summary>
    Public ReadOnly Property Clusters() As ByteBigramInCluster()
        Get
            Return mPoints
        End Get
    End Property

    Private Function Neighbours(ByVal p As Integer) As List(Of Integer)
        Dim Result As New List(Of Integer)
        For q As Integer = 0 To mPoints.Length - 1
            If q = p OrElse mPoints(p).bg.Similarity(mPoints(q).bg) >= mEps Then Result.Add(q)
        Next
        Return Result
    End Function

    ''' <summary>Assigns the cluster numbers and returns how many clusters there are.</summary>
    Public Function Clustering() As Integer
        Dim Visited(mPoints.Length - 1) As Boolean
        Dim ClId As Integer = 0
        For p As Integer = 0 To mPoints.Length - 1
            mPoints(p).ClId = 0
        Next
        For p As Integer = 0 To mPoints.Length - 1
            If Visited(p) Then Continue For
            Visited(p) = True
            Dim Seeds As List(Of Integer) = Neighbours(p)
            If Seeds.Count < mMinPts Then Continue For
            ClId += 1
            mPoints(p).ClId = ClId
            Dim s As Integer = 0
            Do While s < Seeds.Count
                Dim q As Integer = Seeds(s)
                If mPoints(q).ClId = 0 Then mPoints(q).ClId = ClId
                If Not Visited(q) Then
                    Visited(q) = True
                    Dim More As List(Of Integer) = Neighbours(q)
                    If More.Count >= mMinPts Then Seeds.AddRange(More)
                End If
                s += 1
            Loop
        Next
        Return ClId
    End Function
End Class

''' <summary>Bigram profiles kept by key for CompareSimilarFilesC.</summary>
Public Class BGCaching
    Private ReadOnly mItems As New Dictionary(Of Integer, ByteBigram)

    Public Sub New(ByVal Size As Integer)
    End Sub

    Public Sub AddNewItem(ByVal Key As Integer, ByVal bg As ByteBigram)
        mItems(Key) = bg
    End Sub

    Public Function GetItem(ByVal Key As Integer) As ByteBigram
        Return mItems(Key)
    End Function

    ''' <summary>Number of profiles held.</summary>
    Public Function GetNumOfPF() As Integer
        Return mItems.Count
    End Function
End Class

''' <summary>DBSCAN over keys whose profiles are held in a BGCaching.</summary>
Public Class DBSCANC
    Inherits DBSCAN
    Private ReadOnly mKeys() As KeyInCluster

    Public Sub New(ByVal Keys() As KeyInCluster, ByVal Eps As Double, ByVal MinPts As Integer, ByVal Cache As BGCaching)
        MyBase.New(Array.ConvertAll(Keys, Function(k) New ByteBigramInCluster With {.bg = Cache.GetItem(k.key)}), Eps, MinPts)
        mKeys = Keys
    End Sub

    Public Shadows Function Clustering() As Integer
        Dim n As Integer = MyBase.Clustering()
        For i As Integer = 0 To mKeys.Length - 1
            mKeys(i).ClId = mPoints(i).ClId
        Next
        Return n
    End Function

    Public Shadows ReadOnly Property Clusters() As KeyInCluster()
        Get
            Return mKeys
        End Get
    End Property
End Class
End Namespace

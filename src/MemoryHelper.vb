''' <summary>Gives memory back after a scan's large tables are released.</summary>
Public Class MemoryHelper
    Public Shared Sub TrimDownMemory()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub
End Class

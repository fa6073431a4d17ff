' Stand-in for the vendor's licence key verification, which is not part of NoClone's sources:
' it refuses every key, so the program always runs unregistered.
Public Class VendorKeyCheck
    Public Shared Function Verify(ByVal UserName As String, ByVal RegCode As String) As NoClone.CRegCode.enumRegType
        Return NoClone.CRegCode.enumRegType.rtNotReg
    End Function
End Class

''' <summary>
''' The registration of this copy: the user name and key saved by RegForm or dlgUpgrade
''' (GetSetting, section "Reg"), checked by the vendor's key verification.
''' </summary>
Public Class CRegCode

    Public Enum enumRegType
        rtNotReg
        rtHome
        rtNetwork
    End Enum

    ''' <summary>The edition the key gives to the name, or rtNotReg for a key that is not valid.</summary>
    Private Shared Function KeyType(ByVal UserName As String, ByVal RegCode As String) As enumRegType
        If Trim(UserName) = "" OrElse Trim(RegCode) = "" Then Return enumRegType.rtNotReg
        Return VendorKeyCheck.Verify(UserName, RegCode)
    End Function

    Public Function isValRegCode(ByVal UserName As String, ByVal RegCode As String) As Boolean
        Return KeyType(UserName, RegCode) <> enumRegType.rtNotReg
    End Function

    Public Function GetRegType() As enumRegType
        Return KeyType(GetSetting(My.Application.Info.Title, "Reg", "UserName", ""), GetSetting(My.Application.Info.Title, "Reg", "RegCode", ""))
    End Function

    Public ReadOnly Property isRegistered() As Boolean
        Get
            Return GetRegType() <> enumRegType.rtNotReg
        End Get
    End Property
End Class

' Enforces the product's licensing rules: an operating-system gate for the Home edition, a
' registration check, trial caps on how many files or link groups one action may handle, and
' opening purchase pages. CheckReg asks GetEdition for the edition, may end the process through
' the OS check, shows the registration form, and reports a registration once to a web service. The
' limit checks ask a question and hand off to BuyOnline, which joins GetTrackingURL and GetBuyURL
' into one address.
Imports NoClone.CRegCode.enumRegType
Imports System.Management
Imports System.IO

Public Class RegHelper
    Public Const HomeEditionLimitedFiles As Long = 300000
    Public Const HomeEditionLimitedNetwork As Integer = 3
    Public Const FreeEditionLimitedFiles As Long = 100000
    ''' <summary>
    ''' Cap returned by CheckFileActionLimit for an unregistered, non-free copy; the link variant
    ''' uses its own local cap of 15.
    ''' </summary>
    Public Const TrialLimitedFileAction As Integer = 30
    Public Enum FinalEdition As Integer
        Home = 0
        Enterprise
    End Enum

    ''' <summary>
    ''' Ends the whole process with End when the OS fails the Home check, after optionally opening
    ''' the upgrade page.
    ''' </summary>
    Private Shared Function CheckRunnableOS() As Boolean
        If Not RunnableOS(rtHome) Then
            Dim Result As MsgBoxResult = MsgBox(My.Resources.DialogMessage.RH_HomeOSLimit, MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo)
            If Result = MsgBoxResult.Yes Then
                Process.Start(My.Resources.Resources.IDR_UPGRADE_URL)
            End If
            End
        End If
    End Function

    ''' <summary>
    ''' Non-network editions are judged by NT version: 5.0 is refused only if the OS name contains
    ''' "server", 5.1 falls through its empty Case and is accepted, 5.2 is refused, anything else
    ''' passes.
    ''' </summary>
    Private Shared Function RunnableOS(ByVal Edition As CRegCode.enumRegType) As Boolean
        If Edition <> rtNetwork Then
            Dim OSInfo As OperatingSystem = Environment.OSVersion
            Select Case OSInfo.Platform
                Case PlatformID.Win32NT
                    Select Case OSInfo.Version.Major
                        Case 5
                            Select Case OSInfo.Version.Minor
                                Case 0
                                    If My.Computer.Info.OSFullName.ToLower.Contains("server") Then Return False
                                Case 1
                                Case 2
                                    Return False
                            End Select
                    End Select
            End Select
            Return True
        End If
    End Function

    ''' <summary>
    ''' The OS gate runs first so an unsupported Home install exits before the registration dialog
    ''' appears.
    ''' </summary>
    Public Shared Sub CheckReg()
        Dim RegCode As New CRegCode
        If GetEdition() = FinalEdition.Home Then CheckRunnableOS()
        If Not RegCode.isRegistered And Not My.Settings.IsFreeEdition Then 'Try to register
            Dim dlg As New RegForm
            OnUIThread(Function() dlg.ShowDialog())
        End If

        ' Sends "UserName-RegCode" from saved settings with the version, 1 for Enterprise or 0 for
        ' Home, and the local time; HaveSentReg then stops later start-ups from sending again.
        If RegCode.isRegistered AndAlso Not My.Settings.HaveSentReg AndAlso My.Computer.Network.IsAvailable Then
            Dim srv As New NoCloneService.Service()
            srv.InsertRegCode(GetSetting(My.Application.Info.Title, "Reg", "UserName", "") & "-" & _
                              GetSetting(My.Application.Info.Title, "Reg", "RegCode", ""), My.Application.Info.Version.ToString, _
                              CInt(IIf(GetEdition() = FinalEdition.Enterprise, 1, 0)), Now)
            My.Settings.HaveSentReg = True
        End If
    End Sub

    ''' <summary>
    ''' Returns False once the count reaches the Home limit (3 gives False, 2 gives True), offering
    ''' to buy first.
    ''' </summary>
    Public Shared Function CheckNetworkPathCount(ByVal NetworkPathCount As Integer) As Boolean
        If NetworkPathCount >= HomeEditionLimitedNetwork Then
            If MsgBox(String.Format(My.Resources.DialogMessage.RH_HomeNetDriveLimit, HomeEditionLimitedNetwork), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                BuyOnline()
            End If
            Return False
        End If
        Return True
    End Function

    Public Shared Function CheckFileActionLimit(ByVal TotalMarked As Integer) As Integer
        Dim Result As Integer = -1
        Dim RegCode As New CRegCode
        ' 0 means within limits, 1 means over; And with Not of the setting works because Not True
        ' converts to -1 and Not False to 0. Example: unregistered, 45 marked, not free gives 1
        ' And -1, so the box shows and 30 is returned; a registered copy returns -1.
        Dim IsTooMuchFiles As Integer = CInt(IIf(RegCode.isRegistered Or TotalMarked <= TrialLimitedFileAction, 0, 1))
        If IsTooMuchFiles And Not My.Settings.IsFreeEdition Then
            If OnUIThread(Function() MsgBox(String.Format(My.Resources.DialogMessage.RH_DeleteLimit, TotalMarked, TrialLimitedFileAction, vbCrLf), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Limited trial")) = MsgBoxResult.Yes Then
                BuyOnline()
            End If
            Result = TrialLimitedFileAction
        End If
        Return Result
    End Function

    Public Shared Function CheckFileActionLimitNTFSLink(ByVal TotalMarked As Integer) As Integer
        Dim GroupNTFSLimit As Integer = 15
        Dim Result As Integer = -1
        Dim RegCode As New CRegCode
        ' Same rule with a cap of 15: 20 marked on an unregistered copy returns 15, while 15 or
        ' fewer returns -1.
        Dim IsTooMuchFiles As Integer = CInt(IIf(RegCode.isRegistered Or TotalMarked <= GroupNTFSLimit, 0, 1))
        If IsTooMuchFiles And Not My.Settings.IsFreeEdition Then
            If OnUIThread(Function() MsgBox(String.Format(My.Resources.DialogMessage.RH_GroupLimit, TotalMarked, GroupNTFSLimit, vbCrLf), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Limited trial")) = MsgBoxResult.Yes Then
                BuyOnline()
            End If
            Result = GroupNTFSLimit
        End If
        Return Result
    End Function

    Public Shared Sub BuyOnline()
        Try
            ' The tracking prefix ends in a dest parameter, so the purchase address becomes its
            ' destination; with no tracking setting the address opens as is.
            Diagnostics.Process.Start(GetTrackingURL() & GetBuyURL())
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Public Shared Sub UpgradeOnline()
        Try
            Diagnostics.Process.Start(My.Resources.Resources.IDR_UPGRADE_URL)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Shared Function GetBuyURL() As String
        Dim strReturn As String
        Dim vendor As String
        Dim lang As String
        Try
            Dim objIni As New cInifile()
            ' An ini beside the executable selects the seller; without it the default purchase
            ' address is used.
            Dim IniPath As String = Path.Combine(Application.StartupPath, "NoClone.ini")
            If File.Exists(IniPath) Then
                objIni.Path = IniPath
                objIni.Section = "Main"
                objIni.key = "Ref"
                objIni.Default_Renamed = ""
                Dim sVendor As String = LCase(objIni.Value)
                ' Fallback for any Ref value; the recognised values below replace it only when
                ' their helper yields a non-empty address.
                strReturn = My.Resources.Resources.IDR_BUY_PREFIX_URL & sVendor
                If sVendor = "esellerate" Then
                    vendor = esellerate.GetWebStoreURL("PUBLISHER_ID_PLACEHOLDER", "SKU_PLACEHOLDER")
                    If vendor <> "" Then strReturn = vendor
                ElseIf sVendor = "digitalriver" Then
                    vendor = RegNow.regGetBuyURL("Example Vendor Ltd", "NoClone", "3.2")
                    If vendor <> "" Then strReturn = vendor
                ElseIf sVendor = "bluesquad" Then
                    objIni.Path = IniPath
                    objIni.Section = "Main"
                    objIni.key = "Lang"
                    objIni.Default_Renamed = "USA"
                    ' Lang defaults to USA and, lowercased, replaces each lowercase "lang" in the
                    ' URL template.
                    lang = LCase(objIni.Value)
                    vendor = Replace(My.Resources.Resources.IDR_BLUESQUAD_URL, "lang", lang)
                    If vendor <> "" Then strReturn = vendor
                End If
            Else
                strReturn = My.Resources.Resources.IDR_MY_BUY_URL
            End If

        Catch ex As Exception
            ' Errors are reported and whatever address was built so far is returned.
            ExpHelper.ErrorReport(ex, "")
        End Try
        Return strReturn
    End Function

    Private Shared Function GetTrackingURL() As String
        Try
            ' Only a non-blank Track setting produces a prefix; otherwise BuyOnline adds nothing.
            If My.Settings.Track.Trim <> "" Then
                Return "http://noclone.example/adseek.asp?site=" & My.Settings.Track & "&dest="
            Else
                Return My.Settings.Track.Trim
            End If
        Catch ex As Exception
            ExpHelper.ErrorReport(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Home when the Edition setting is "H" and the copy is unregistered, or when the registration
    ''' type is Home whatever the setting; otherwise Enterprise. Example: setting "E" with a Home
    ''' registration gives Home.
    ''' </summary>
    Public Shared Function GetEdition() As FinalEdition
        Dim RegCode As New CRegCode()
        Return CType(CInt(IIf((If(My.Settings.Edition <> "H" OrElse RegCode.GetRegType <> rtNotReg, 0, 1) Or _
                              If(RegCode.GetRegType = rtHome, 1, 0)) <> 0, _
                              FinalEdition.Home, FinalEdition.Enterprise)), FinalEdition)
    End Function

End Class

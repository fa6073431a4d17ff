''' <summary>
''' Program-wide state and small helpers shared by the forms: the working database, the user's
''' "don't show again" choices, the current search session, and message and format helpers.
''' </summary>
Public Module MainLib

    Public gSearchDB As SearchDB
    ''' <summary>True once the current scan's totals have entered the statistics.</summary>
    Public gHaveScanned As Boolean

    ''' <summary>
    ''' The "don't show again" ticks are kept from one run to the next with SaveSetting, as frmTip
    ''' keeps its "show tips" box.
    ''' </summary>
    Friend Structure UserSettings
        Public Property DontShowWarnExcludedWin As Boolean
            Get
                Return GetSetting(My.Application.Info.Title, "Options", "DontShowWarnExcludedWin", "False")
            End Get
            Set(ByVal value As Boolean)
                SaveSetting(My.Application.Info.Title, "Options", "DontShowWarnExcludedWin", CStr(value))
            End Set
        End Property
        Public Property DontShowSrchPersonal As Boolean
            Get
                Return GetSetting(My.Application.Info.Title, "Options", "DontShowSrchPersonal", "False")
            End Get
            Set(ByVal value As Boolean)
                SaveSetting(My.Application.Info.Title, "Options", "DontShowSrchPersonal", CStr(value))
            End Set
        End Property
        Public ShowAtStartup As Boolean
    End Structure

    Friend Structure SearchSessionState
        Public isModified As Boolean
        Public WorkingFile As String
    End Structure

    Friend gUserSettings As UserSettings
    Friend gSrchSession As SearchSessionState
    ''' <summary>The main window and its thread, where the dialogs of background work are shown.</summary>
    Friend gMainWindow As Form
    Friend gUIContext As Threading.SynchronizationContext

    ''' <summary>
    ''' Shows a dialog of background work on the main window's thread and returns its answer.
    ''' Mono's modal loop disables the windows of every thread, so a dialog left in a worker's own
    ''' loop can be disabled by a later dialog of the main thread and never be answered. (Mono's
    ''' Invoke runs on the caller's thread while the window is still loading, so the thread's
    ''' context is used.) With the main window gone, the dialog shows on the calling thread.
    ''' </summary>
    Friend Function OnUIThread(Of T)(ByVal Show As Func(Of T)) As T
        If gMainWindow Is Nothing OrElse gMainWindow.IsDisposed OrElse gUIContext Is Threading.SynchronizationContext.Current Then Return Show()
        Dim Result As T
        gUIContext.Send(Sub(State) Result = Show(), Nothing)
        Return Result
    End Function

    ''' <summary>Size in bytes as a short text such as "1.5 MB".</summary>
    Public Function FormatFileSize(ByVal Size As Long) As String
        Dim Units() As String = {"bytes", "KB", "MB", "GB", "TB"}
        Dim Value As Double = Size
        Dim i As Integer = 0
        Do While Math.Abs(Value) >= 1024 AndAlso i < Units.Length - 1
            Value /= 1024
            i += 1
        Loop
        If i = 0 Then Return Size & " " & Units(0)
        Return Value.ToString("0.##") & " " & Units(i)
    End Function

    Public Function EmailIsValid(ByVal Email As String) As Boolean
        Return Text.RegularExpressions.Regex.IsMatch(Email & "", "^[^@\s]+@[^@\s]+\.[^@\s]+$")
    End Function

    ''' <summary>The error handlers' report: logged, then shown with its number.</summary>
    Public Sub ReportError(ByVal ErrNumber As Integer, ByVal Message As String)
        AppLogHelper.LogException(New Exception(Message & " (" & ErrNumber & ")"), "")
        MsgBox(Message & vbCrLf & "Error " & ErrNumber, MsgBoxStyle.Exclamation)
    End Sub

    ''' <summary>
    ''' Windows' system folder. Mono gives none, so the windir folder stands for it, as it does for
    ''' notepad.exe (run.sh points windir at the Notepad stand-in's folder).
    ''' </summary>
    Public Function SystemDirectory() As String
        If Environment.SystemDirectory <> "" Then Return Environment.SystemDirectory
        Return Environment.GetEnvironmentVariable("windir") & ""
    End Function

    ''' <summary>True when the path lies on a network drive; here, on a network mount.</summary>
    Public Function IsNetworkDrive(ByVal Path As String) As Boolean
        Try
            Dim Full As String = IO.Path.GetFullPath(Path)
            Dim Drive As IO.DriveInfo = Nothing
            For Each d As IO.DriveInfo In IO.DriveInfo.GetDrives()
                If (Full & "/").StartsWith(d.Name.TrimEnd("/"c) & "/") AndAlso (Drive Is Nothing OrElse d.Name.Length > Drive.Name.Length) Then Drive = d
            Next
            Return Drive.DriveType = IO.DriveType.Network
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows frmMyMsgBox unless the user ticked "don't show again" for this message before;
    ''' a tick on OK is kept in DontShow.
    ''' </summary>
    Friend Sub MyMsgBoxNSettings(ByRef DontShow As Boolean, ByVal Message As String, ByVal Title As String, ByVal IconType As frmMyMsgBox.enumIconType)
        If DontShow Then Exit Sub
        Dim Box As New frmMyMsgBox
        Box.Message = Message
        Box.Title = Title
        Box.IconType = IconType
        Box.ShowDialog()
        DontShow = (Box.Rtn = frmMyMsgBox.enumMyMsgBoxRtn.rtnChecked)
    End Sub

    ''' <summary>Opens a web page in the user's browser.</summary>
    Public Sub NavigateURL(ByVal URL As String, ByVal hwnd As Integer)
        Try
            Process.Start(URL)
        Catch ex As Exception
            AppLogHelper.LogException(ex, URL)
        End Try
    End Sub
End Module

' At startup, sets the UI culture from the saved language setting, then resets the search settings
' to defaults when the search database is available and saved search criteria are not kept.
' Unhandled exceptions are passed to the log helper.
Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            System.Threading.Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo(My.Settings.Language)
            If SearchDB.DBisAvailibility() Then
                If Not My.Settings.StoreSearchCriteria Then
                    RestoreDefaultSetting()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Overwrites the search options in My.Settings in memory; this method does not call Save
        ''' itself.
        ''' </summary>
        Public Sub RestoreDefaultSetting()
            With My.Settings
                .MaxFileSize = -1
                .MinFileSize = -1
                .ModDate = 0
                ' CDate(Nothing) yields the default Date value, 01/01/0001 midnight.
                .ModDateFrom = CDate(Nothing)
                .ModDateTo = CDate(Nothing)
                .SameExactMatch = True
                .SameFileContent = True
                .SameFileDate = False
                .SameFileExt = True
                .SameFileName = False
                .SameFileSize = True
                .SameFuzzyMatch = False
                .SameIncludeTruncated = False
                .UniqueFiles = False
                .SearchMP3 = False
            End With
        End Sub

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' ExitApplication is left unchanged, so the application still closes after logging.
            AppLogHelper.LogException(e.Exception, "")
        End Sub
    End Class

End Namespace

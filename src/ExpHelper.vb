' Shows an exception's message and stack trace in a Yes/No box and, on Yes, passes the IDR_SUPPORT
' resource to Process.Start; if either step throws, a plain box repeats the details, followed by
' msg.
Imports System.Diagnostics.Process
Public Class ExpHelper
    Public Shared Sub ErrorReport(ByVal ex As Exception, Optional ByVal msg As String = "")
        Try
            If MsgBox(ex.Message + vbCrLf & vbCrLf & ex.StackTrace + vbCrLf & vbCrLf & "Do you want to report the error to Fabrikam Tools?", vbCritical + vbYesNo + vbQuestion) = MsgBoxResult.Yes Then
                Start(My.Resources.IDR_SUPPORT)
            End If
        Catch exp As Exception
            MsgBox(ex.Message & vbCrLf & vbCrLf & ex.StackTrace & vbCrLf & msg)
        End Try
    End Sub

End Class

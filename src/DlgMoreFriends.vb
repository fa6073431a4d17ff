' Shows a dialog for up to five friend rows, each with a name box and an email box, and checks
' them when OK is pressed. AllInputValid first requires each row to be either fully filled or
' fully blank. Only then does it check each non-blank email with MainLib.EmailIsValid. On failure
' it shows a message listing the bad row numbers and keeps the dialog open. Cancelled starts True
' and is cleared only by the OK handler.
Option Explicit On

Public Class DlgMoreFriends
    ''' <summary>
    ''' Set True in the constructor and only ever set False by OK_Button_Click, so closing through
    ''' Cancel or the window frame leaves it True.
    ''' </summary>
    Public Cancelled As Boolean

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Cancelled = False
        ' On failure AllInputValid has already shown its message, so returning here keeps the
        ' dialog open for the user to correct and retry.
        If Not AllInputValid() Then Exit Sub

        ' Close
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub DlgMoreFriends_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


#Region "Check Input"
    ''' <summary>
    ''' Runs two passes and returns after the first failing one, so emails are checked only once
    ''' every row is complete or blank. Each pass collects failing row numbers in errmsg, for
    ''' example "2, 4" when rows 2 and 4 fail.
    ''' </summary>
    Private Function AllInputValid() As Boolean
        ' Declarations
        Dim errmsg As String
        Dim HasMissing, HasInvalid As Boolean


        ' All fields are compulsory or all have to be empty
        HasMissing = False
        errmsg = ""
        ' A row is flagged only when exactly one box is filled. For example, a name with a blank
        ' email fails the outer test and then the inner test, while two blank boxes pass the inner
        ' test and are skipped.
        If Not (TxtName1.Text <> "" And TxtEmail1.Text <> "") Then
            If Not (TxtName1.Text = "" And TxtEmail1.Text = "") Then
                HasMissing = True
                errmsg = IIf(errmsg = "", "1", errmsg + ", 1")
            End If
        End If
        If Not (TxtName2.Text <> "" And TxtEmail2.Text <> "") Then
            If Not (TxtName2.Text = "" And TxtEmail2.Text = "") Then
                HasMissing = True
                errmsg = IIf(errmsg = "", "2", errmsg + ", 2")
            End If
        End If
        If Not (TxtName3.Text <> "" And TxtEmail3.Text <> "") Then
            If Not (TxtName3.Text = "" And TxtEmail3.Text = "") Then
                HasMissing = True
                errmsg = IIf(errmsg = "", "3", errmsg + ", 3")
            End If
        End If
        If Not (TxtName4.Text <> "" And TxtEmail4.Text <> "") Then
            If Not (TxtName4.Text = "" And TxtEmail4.Text = "") Then
                HasMissing = True
                errmsg = IIf(errmsg = "", "4", errmsg + ", 4")
            End If
        End If
        If Not (TxtName5.Text <> "" And TxtEmail5.Text <> "") Then
            If Not (TxtName5.Text = "" And TxtEmail5.Text = "") Then
                HasMissing = True
                errmsg = IIf(errmsg = "", "5", errmsg + ", 5")
            End If
        End If

        If HasMissing Then
            ' The collected row list is passed to the resource message as its format argument.
            MsgBox(String.Format(My.Resources.DialogMessage.DMF_FieldMissing, errmsg), MsgBoxStyle.Exclamation)
            Return False
        End If


        ' Email validation
        HasInvalid = False
        errmsg = ""
        ' Blank emails are skipped because the first pass has already accepted them as parts of
        ' empty rows.
        If TxtEmail1.Text <> "" Then
            If Not MainLib.EmailIsValid(TxtEmail1.Text) Then
                HasInvalid = True
                errmsg = IIf(errmsg = "", "1", errmsg + ", 1")
            End If
        End If
        If TxtEmail2.Text <> "" Then
            If Not MainLib.EmailIsValid(TxtEmail2.Text) Then
                HasInvalid = True
                errmsg = IIf(errmsg = "", "2", errmsg + ", 2")
            End If
        End If
        If TxtEmail3.Text <> "" Then
            If Not MainLib.EmailIsValid(TxtEmail3.Text) Then
                HasInvalid = True
                errmsg = IIf(errmsg = "", "3", errmsg + ", 3")
            End If
        End If
        If TxtEmail4.Text <> "" Then
            If Not MainLib.EmailIsValid(TxtEmail4.Text) Then
                HasInvalid = True
                errmsg = IIf(errmsg = "", "4", errmsg + ", 4")
            End If
        End If
        If TxtEmail5.Text <> "" Then
            If Not MainLib.EmailIsValid(TxtEmail5.Text) Then
                HasInvalid = True
                errmsg = IIf(errmsg = "", "5", errmsg + ", 5")
            End If
        End If

        If HasInvalid Then
            MsgBox(String.Format(My.Resources.DialogMessage.DMF_FieldInvalid, errmsg), MsgBoxStyle.Exclamation)
            Return False
        End If


        Return True
    End Function
#End Region

    ''' <summary>
    ''' Cancelled is set after InitializeComponent, so the dialog counts as cancelled unless OK is
    ''' later clicked.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Cancelled = True
    End Sub

End Class

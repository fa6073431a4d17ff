' Lets the user choose which email fields must match for messages to count as duplicates, reading
' and writing the shared gSearchDB.SrchArg.mEmailArg criteria. The constructor sets the UI
' culture, builds the controls, then copies the stored criteria into them. OK writes them back and
' persists them, while Cancel closes without saving.
Imports System.Globalization
Imports System.Threading

Public Class DlgEmailDefine

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        SaveData()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub LoadData()
        Dim db As SearchDB
        db = gSearchDB

        chkTitle.Checked = db.SrchArg.mEmailArg.SameTitle
        chkReceived.Checked = db.SrchArg.mEmailArg.SameReceivedDate
        chkBodyContent.Checked = db.SrchArg.mEmailArg.SameMailBody
        ' The two radio buttons mirror a single flag: exact when SimilarBody is False, similar
        ' when it is True.
        RadExact.Checked = Not db.SrchArg.mEmailArg.SimilarBody
        RadSimilar.Checked = db.SrchArg.mEmailArg.SimilarBody
        chkAttachment.Checked = db.SrchArg.mEmailArg.SameAttachment
        chkFrom.Checked = db.SrchArg.mEmailArg.SameFrom
        chkTO.Checked = db.SrchArg.mEmailArg.SameTo
        chkBodySize.Checked = db.SrchArg.mEmailArg.SameBodySize
    End Sub
    Public Sub SaveData()
        Dim db As SearchDB

        db = gSearchDB
        ' Valid is set to True on every save, whatever boxes are checked.
        db.SrchArg.mEmailArg.Valid = True
        db.SrchArg.mEmailArg.SameTitle = chkTitle.Checked
        db.SrchArg.mEmailArg.SameReceivedDate = chkReceived.Checked
        db.SrchArg.mEmailArg.SameMailBody = chkBodyContent.Checked
        ' Only RadSimilar is stored, so a checked RadExact is saved as SimilarBody False.
        db.SrchArg.mEmailArg.SimilarBody = RadSimilar.Checked
        db.SrchArg.mEmailArg.SameAttachment = chkAttachment.Checked
        db.SrchArg.mEmailArg.SameFrom = chkFrom.Checked
        db.SrchArg.mEmailArg.SameTo = chkTO.Checked
        db.SrchArg.mEmailArg.SameBodySize = chkBodySize.Checked
        gSearchDB.SaveCriteria(gSearchDB.SrchArg)
    End Sub

    Private Sub DlgEmailDefine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Public Sub New()
        ' The culture is set before InitializeComponent so the controls load text for the language
        ' in My.Settings.Language.
        Thread.CurrentThread.CurrentUICulture = New CultureInfo(My.Settings.Language)
        InitializeComponent()
        Call LoadData()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

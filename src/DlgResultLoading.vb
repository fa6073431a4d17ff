''' <summary>A wait window shown while the result grid loads.</summary>
Public Class DlgResultLoading
    Inherits System.Windows.Forms.Form
End Class

''' <summary>
''' 功能受限的异常
''' </summary>
<Serializable()> Public Class HomeEditionLimitedException
    Inherits ApplicationException

    ''' <summary>
    ''' Passes the message straight to ApplicationException, so callers can raise this when a
    ''' feature is blocked by the current edition.
    ''' </summary>
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    'Overloaded constructor
    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub

    ' Overloaded constructor with serialization.
    Public Sub New(ByVal info As _
        System.Runtime.Serialization.SerializationInfo, _
        ByVal context As System.Runtime.Serialization.StreamingContext)
        ' Restores the state written during serialization, which the Serializable attribute needs
        ' in order to carry this exception across serialization boundaries.
        MyBase.New(info, context)
    End Sub
End Class

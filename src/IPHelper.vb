''' <summary>
''' An empty public class; it declares no fields, methods or state.
''' </summary>
Public Class IPHelper

End Class

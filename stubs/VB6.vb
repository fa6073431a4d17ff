' Stand-in for the members of Microsoft.VisualBasic.Compatibility (the VB6 compatibility
' library) that NoClone uses. That library is not part of Mono, so these few members are
' written here: the help path, the twip conversions and the two control arrays of the designers.
Namespace Global.Microsoft.VisualBasic.Compatibility.VB6

    Public Module Support
        Private Const TwipsPerInch As Single = 1440

        ' Folder of the running program, as VB6's App.Path gave it.
        Public Function GetPath() As String
            Return System.Windows.Forms.Application.StartupPath
        End Function

        Private Function Dpi(ByVal horizontal As Boolean) As Single
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromHwnd(IntPtr.Zero)
                Return If(horizontal, g.DpiX, g.DpiY)
            End Using
        End Function

        Public Function TwipsPerPixelX() As Single
            Return TwipsPerInch / Dpi(True)
        End Function

        Public Function TwipsPerPixelY() As Single
            Return TwipsPerInch / Dpi(False)
        End Function

        Public Function TwipsToPixelsX(ByVal x As Double) As Double
            Return x / TwipsPerPixelX()
        End Function

        Public Function PixelsToTwipsX(ByVal x As Double) As Double
            Return x * TwipsPerPixelX()
        End Function
    End Module

    ' A VB6 control array: the designers only create it and call BeginInit/EndInit.
    Public Class BaseControlArray
        Inherits System.ComponentModel.Component
        Implements System.ComponentModel.ISupportInitialize

        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            container.Add(Me)
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class LabelArray
        Inherits BaseControlArray
        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class PanelArray
        Inherits BaseControlArray
        Public Sub New(ByVal container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub
    End Class
End Namespace

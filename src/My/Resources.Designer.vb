Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("NoClone.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Spread_LoginEmail() As String
            Get
                Return ResourceManager.GetString("Spread_LoginEmail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spread_LoginPassword() As String
            Get
                Return ResourceManager.GetString("Spread_LoginPassword", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Spread_Subscription() As String
            Get
                Return ResourceManager.GetString("Spread_Subscription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lnk_Spread() As String
            Get
                Return ResourceManager.GetString("Lnk_Spread", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lnk_OtherSubcription() As String
            Get
                Return ResourceManager.GetString("Lnk_OtherSubcription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDR_SUPPORT() As String
            Get
                Return ResourceManager.GetString("IDR_SUPPORT", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HTML_HELP_REGISTER() As String
            Get
                Return ResourceManager.GetString("HTML_HELP_REGISTER", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDR_BLUESQUAD_URL() As String
            Get
                Return ResourceManager.GetString("IDR_BLUESQUAD_URL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDR_BUY_PREFIX_URL() As String
            Get
                Return ResourceManager.GetString("IDR_BUY_PREFIX_URL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDR_MY_BUY_URL() As String
            Get
                Return ResourceManager.GetString("IDR_MY_BUY_URL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDR_HOMEPAGE() As String
            Get
                Return ResourceManager.GetString("IDR_HOMEPAGE", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDR_SUPPORT_FORUM() As String
            Get
                Return ResourceManager.GetString("IDR_SUPPORT_FORUM", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lnk_DotNet2() As String
            Get
                Return ResourceManager.GetString("Lnk_DotNet2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lnk_NoCloneHome() As String
            Get
                Return ResourceManager.GetString("Lnk_NoCloneHome", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lnk_NoCloneEnterprise() As String
            Get
                Return ResourceManager.GetString("Lnk_NoCloneEnterprise", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Lnk_NoCloneVersion() As String
            Get
                Return ResourceManager.GetString("Lnk_NoCloneVersion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property frmReg_cmdOK_Click_InvalidRegCode() As String
            Get
                Return ResourceManager.GetString("frmReg_cmdOK_Click_InvalidRegCode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDR_EMAIL() As String
            Get
                Return ResourceManager.GetString("IDR_EMAIL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property IDR_UPGRADE_URL() As String
            Get
                Return ResourceManager.GetString("IDR_UPGRADE_URL", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property BuilderDialog_add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BuilderDialog_add", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property close() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("close", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FILECOPY_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FILECOPY_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FILEDELR_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FILEDELR_16", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FILEMOVE_00() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FILEMOVE_00", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update2_00() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("update2_00", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Shortcut() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Shortcut", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FillDownHS1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FillDownHS1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property search4doc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("search4doc", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SychronizeListHS() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SychronizeListHS", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property warning() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("warning", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

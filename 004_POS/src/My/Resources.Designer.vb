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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("POS.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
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

        '''<summary>The program's icon (blank placeholder art).</summary>
        Friend ReadOnly Property appicon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("appicon", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        '''<summary>The update script, a format string with {0} = BusinessId (Resources\DbUpdate.sql).</summary>
        Friend ReadOnly Property DbUpdate() As String
            Get
                Return ResourceManager.GetString("DbUpdate", resourceCulture)
            End Get
        End Property

        '''<summary>The store logo (blank placeholder art).</summary>
        Friend ReadOnly Property LogoFull() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LogoFull", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>The deployment script of a new store database (Resources\Master_Deployment.sql).</summary>
        Friend ReadOnly Property Master_Deployment() As String
            Get
                Return ResourceManager.GetString("Master_Deployment", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Option Strict On
Namespace My.Resources
''' <summary>
''' HideModuleName lets callers use these members without the module name, and DebuggerNonUserCode
''' keeps the debugger from stepping into them.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Microsoft.VisualBasic.HideModuleNameAttribute()> _
Friend Module Resources

    Private resourceMan As System.Resources.ResourceManager

    Private resourceCulture As System.Globalization.CultureInfo

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend ReadOnly Property ResourceManager() As System.Resources.ResourceManager
        Get
            ' Callers receive Nothing here and must handle it.
            Return Nothing
        End Get
    End Property

    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Property Culture() As System.Globalization.CultureInfo
        Get
            Return Nothing
        End Get
        Set(ByVal value As System.Globalization.CultureInfo)
        End Set
    End Property
End Module
End Namespace

' Exposes resources embedded in the assembly as typed read-only properties: bitmaps for images and
' strings for the three URL entries. Every property follows the same path, asking one shared
' ResourceManager, created on first use, for its key under the culture held in resourceCulture.
' Setting Culture therefore changes the lookup for all later property reads. Leaving it as Nothing
' lets the manager choose by the thread's current UI culture. Property names follow the resource
' keys, with hyphens turned into underscores and a leading digit prefixed by one underscore.
Namespace My.Resources
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
 Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
Friend Module Resources

    ''' <summary>
    ''' Cached manager shared by all properties; it stays Nothing until ResourceManager is first
    ''' read.
    ''' </summary>
    Private resourceMan As Global.System.Resources.ResourceManager

    ''' <summary>
    ''' Culture passed to every lookup. It is Nothing by default, which makes the manager use the
    ''' calling thread's current UI culture.
    ''' </summary>
    Private resourceCulture As Global.System.Globalization.CultureInfo

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            ' Builds the manager only on the first read, so later reads reuse the same instance
            ' and the resource sets it has already loaded.
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                ' The base name "Resources" has no namespace prefix, so the embedded resource file
                ' in this assembly must have exactly that name. Otherwise lookups throw
                ' MissingManifestResourceException when no usable resource set is found.
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    ''' <summary>
    ''' Overrides the lookup culture for this module's properties only; it does not change the
    ''' thread's culture.
    ''' </summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    ''' <summary>
    ''' The key begins with a digit, so the property name has a leading underscore while the lookup
    ''' still uses the bare key.
    ''' </summary>
    Friend ReadOnly Property _1286446390_disconnect() As System.Drawing.Bitmap
        Get
            ' GetObject yields Nothing for an absent key, and CType of Nothing to Bitmap returns
            ' Nothing rather than throwing, so callers may receive Nothing. An entry of another
            ' type throws InvalidCastException.
            Dim obj As Object = ResourceManager.GetObject("1286446390_disconnect", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property certificateinfo() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("certificateinfo", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property clientxmluploader() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clientxmluploader", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property config() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("config", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' config and config1 are separate keys, and each property reads only its own entry.
    ''' </summary>
    Friend ReadOnly Property config1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("config1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' GetString returns Nothing when the key is absent and throws InvalidOperationException when
    ''' the entry is not a string.
    ''' </summary>
    Friend ReadOnly Property DataServiceUrl() As String
        Get
            Return ResourceManager.GetString("DataServiceUrl", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property EdiBg() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EdiBg", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property export() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("export", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property help() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("help", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property HelpUrl() As String
        Get
            Return ResourceManager.GetString("HelpUrl", resourceCulture)
        End Get
    End Property

    Friend ReadOnly Property history() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("history", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property kcm_system_icon() As System.Drawing.Bitmap
        Get
            ' The key contains hyphens, which cannot appear in a property name, hence the
            ' underscores in kcm_system_icon.
            Dim obj As Object = ResourceManager.GetObject("kcm-system-icon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property list() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("list", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property loading() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("loading", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property loading3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("loading3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property logout() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("logout", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property noConnect() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("noConnect", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property print() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("print", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property print1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("print1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property print3() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("print3", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property reload_icon() As System.Drawing.Bitmap
        Get
            ' The lookup key keeps its hyphen, so renaming the property would not change which
            ' resource is read.
            Dim obj As Object = ResourceManager.GetObject("reload-icon", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property reload_icon_16() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("reload-icon-16", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property timead_clock() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("timead_clock", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property upload() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("upload", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property upload2() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("upload2", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    Friend ReadOnly Property view() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("view", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    ''' <summary>
    ''' Like the other URL entries, this is read from the resource file on each call, so the culture
    ''' in resourceCulture can supply a localized value.
    ''' </summary>
    Friend ReadOnly Property XMLSchemaUrl() As String
        Get
            Return ResourceManager.GetString("XMLSchemaUrl", resourceCulture)
        End Get
    End Property
End Module
End Namespace

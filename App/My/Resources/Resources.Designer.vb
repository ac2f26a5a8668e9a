Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property add16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("add16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property all32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("all32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property backcolor16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("backcolor16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property background16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("background16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property backup48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("backup48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bold16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("bold16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cancelled16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("cancelled16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property center16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("center16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clear16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clear16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property clear32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("clear32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property continue48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("continue48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property copy32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("copy32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cut32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("cut32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property decrease16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("decrease16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property del16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("del16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property del32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("del32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property del321() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("del321", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("edit48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property examples() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("examples", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property failed16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("failed16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property file16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("file16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property find48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("find48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("folder16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("help48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property increase16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("increase16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property insert48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("insert48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property italic16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("italic16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lang48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lang48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property left16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("left16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property license48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("license48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property line16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("line16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property link16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("link16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property log48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("log48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logo128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property macro32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("macro32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property macro48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("macro48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property new48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("new48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property numitem16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("numitem16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("open32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property options16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("options16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property options48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("options48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property paste32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("paste32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pause48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("pause48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picture16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("picture16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property preferences() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("preferences", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property prompts48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("prompts48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property proxy() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("proxy", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property redo32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("redo32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property right16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("right16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property run16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("run16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("save48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property select16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("select16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property send48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("send48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sign() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("sign", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property sign32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("sign32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property smtp() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("smtp", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property source16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("source16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("splash", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property steps48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("steps48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property stop48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("stop48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property success16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("success16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property symbolitem16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("symbolitem16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property textcolor16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("textcolor16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property toggle48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("toggle48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tools48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tools48", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tsslogo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tsslogo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property underline16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("underline16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property undo32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo32", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property unlink16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("unlink16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property view16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("view16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property wait16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("wait16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace

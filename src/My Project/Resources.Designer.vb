Option Strict On
Option Explicit On


Namespace My.Resources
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
            Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("短切追跡2.Resources", GetType(Resources).Assembly)
            resourceMan = temp
        End If
        Return resourceMan
    End Get
End Property

    '''<summary>
    '''  既定のスレッドの現在の UI カルチャをオーバーライドします。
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

    '''<summary>
    '''  iexplorer1 のプロパティに類似したローカライズされていないリソースを検索します。
    '''</summary>
    Friend ReadOnly Property InternetExplorerIcon() As System.Drawing.Bitmap
        Get
            Dim temp As Object = ResourceManager.GetObject("iexplorer1", resourceCulture)
            Return CType(temp,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  network1 のプロパティに類似したローカライズされていないリソースを検索します。
    '''</summary>
    Friend ReadOnly Property NetworkIcon() As System.Drawing.Bitmap
        Get
            Dim temp As Object = ResourceManager.GetObject("network1", resourceCulture)
            Return CType(temp,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  Vaultのみ_ のプロパティに類似したローカライズされていないリソースを検索します。
    '''</summary>
    Friend ReadOnly Property VaultOnlyIcon() As System.Drawing.Bitmap
        Get
            Dim temp As Object = ResourceManager.GetObject("Vaultのみ_", resourceCulture)
            Return CType(temp,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  ごみ箱 のプロパティに類似したローカライズされていないリソースを検索します。
    '''</summary>
    Friend ReadOnly Property RecycleBinIcon() As System.Drawing.Bitmap
        Get
            Dim temp As Object = ResourceManager.GetObject("ごみ箱", resourceCulture)
            Return CType(temp,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  コントロールパネル1 のプロパティに類似したローカライズされていないリソースを検索します。
    '''</summary>
    Friend ReadOnly Property ControlPanelIcon() As System.Drawing.Bitmap
        Get
            Dim temp As Object = ResourceManager.GetObject("コントロールパネル1", resourceCulture)
            Return CType(temp,System.Drawing.Bitmap)
        End Get
    End Property

    '''<summary>
    '''  フォルダ画像 のプロパティに類似したローカライズされていないリソースを検索します。
    '''</summary>
    Friend ReadOnly Property FolderIcon() As System.Drawing.Bitmap
        Get
            Dim temp As Object = ResourceManager.GetObject("フォルダ画像", resourceCulture)
            Return CType(temp,System.Drawing.Bitmap)
        End Get
    End Property
    '''<summary>
    '''  コンピュータ のプロパティに類似したローカライズされていないリソースを検索します。
    '''</summary>
    Friend ReadOnly Property ComputerIcon() As System.Drawing.Bitmap
        Get
            Dim temp As Object = ResourceManager.GetObject("コンピュータ", resourceCulture)
            Return CType(temp,System.Drawing.Bitmap)
        End Get
    End Property
End Module
End Namespace

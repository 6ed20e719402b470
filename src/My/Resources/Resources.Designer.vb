Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("FennoRix.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property add_certs() As String
            Get
                Return ResourceManager.GetString("add_certs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property add_certsnew() As String
            Get
                Return ResourceManager.GetString("add_certsnew", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property add_certsold() As String
            Get
                Return ResourceManager.GetString("add_certsold", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property add_ms_certs() As String
            Get
                Return ResourceManager.GetString("add_ms_certs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Alternatiff() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Alternatiff", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property alternatiff_licensed() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("alternatiff_licensed", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Alternatiff_Setup_NSI() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Alternatiff_Setup_NSI", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property alttiff() As String
            Get
                Return ResourceManager.GetString("alttiff", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property alttiff1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("alttiff1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property alttifflicense() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("alttifflicense", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property Burroughs_SmartPVA_Elite() As String
            Get
                Return ResourceManager.GetString("Burroughs_SmartPVA_Elite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property Canon_CR135iCR190i() As String
            Get
                Return ResourceManager.GetString("Canon_CR135iCR190i", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property certutil() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("certutil", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property DigitalCheck_TSSeries() As String
            Get
                Return ResourceManager.GetString("DigitalCheck_TSSeries", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZCurl() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZCurl", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZDcx() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZDcx", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZGif() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZGif", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZJpeg() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZJpeg", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZOcr() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZOcr", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZPdf() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZPdf", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZPng() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZPng", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZSymbol() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZSymbol", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZTiff() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZTiff", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property EZTwainX() As String
            Get
                Return ResourceManager.GetString("EZTwainX", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property EZTwainX1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EZTwainX1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property firefox_add_certs() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("firefox_add_certs", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property FireFox_rootCA() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("FireFox_rootCA", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Quarevo_Blocks() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Quarevo Blocks", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Quarevo_DesktopShortcutTool_SCO3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Quarevo_DesktopShortcutTool_SCO3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Quarevo_SupportPortal() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Quarevo_SupportPortal", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Quarevo_WebCaptureLink_SCO1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Quarevo_WebCaptureLink_SCO1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property freebl3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("freebl3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Front() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Front", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property GenericOptions_Elite() As String
            Get
                Return ResourceManager.GetString("GenericOptions_Elite", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property GenericOptions_PVA() As String
            Get
                Return ResourceManager.GetString("GenericOptions_PVA", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property ImageCopy() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ImageCopy", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Installation_Information_5_0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Installation Information 5.0", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property InstallTiffViewer() As String
            Get
                Return ResourceManager.GetString("InstallTiffViewer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property jss4() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("jss4", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property libnspr4() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("libnspr4", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property libplc4() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("libplc4", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property libplds4() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("libplds4", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property License() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("License", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property nss3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nss3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property nssckbi() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nssckbi", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property nssdbm3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nssdbm3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property nssutil3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("nssutil3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property Panini_VisionAPI() As String
            Get
                Return ResourceManager.GetString("Panini_VisionAPI", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property paths() As String
            Get
                Return ResourceManager.GetString("paths", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Ranger_Remote_v1_4_2_1_Installer() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Ranger_Remote_v1_4_2_1_Installer", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property RangerForSmartSource_Edge_4_6_4_1_2_0_5_1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RangerForSmartSource_Edge_4_6_4_1_2_0_5_1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property remove_FF_certs() As String
            Get
                Return ResourceManager.GetString("remove_FF_certs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property remove_ms_certs() As String
            Get
                Return ResourceManager.GetString("remove_ms_certs", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property rootCA() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("rootCA", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SampleImage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SampleImage", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property server() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("server", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property setup() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("setup", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property setup1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("setup1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property SetupZiptrc() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SetupZiptrc", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property smime3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("smime3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property softokn3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("softokn3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property sqlite3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("sqlite3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property ssl3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("ssl3", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.String.
        '''</summary>
        Friend ReadOnly Property startupRangerRemote() As String
            Get
                Return ResourceManager.GetString("startupRangerRemote", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

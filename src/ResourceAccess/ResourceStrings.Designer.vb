Option Strict On
Option Explicit On

Namespace ResourceAccess
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module ResourceStrings
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceLookup() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(ag.ResourceStrings.ckb(0), GetType(ResourceStrings).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  返回为所有资源查找使用的区域性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Function GetCulture() As Global.System.Globalization.CultureInfo
            Return resourceCulture
        End Function
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Sub SetCulture(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Sub
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap01() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(36), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找本地化字符串。
        '''</summary>
        Friend Function GetStringResource() As String
            Return CType(ResourceLookup.GetString(ag.ResourceStrings.ckb(58), resourceCulture),String)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap02() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(72), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap03() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(86), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap04() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(110), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap05() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(130), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap06() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(138), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap07() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(150), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap08() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(166), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap09() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(178), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap10() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(192), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap11() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(200), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap12() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(208), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap13() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(220), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap14() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(226), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap15() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(240), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap16() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(248), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap17() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(260), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend ReadOnly Property 就绪() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(268), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap18() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(276), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap19() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(288), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap20() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(302), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap21() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(310), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap22() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(318), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap23() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(332), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap24() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(344), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap25() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(352), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap26() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(368), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap27() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(380), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap28() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(392), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap29() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(400), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap30() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(414), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap31() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(428), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap32() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(436), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap33() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(446), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap34() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(460), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap35() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(468), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap36() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(478), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap37() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(486), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap38() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(494), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap39() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(504), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap40() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(518), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap41() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(526), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap42() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(534), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap43() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(542), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap44() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(554), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap45() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(562), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap46() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(574), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
        
        '''<summary>
        '''  查找 System.Drawing.Bitmap 类型的经本地化的资源。
        '''</summary>
        Friend Function GetBitmap47() As System.Drawing.Bitmap
            Dim obj As Object = ResourceLookup.GetObject(ag.ResourceStrings.ckb(588), resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Function
    End Module
End Namespace

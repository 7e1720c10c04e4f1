Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  ローカライズされた文字列などを検索するための、厳密に型指定されたリソース クラスです。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  このクラスで使用されているキャッシュされた ResourceManager インスタンスを返します。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("EasySkinCreator.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  このリソース区分を使用して、すべての検索リソースに対し、現在のスレッドの CurrentUICulture プロパティをオーバーライドします。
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
        
        Friend ReadOnly Property about_base() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("about_base", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Clock() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Clock", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property close_push() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("close_push", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property esc() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("esc", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Frame() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Frame", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property haikei() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("haikei", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property max_push() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("max_push", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property mini_push() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mini_push", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property Panel() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Panel", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        Friend ReadOnly Property PB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PL", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PLB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PLT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PLT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PRB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PRB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PRT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PRT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property PT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage0Text() As String
            Get
                Return ResourceManager.GetString("txtPage0Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage0Title() As String
            Get
                Return ResourceManager.GetString("txtPage0Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage1Text() As String
            Get
                Return ResourceManager.GetString("txtPage1Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage1Title() As String
            Get
                Return ResourceManager.GetString("txtPage1Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage2Text() As String
            Get
                Return ResourceManager.GetString("txtPage2Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage2Title() As String
            Get
                Return ResourceManager.GetString("txtPage2Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage3Text() As String
            Get
                Return ResourceManager.GetString("txtPage3Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage3Title() As String
            Get
                Return ResourceManager.GetString("txtPage3Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage4Text() As String
            Get
                Return ResourceManager.GetString("txtPage4Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage4Title() As String
            Get
                Return ResourceManager.GetString("txtPage4Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage5Text() As String
            Get
                Return ResourceManager.GetString("txtPage5Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage5Title() As String
            Get
                Return ResourceManager.GetString("txtPage5Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage6Text() As String
            Get
                Return ResourceManager.GetString("txtPage6Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage6Title() As String
            Get
                Return ResourceManager.GetString("txtPage6Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage7Text() As String
            Get
                Return ResourceManager.GetString("txtPage7Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property txtPage7Title() As String
            Get
                Return ResourceManager.GetString("txtPage7Title", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

Imports System.Xml
Imports System.Xml.Serialization
Public Class TempSetting
#Region "定数"
    ''' <summary>
    ''' Base is written as a nested element of TempSetting.xml, beside the three part strings and
    ''' the image name.
    ''' </summary>
    <XmlArrayItem(GetType(SkinBase))> _
    Private _Base As SkinBase
    Private _FrameParts As String
    Private _PanelParts As String
    Private _ClockParts As String
    Private _ImageName As String
#End Region

#Region "プロパティ"
    Public Property FrameParts() As String
        Get
            Return _FrameParts
        End Get
        Set(ByVal value As String)
            _FrameParts = value
        End Set
    End Property
    Public Property PanelParts() As String
        Get
            Return _PanelParts
        End Get
        Set(ByVal value As String)
            _PanelParts = value
        End Set
    End Property
    Public Property ClockParts() As String
        Get
            Return _ClockParts
        End Get
        Set(ByVal value As String)
            _ClockParts = value
        End Set
    End Property
    Public Property ImageName() As String
        Get
            Return _ImageName
        End Get
        Set(ByVal value As String)
            _ImageName = value
        End Set
    End Property
    Public Property Base() As SkinBase
        Get
            Return _Base
        End Get
        Set(ByVal value As SkinBase)
            _Base = value
        End Set
    End Property

#End Region


    Public Sub New()
    End Sub
#Region "設定ファイル保存"
    Public Sub SettingWrite(ByVal strSkinPath As String)
        Dim XmlSetting As New XmlSerializer(GetType(TempSetting))
        ' The file name is fixed, so each skin folder holds one TempSetting.xml, which is
        ' overwritten on every save. SettingRead finds it only when given the same folder path.
        Using fs As New IO.FileStream(strSkinPath & "\TempSetting.xml", IO.FileMode.Create)
            XmlSetting.Serialize(fs, Me)
        End Using
    End Sub
#End Region

#Region "設定ファイル読み込み"
    ''' <summary>
    ''' Like Skin.SettingRead, this returns a new object rather than filling Me. Open and parse
    ''' errors are silently caught, so a missing or broken file yields a TempSetting whose
    ''' properties are all Nothing.
    ''' </summary>
    Public Function SettingRead(ByVal strSkinPath) As TempSetting
        Dim XmlSetting As New XmlSerializer(GetType(TempSetting))
        Dim SkinSetting As New TempSetting
        Try
            Using fs As New IO.FileStream(strSkinPath & "\" & "TempSetting.xml", IO.FileMode.Open, IO.FileAccess.Read)
                SkinSetting = XmlSetting.Deserialize(fs)
            End Using
        Catch
        End Try
        Return SkinSetting
    End Function
#End Region


End Class

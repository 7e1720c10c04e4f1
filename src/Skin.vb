Imports System.Drawing
Imports System.Xml.Serialization

Public Class Skin
#Region "定数"
    <XmlArrayItem(GetType(SkinStructure))> _
    Private _Skins() As SkinStructure
    <XmlArrayItem(GetType(SkinRandom))> _
    Private _Random() As SkinRandom = New SkinRandom() {}
    <XmlArrayItem(GetType(SkinAnimation))> _
    Private _Animation() As SkinAnimation
    <XmlArrayItem(GetType(SkinDigital))> _
    Private _Digital() As SkinDigital
    <XmlArrayItem(GetType(SkinBase))> _
    Private _Base As SkinBase
    <XmlArrayItem(GetType(SkinText))> _
    Private _Text() As SkinText
    ''' <summary>
    ''' The constructor overwrites this initializer with "1.0", so a new instance reports "1.0"
    ''' until SettingWrite stamps "1.1".
    ''' </summary>
    Private _SkinVersion As String = "1.1"
#End Region

#Region "プロパティ"
    Public Property SkinVersion() As String
        Get
            Return _SkinVersion
        End Get
        Set(ByVal value As String)
            _SkinVersion = value
        End Set
    End Property
    Public Property Skins() As SkinStructure()
        Get
            Return _Skins
        End Get
        Set(ByVal value As SkinStructure())
            _Skins = value
        End Set
    End Property

    Public Property Random() As SkinRandom()
        Get
            Return _Random
        End Get
        Set(ByVal value As SkinRandom())
            _Random = value
        End Set
    End Property
    Public Property Animation() As SkinAnimation()
        Get
            Return _Animation
        End Get
        Set(ByVal value As SkinAnimation())
            _Animation = value
        End Set
    End Property
    Public Property Digital() As SkinDigital()
        Get
            Return _Digital
        End Get
        Set(ByVal value As SkinDigital())
            _Digital = value
        End Set
    End Property

    Public Property Text() As SkinText()
        Get
            Return _Text
        End Get
        Set(ByVal value As SkinText())
            _Text = value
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

#Region "コンストラクタ"
    Public Sub New()
        ' XmlSerializer builds objects through this constructor before filling properties, so a
        ' file with no SkinVersion element loads as "1.0" and goes through the upgrade step in
        ' SettingRead.
        SkinVersion = "1.0"
    End Sub
#End Region

#Region "クローン"
    ''' <summary>
    ''' Deep copy: Base is cloned only when present, and each array is rebuilt by CopyList with
    ''' cloned items, so edits to the copy never reach this instance's elements; the result is typed
    ''' Object because no return type is declared.
    ''' </summary>
    Public Function Clone()
        Dim CloneData As New Skin
        If Not IsNothing(Me.Base) Then CloneData.Base = Me.Base.Clone
        CloneData.SkinVersion = Me.SkinVersion
        CloneData.Animation = CopyList(Me.Animation)
        CloneData.Digital = CopyList(Me.Digital)
        CloneData.Random = CopyList(Me.Random)
        CloneData.Skins = CopyList(Me.Skins)
        CloneData.Text = CopyList(Me.Text)
        Return CloneData
    End Function
#End Region

#Region "配列コピーメソッド"
    ''' <summary>
    ''' Each CopyList overload keeps Nothing as Nothing and otherwise fills a same-length array with
    ''' item.Clone() results in order; for 3 items Data is sized (2), giving slots 0 to 2, and an
    ''' empty list gives Data(-1), a zero-length array. A Nothing element inside the array throws
    ''' when Clone is called on it.
    ''' </summary>
    Private Function CopyList(ByVal list() As SkinAnimation) As SkinAnimation()
        If IsNothing(list) Then Return Nothing
        Dim Data(list.Length - 1) As SkinAnimation
        Dim index As Integer = 0
        For Each item As SkinAnimation In list
            Data(index) = item.Clone()
            index += 1
        Next
        Return Data
    End Function
    Private Function CopyList(ByVal list() As SkinDigital) As SkinDigital()
        If IsNothing(list) Then Return Nothing
        Dim Data(list.Length - 1) As SkinDigital
        Dim index As Integer = 0
        For Each item As SkinDigital In list
            Data(index) = item.Clone()
            index += 1
        Next

        Return Data
    End Function

    Private Function CopyList(ByVal list() As SkinRandom) As SkinRandom()
        If IsNothing(list) Then Return Nothing
        Dim Data(list.Length - 1) As SkinRandom
        Dim index As Integer = 0

        For Each item As SkinRandom In list
            Data(index) = item.Clone()
            index += 1
        Next

        Return Data
    End Function
    Private Function CopyList(ByVal list() As SkinStructure) As SkinStructure()
        If IsNothing(list) Then Return Nothing
        Dim Data(list.Length - 1) As SkinStructure
        Dim index As Integer = 0

        For Each item As SkinStructure In list
            Data(index) = item.Clone()
            index += 1
        Next

        Return Data
    End Function
    Private Function CopyList(ByVal list() As SkinText) As SkinText()
        If IsNothing(list) Then Return Nothing
        Dim Data(list.Length - 1) As SkinText
        Dim index As Integer = 0

        For Each item As SkinText In list
            Data(index) = item.Clone()
            index += 1
        Next

        Return Data
    End Function
#End Region

#Region "設定ファイル保存"
    Public Sub SettingWrite(ByVal strPath)
        ' Stamping the current version before saving means a file written here is never
        ' re-upgraded by SettingRead.
        SkinVersion = "1.1"
        Dim XmlSetting As New XmlSerializer(GetType(Skin))
        ' FileMode.Create truncates an existing file, so the previous contents are fully replaced.
        Using fs As New IO.FileStream(strPath, IO.FileMode.Create)
            XmlSetting.Serialize(fs, Me)
        End Using
    End Sub
#End Region

#Region "設定ファイル読み込み"
    ''' <summary>
    ''' Me is not changed; the loaded data comes back as a new Skin. Any failure, such as a missing
    ''' file or malformed XML, is swallowed, and the caller gets a default Skin with version "1.0"
    ''' and Nothing arrays.
    ''' </summary>
    Public Function SettingRead(ByVal strFile As String) As Skin
        Dim XmlSetting As New XmlSerializer(GetType(Skin))
        Dim SkinSetting As New Skin
        Try
            Using fs As New IO.FileStream(strFile, IO.FileMode.Open, IO.FileAccess.Read)
                SkinSetting = XmlSetting.Deserialize(fs)
            End Using
        Catch
        End Try

        ' Upgrade step for data at version "1.0" or with no version: each layer whose
        ' LayerTimeType is ランダム切り替え or 順番 gets LayerSynchronize forced to True. For example, a
        ' "1.0" file with two layers, one 順番 and one of another type, has only the first changed,
        ' while a "1.1" file is left as read. A failed load has Skins = Nothing and skips this
        ' step.
        If (SkinSetting.SkinVersion = "1.0" Or IsNothing(SkinSetting.SkinVersion)) AndAlso Not IsNothing(SkinSetting.Skins) Then
            For i As Integer = 0 To SkinSetting.Skins.Length - 1
                If SkinSetting.Skins(i).LayerTimeType = LayerTimeType.ランダム切り替え Or SkinSetting.Skins(i).LayerTimeType = LayerTimeType.順番 Then
                    SkinSetting.Skins(i).LayerSynchronize = True
                End If
            Next
        End If

        Return SkinSetting
    End Function
#End Region


End Class

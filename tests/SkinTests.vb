Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization

Public Class SkinTests

    ''' <summary>
    ''' The parameter is an Integer so that a test can also pass 0, which LayerTimeType does not
    ''' name.
    ''' </summary>
    Private Shared Function Layer(ByVal timeType As Integer) As SkinStructure
        Dim result As New SkinStructure
        result.LayerTimeType = timeType
        Return result
    End Function

    <Fact()> _
    Public Sub WrittenDefinitionReadsBackAsVersion11()
        Dim file As String = Path.GetTempFileName()
        Dim skin As New Skin
        skin.Base = New SkinBase
        skin.Base.SkinName = "テスト"
        skin.Base.SkinCreator = "作者"
        skin.Base.HomePageURL = "http://localhost/"
        skin.Skins = New SkinStructure() {Layer(LayerTimeType.順番)}
        skin.Skins(0).LayerX = 12
        ' Reading the file back shows that SettingWrite stamps the definition as version 1.1.
        skin.SettingWrite(file)

        ' SettingRead is called on a throwaway Skin, and only its return value is checked.
        Dim back As Skin = New Skin().SettingRead(file)
        Assert.Equal("1.1", back.SkinVersion)
        Assert.Equal("テスト", back.Base.SkinName)
        Assert.Equal("作者", back.Base.SkinCreator)
        Assert.Equal("http://localhost/", back.Base.HomePageURL)
        Assert.Equal(12, back.Skins(0).LayerX)
        Assert.Equal(CInt(LayerTimeType.順番), back.Skins(0).LayerTimeType)
        ' 1.1 の定義は変換しない
        Assert.False(CBool(back.Skins(0).LayerSynchronize))
    End Sub

    <Fact()> _
    Public Sub Version10DefinitionSynchronizesRandomAndOrderedLayersOnly()
        Dim file As String = Path.GetTempFileName()
        Dim old As New Skin
        old.Skins = New SkinStructure() {Layer(0), Layer(LayerTimeType.ランダム切り替え), Layer(LayerTimeType.順番)}
        ' This file is written with XmlSerializer directly instead of SettingWrite, so it lacks
        ' that version stamp and SettingRead converts it as an older definition.
        Dim serializer As New XmlSerializer(GetType(Skin))
        Using fs As New FileStream(file, FileMode.Create)
            serializer.Serialize(fs, old)
        End Using

        Dim back As Skin = New Skin().SettingRead(file)
        ' Only the layers with time type 1 (random) or 2 (ordered) come back synchronised; the
        ' layer with 0 stays False.
        Assert.Equal(New Boolean() {False, True, True}, back.Skins.Select(Function(s) CBool(s.LayerSynchronize)).ToArray())
    End Sub

    <Fact()> _
    Public Sub UnreadableDefinitionComesBackAsNewSkinWithoutBase()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "no skin")
        ' Text that is not a definition comes back as a new Skin with neither Base nor Skins, and
        ' frmMainMain handles that by adding a SkinBase.
        Dim back As Skin = New Skin().SettingRead(file)
        Assert.Null(back.Base)
        Assert.Null(back.Skins)
    End Sub

    <Fact()> _
    Public Sub CloneSharesNothingWithOriginal()
        Dim skin As New Skin
        skin.Base = New SkinBase
        skin.Base.SkinName = "元"
        skin.Skins = New SkinStructure() {Layer(0)}
        Dim anime As New SkinAnimation
        anime.AnimationImageID = New String() {"a.png"}
        skin.Animation = New SkinAnimation() {anime}
        skin.Digital = New SkinDigital() {New SkinDigital}
        skin.Random = New SkinRandom() {New SkinRandom}
        skin.Text = New SkinText() {New SkinText}

        ' The copy's Base, layer and animation are changed below, and the original keeping its
        ' values shows that those objects are not shared.
        Dim copy As Skin = skin.Clone()
        copy.Base.SkinName = "複製"
        copy.Skins(0).LayerX = 5
        copy.Animation(0).AnimationImageID(0) = "b.png"
        ' ReDim gives the copy a two-element image list; the original still holding one element
        ' shows that the inner array was copied too.
        ReDim copy.Animation(0).AnimationImageID(1)

        Assert.Equal("元", skin.Base.SkinName)
        Assert.Equal(0, skin.Skins(0).LayerX)
        Assert.Equal(New String() {"a.png"}, skin.Animation(0).AnimationImageID)
    End Sub

    <Fact()> _
    Public Sub CloneKeepsMissingSectionsMissing()
        ' 新規の定義には Base も Skins / Animation / Digital / Text もない
        Dim copy As Skin = New Skin().Clone()
        Assert.Null(copy.Base)
        Assert.Null(copy.Skins)
        Assert.Null(copy.Animation)
        Assert.Null(copy.Digital)
        ' Random is expected to be empty rather than Nothing, unlike the other sections.
        Assert.Empty(copy.Random)
    End Sub

    <Fact()> _
    Public Sub TempSettingReadsBackFromFolder()
        Dim folder As String = GzipTests.NewFolder()
        Dim setting As New TempSetting
        setting.FrameParts = "Frame"
        setting.PanelParts = "Panel"
        setting.ClockParts = "Clock"
        setting.ImageName = "image.png"
        setting.Base = New SkinBase
        setting.Base.SkinName = "一時"
        ' TempSetting is written to and read from a folder path, not a file path.
        setting.SettingWrite(folder)

        Dim back As TempSetting = New TempSetting().SettingRead(folder)
        Assert.Equal("Frame", back.FrameParts)
        Assert.Equal("Panel", back.PanelParts)
        Assert.Equal("Clock", back.ClockParts)
        Assert.Equal("image.png", back.ImageName)
        Assert.Equal("一時", back.Base.SkinName)
    End Sub

    ' 旧アセンブリ SkinMaker の型名で書き出す
    Private Class OldAssemblyNames
        Inherits SerializationBinder

        ''' <summary>
        ''' Replaces EasySkinCreator with SkinMaker in both the assembly and type names, so the
        ''' stream reads as if the old assembly wrote it.
        ''' </summary>
        Public Overrides Sub BindToName(ByVal serializedType As Type, ByRef assemblyName As String, ByRef typeName As String)
            assemblyName = serializedType.Assembly.FullName.Replace("EasySkinCreator", "SkinMaker")
            typeName = serializedType.FullName.Replace("EasySkinCreator", "SkinMaker")
        End Sub

        ''' <summary>
        ''' Returning Nothing leaves type lookup to the formatter's default; this binder is used
        ''' only for writing.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Return Nothing
        End Function
    End Class

    <Fact()> _
    Public Sub OldAssemblyAllObjectBindsToThisProgram()
        Dim stream As New MemoryStream
        Dim writer As New BinaryFormatter
        writer.Binder = New OldAssemblyNames
        writer.Serialize(stream, New AllObject)
        ' The old type name must appear in the raw bytes, which shows the rename happened before
        ' the stream is read back.
        Assert.Contains("SkinMaker.AllObject", Text.Encoding.UTF8.GetString(stream.ToArray()))

        stream.Position = 0
        Dim reader As New BinaryFormatter
        ' Reading starts from the rewound stream with VersionConverter as the binder, and getting
        ' an AllObject back shows the old name resolved.
        reader.Binder = New VersionConverter
        Assert.IsType(Of AllObject)(reader.Deserialize(stream))
    End Sub

End Class

''' <summary>
''' 旧アセンブリ（SkinMaker）で保存したデータの読み込み先クラス
''' VersionConverter が旧型名 SkinMaker.AllObject をこのクラスへ結び付けます
''' </summary>
''' <remarks></remarks>
<Serializable()> _
Public Class AllObject

End Class

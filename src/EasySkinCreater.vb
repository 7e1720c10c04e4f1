'-------------------------------------------------------------------------------
'簡単スキンクリエーター共通定義
'-------------------------------------------------------------------------------
Public Module EasySkinCreater

    ''' <summary>
    ''' レイヤーのアニメーション種別（新規レイヤーは none）
    ''' </summary>
    Public Enum AnimeType
        ''' <summary>
        ''' The explicit zero makes none the enum's default, so an AnimeType field that was never
        ''' set reads as none.
        ''' </summary>
        none = 0
    End Enum

    ''' <summary>
    ''' レイヤーの時間切り替え種別（新規レイヤーの 0 はどちらでもない）
    ''' </summary>
    Public Enum LayerTimeType
        ランダム切り替え = 1
        順番 = 2
    End Enum

End Module

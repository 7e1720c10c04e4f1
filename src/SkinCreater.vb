' Defines the plain data records a skin editor works with: layers with position, animation, timing
' and linked IDs, image-list animations and random sets, text styles, a digital readout's digit
' images and display flags, and the skin's base details. A layer refers to image, animation,
' digital, text and random entries through string ID fields rather than object references. Each
' constructor sets defaults. Each Clone builds a new instance through that constructor and then
' copies the fields. The two classes that hold string arrays copy the array itself, so the clone's
' list is separate from the source's.
Imports System.Drawing.Drawing2D

Imports EasySkinCreator.EasySkinCreater

''' <summary>
''' 簡単スキンクリエーターで使用するURLObserverのワーク
''' </summary>
''' <remarks></remarks>
Public Class SkinStructure

    ''' <summary>
    ''' Identifiers that link this layer to other entries by string; each starts as an empty string.
    ''' </summary>
    Public LayerID As String
    Public LayerImageID As String
    Public LayerAnimeID As String
    Public LayerDigitalID As String
    Public LayerTextID As String
    ''' <summary>
    ''' Holds a value of the imported AnimeType and starts as AnimeType.none.
    ''' </summary>
    Public LayerAnimeType As Integer
    Public LayerX As Integer
    Public LayerY As Integer
    Public LayerSlideX As Integer
    Public LayerSlide As Integer
    ''' <summary>
    ''' The month, day, week, hour and minute bounds all start at -1, unlike position, slide, type
    ''' and roll, which start at 0.
    ''' </summary>
    Public LayerTimeStartMonth As Integer
    Public LayerTimeEndMonth As Integer
    Public LayerTimeStartDay As Integer
    Public LayerTimeEndDay As Integer
    Public LayerTimeStartWeek As Integer
    Public LayerTimeEndWeek As Integer
    Public LayerTimeStart As Integer
    Public LayerTimeEnd As Integer
    Public LayerTimeStartMinute As Integer
    Public LayerTimeEndMinute As Integer
    Public LayerTimeType As Integer
    Public LayerTimeRoll As Integer
    Public LayerTimeReverse As Boolean
    Public LayerStartRefresh As Boolean
    Public LayerDigitalConstraint As Boolean
    ''' <summary>
    ''' Declared without an As clause, so its type is Object and it holds a boxed Boolean; the
    ''' constructor sets it to False again.
    ''' </summary>
    Public LayerSynchronize = False
    Public LayerRandomID As String

    ''' <summary>
    ''' Sets every field explicitly, including those the language would already leave at 0, False or
    ''' Nothing-free defaults.
    ''' </summary>
    Sub New()
        LayerID = ""
        LayerImageID = ""
        LayerAnimeID = ""
        LayerDigitalID = ""
        LayerTextID = ""
        LayerAnimeType = AnimeType.none
        LayerX = 0
        LayerY = 0
        LayerSlideX = 0
        LayerSlide = 0
        LayerTimeStartMonth = -1
        LayerTimeEndMonth = -1
        LayerTimeStartDay = -1
        LayerTimeEndDay = -1
        LayerTimeStartWeek = -1
        LayerTimeEndWeek = -1
        LayerTimeStart = -1
        LayerTimeEnd = -1
        LayerTimeStartMinute = -1
        LayerTimeEndMinute = -1
        LayerTimeType = 0
        LayerTimeRoll = 0
        LayerTimeReverse = False
        LayerStartRefresh = False
        LayerDigitalConstraint = False
        LayerSynchronize = False
        LayerRandomID = ""
    End Sub

    ''' <summary>
    ''' Copies every field one by one into a fresh instance. All fields are strings, integers,
    ''' Booleans or a boxed Boolean, so assigning to the clone's fields never alters the source.
    ''' </summary>
    Public Function Clone() As SkinStructure
        Dim result As New SkinStructure
        result.LayerAnimeID = Me.LayerAnimeID
        result.LayerAnimeType = Me.LayerAnimeType
        result.LayerDigitalConstraint = Me.LayerDigitalConstraint
        result.LayerDigitalID = Me.LayerDigitalID
        result.LayerID = Me.LayerID
        result.LayerImageID = Me.LayerImageID
        result.LayerRandomID = Me.LayerRandomID
        result.LayerSlide = Me.LayerSlide
        result.LayerSlideX = Me.LayerSlideX
        result.LayerStartRefresh = Me.LayerStartRefresh
        result.LayerSynchronize = Me.LayerSynchronize
        result.LayerTextID = Me.LayerTextID
        result.LayerTimeEnd = Me.LayerTimeEnd
        result.LayerTimeEndDay = Me.LayerTimeEndDay
        result.LayerTimeEndMinute = Me.LayerTimeEndMinute
        result.LayerTimeEndMonth = Me.LayerTimeEndMonth
        result.LayerTimeEndWeek = Me.LayerTimeEndWeek
        result.LayerTimeReverse = Me.LayerTimeReverse
        result.LayerTimeRoll = Me.LayerTimeRoll
        result.LayerTimeStart = Me.LayerTimeStart
        result.LayerTimeStartDay = Me.LayerTimeStartDay
        result.LayerTimeStartMinute = Me.LayerTimeStartMinute
        result.LayerTimeStartMonth = Me.LayerTimeStartMonth
        result.LayerTimeStartWeek = Me.LayerTimeStartWeek
        result.LayerTimeType = Me.LayerTimeType
        result.LayerX = Me.LayerX
        result.LayerY = Me.LayerY

        Return result
    End Function

End Class
'-------------------------------------------------------------------------------
'簡単スキンクリエータークラス
'-------------------------------------------------------------------------------
''' <summary>
''' 簡単スキンクリエーター用の簡易アニメーションクラス
''' </summary>
''' <remarks></remarks>
Public Class SkinAnimation
    ''' <summary>
    ''' Image IDs in list order. The constructor makes this an empty array rather than Nothing.
    ''' </summary>
    Public AnimationImageID() As String
    ''' <summary>
    ''' Not set by the constructor, so it is Nothing until assigned, and Clone copies that.
    ''' </summary>
    Public AnimationName As String

    Sub New()
        ' ReDim to upper bound -1 gives a zero-length array, so Length is 0 and CopyList works on
        ' a fresh instance. Left as Nothing, reading strList.Length in CopyList would throw.
        ReDim Preserve AnimationImageID(-1) '初期化
    End Sub

    ''' <summary>
    ''' The name is copied as is. The ID array is duplicated, so replacing an element in one list
    ''' leaves the other untouched.
    ''' </summary>
    Public Function Clone() As SkinAnimation
        Dim result As New SkinAnimation
        result.AnimationImageID = CopyList(Me.AnimationImageID)
        result.AnimationName = Me.AnimationName

        Return result
    End Function

    ''' <summary>
    ''' Builds an array of the same length and copies each element in order; for example, {"a","b"}
    ''' gives a new two-element array {"a","b"}. An empty input gives an empty array because the
    ''' upper bound becomes -1. The argument must not be Nothing, since its Length is read first.
    ''' </summary>
    Private Function CopyList(ByVal strList() As String) As String()
        Dim result(strList.Length - 1) As String
        Dim count As Integer = 0
        For Each str As String In strList
            result(count) = str
            count += 1
        Next
        Return result
    End Function

End Class
''' <summary>
''' 簡単スキンクリエーター用の簡易ランダムクラス
''' </summary>
''' <remarks></remarks>
Public Class SkinRandom
    ''' <summary>
    ''' Starts as an empty array and is duplicated on Clone, following the same rule as the
    ''' animation list.
    ''' </summary>
    Public RandomImageID() As String
    Public RandomName As String
    ''' <summary>
    ''' Starts at 0 and is copied unchanged by Clone.
    ''' </summary>
    Public RandomType As Integer

    Sub New()
        ReDim Preserve RandomImageID(-1) '初期化
        RandomType = 0
    End Sub

    Public Function Clone() As SkinRandom
        Dim result As New SkinRandom
        result.RandomImageID = CopyList(Me.RandomImageID)
        result.RandomName = Me.RandomName
        result.RandomType = Me.RandomType

        Return result
    End Function

    ''' <summary>
    ''' Same as the animation copier: equal length, same order, empty input stays empty, and the
    ''' argument must not be Nothing.
    ''' </summary>
    Private Function CopyList(ByVal strList() As String) As String()
        Dim result(strList.Length - 1) As String
        Dim count As Integer = 0
        For Each str As String In strList
            result(count) = str
            count += 1
        Next
        Return result
    End Function

End Class

''' <summary>
''' 簡単スキンクリエーター用の簡易テキストクラス
''' </summary>
''' <remarks></remarks>
Public Class SkinText
    ''' <summary>
    ''' Backing store, assigned only through the Text setter, so it always holds the value after
    ''' line-end handling.
    ''' </summary>
    Private _Text As String
    Property Text() As String
        Get
            Return _Text
        End Get
        Set(ByVal Value As String)
            ' Line ends are converted only when the value contains no CRLF at all. "a" & vbLf &
            ' "b" becomes "a" & vbCrLf & "b", but a value that already holds one CRLF keeps any
            ' other bare LF. A Nothing value would throw on IndexOf, which is why the constructor
            ' assigns an empty string.
            If Value.IndexOf(vbNewLine) = -1 Then
                Value = Value.Replace(vbLf, vbNewLine)
            End If
            _Text = Value
        End Set
    End Property
    Public FontName As String
    Public FontSize As Integer
    Public FontBold As Boolean
    Public FontItalic As Boolean
    ''' <summary>
    ''' The color as a single Integer; the constructor sets it to 0.
    ''' </summary>
    Public FontColor As Integer
    Public TextName As String

    Sub New()
        Me.Text = ""
        Me.FontName = "ＭＳ Ｐゴシック"
        Me.FontSize = 12
        Me.FontBold = False
        Me.FontItalic = False
        FontColor = 0
        Me.TextName = ""
    End Sub

    ''' <summary>
    ''' Assigns through the Text property, so the setter runs again; on text that has already been
    ''' converted it changes nothing.
    ''' </summary>
    Public Function Clone() As SkinText
        Dim result As New SkinText
        result.FontBold = Me.FontBold
        result.FontColor = Me.FontColor
        result.FontItalic = Me.FontItalic
        result.FontName = Me.FontName
        result.FontSize = Me.FontSize
        result.TextName = Me.TextName
        result.Text = Me.Text
        Return result
    End Function

End Class
''' <summary>
''' 簡単スキンクリエーター用の簡易デジタルクラス
''' </summary>
''' <remarks></remarks>
Public Class SkinDigital
    ''' <summary>
    ''' Image IDs for the ten digits, the slash, dot and colon separators and the seven weekdays;
    ''' each starts as an empty string.
    ''' </summary>
    Public DigitalImage_1ID As String
    Public DigitalImage_2ID As String
    Public DigitalImage_3ID As String
    Public DigitalImage_4ID As String
    Public DigitalImage_5ID As String
    Public DigitalImage_6ID As String
    Public DigitalImage_7ID As String
    Public DigitalImage_8ID As String
    Public DigitalImage_9ID As String
    Public DigitalImage_0ID As String
    Public DigitalImage_SlashID As String
    Public DigitalImage_DotID As String
    Public DigitalImage_ColonID As String
    Public DigitalImage_MondayID As String
    Public DigitalImage_TuesdayID As String
    Public DigitalImage_WednesdayID As String
    Public DigitalImage_ThursdayID As String
    Public DigitalImage_FridayID As String
    Public DigitalImage_SaturdayID As String
    Public DigitalImage_SundayID As String
    ''' <summary>
    ''' Three lock flags, all False by default.
    ''' </summary>
    Public DateLock As Boolean
    Public TimeLock As Boolean
    Public WeekLock As Boolean
    ''' <summary>
    ''' One flag for each year, month, day, hour, minute and second digit and each slash and colon
    ''' named below; every one starts True.
    ''' </summary>
    Public Display_Year4 As Boolean
    Public Display_Year3 As Boolean
    Public Display_Year2 As Boolean
    Public Display_Year1 As Boolean
    Public Display_Slash1 As Boolean
    Public Display_Month2 As Boolean
    Public Display_Month1 As Boolean
    Public Display_Slash2 As Boolean
    Public Display_Day2 As Boolean
    Public Display_Day1 As Boolean
    Public Display_Hour2 As Boolean
    Public Display_Hour1 As Boolean
    Public Display_Colon2 As Boolean
    Public Display_Minute2 As Boolean
    Public Display_Minute1 As Boolean
    Public Display_Colon1 As Boolean
    Public Display_Second2 As Boolean
    Public Display_Second1 As Boolean
    ''' <summary>
    ''' Not set by the constructor, so a new instance has Nothing here, and Clone copies that.
    ''' </summary>
    Public DigitalName As String
    Public ZeroFormatType As Integer

    Sub New()
        DigitalImage_1ID = ""
        DigitalImage_2ID = ""
        DigitalImage_3ID = ""
        DigitalImage_4ID = ""
        DigitalImage_5ID = ""
        DigitalImage_6ID = ""
        DigitalImage_7ID = ""
        DigitalImage_8ID = ""
        DigitalImage_9ID = ""
        DigitalImage_0ID = ""
        DigitalImage_SlashID = ""
        DigitalImage_DotID = ""
        DigitalImage_ColonID = ""
        DigitalImage_MondayID = ""
        DigitalImage_TuesdayID = ""
        DigitalImage_WednesdayID = ""
        DigitalImage_ThursdayID = ""
        DigitalImage_FridayID = ""
        DigitalImage_SaturdayID = ""
        DigitalImage_SundayID = ""

        DateLock = False
        TimeLock = False
        WeekLock = False

        Display_Year4 = True
        Display_Year3 = True
        Display_Year2 = True
        Display_Year1 = True
        Display_Slash1 = True
        Display_Month2 = True
        Display_Month1 = True
        Display_Slash2 = True
        Display_Day2 = True
        Display_Day1 = True
        Display_Hour2 = True
        Display_Hour1 = True
        Display_Colon2 = True
        Display_Minute2 = True
        Display_Minute1 = True
        Display_Colon1 = True
        Display_Second2 = True
        Display_Second1 = True


        ZeroFormatType = 0 '00000
        '1 99999
    End Sub

    ''' <summary>
    ''' Copies each image ID, lock, display flag, the name and the zero format into a fresh
    ''' instance. All are strings, Booleans or integers, so the copy shares nothing changeable with
    ''' the source.
    ''' </summary>
    Public Function Clone() As SkinDigital
        Dim result As New SkinDigital
        result.DateLock = Me.DateLock
        result.DigitalImage_0ID = Me.DigitalImage_0ID
        result.DigitalImage_1ID = Me.DigitalImage_1ID
        result.DigitalImage_2ID = Me.DigitalImage_2ID
        result.DigitalImage_3ID = Me.DigitalImage_3ID
        result.DigitalImage_4ID = Me.DigitalImage_4ID
        result.DigitalImage_5ID = Me.DigitalImage_5ID
        result.DigitalImage_6ID = Me.DigitalImage_6ID
        result.DigitalImage_7ID = Me.DigitalImage_7ID
        result.DigitalImage_8ID = Me.DigitalImage_8ID
        result.DigitalImage_9ID = Me.DigitalImage_9ID
        result.DigitalImage_ColonID = Me.DigitalImage_ColonID
        result.DigitalImage_DotID = Me.DigitalImage_DotID
        result.DigitalImage_FridayID = Me.DigitalImage_FridayID
        result.DigitalImage_MondayID = Me.DigitalImage_MondayID
        result.DigitalImage_SaturdayID = Me.DigitalImage_SaturdayID
        result.DigitalImage_SlashID = Me.DigitalImage_SlashID
        result.DigitalImage_SundayID = Me.DigitalImage_SundayID
        result.DigitalImage_ThursdayID = Me.DigitalImage_ThursdayID
        result.DigitalImage_TuesdayID = Me.DigitalImage_TuesdayID
        result.DigitalImage_WednesdayID = Me.DigitalImage_WednesdayID
        result.DigitalName = Me.DigitalName
        result.Display_Colon1 = Me.Display_Colon1
        result.Display_Colon2 = Me.Display_Colon2
        result.Display_Day1 = Me.Display_Day1
        result.Display_Day2 = Me.Display_Day2
        result.Display_Hour1 = Me.Display_Hour1
        result.Display_Hour2 = Me.Display_Hour2
        result.Display_Minute1 = Me.Display_Minute1
        result.Display_Minute2 = Me.Display_Minute2
        result.Display_Month1 = Me.Display_Month1
        result.Display_Month2 = Me.Display_Month2
        result.Display_Second1 = Me.Display_Second1
        result.Display_Second2 = Me.Display_Second2
        result.Display_Slash1 = Me.Display_Slash1
        result.Display_Slash2 = Me.Display_Slash2
        result.Display_Year1 = Me.Display_Year1
        result.Display_Year2 = Me.Display_Year2
        result.Display_Year3 = Me.Display_Year3
        result.Display_Year4 = Me.Display_Year4
        result.TimeLock = Me.TimeLock
        result.WeekLock = Me.WeekLock
        result.ZeroFormatType = Me.ZeroFormatType
        Return result
    End Function
End Class
''' <summary>
''' 簡単スキンクリエーター用の簡易スキンクラス
''' </summary>
''' <remarks></remarks>
Public Class SkinBase
    ''' <summary>
    ''' The four text fields start as empty strings.
    ''' </summary>
    Public SkinPass As String
    Public SkinName As String
    Public SkinCreator As String
    ''' <summary>
    ''' Width and height are not set in the constructor, so they start at 0.
    ''' </summary>
    Public SkinImageSizeWidth As Integer
    Public SkinImageSizeHeight As Integer
    Public HomePageURL As String

    Sub New()
        SkinPass = ""
        SkinName = ""
        SkinCreator = ""
        HomePageURL = ""
    End Sub

    ''' <summary>
    ''' Copies all six fields into a fresh instance.
    ''' </summary>
    Public Function Clone() As SkinBase
        Dim result As New SkinBase
        result.HomePageURL = Me.HomePageURL
        result.SkinCreator = Me.SkinCreator
        result.SkinImageSizeHeight = Me.SkinImageSizeHeight
        result.SkinImageSizeWidth = Me.SkinImageSizeWidth
        result.SkinName = Me.SkinName
        result.SkinPass = Me.SkinPass

        Return result
    End Function
End Class

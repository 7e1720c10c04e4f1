' Builds a borderless layered window that paints its own frame from bitmap resources and shows
' another form, frmSub, inside that frame. Each redraw in ImageDrawMain puts together the corner
' images, the edge strips built at load time, a filled background, a title and hover images for
' the title-bar buttons, then passes the bitmap to UpdateLayeredWindow through SetFormBitmap. The
' mouse handlers share the drag flags and anchor fields: MouseDown picks a move, resize or button
' action, MouseMove applies it and redraws, and MouseUp clears it. frmSub is owned by this window
' and is moved and resized with it so that it fills the area inside the frame.
Imports System
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class frmMainBase

#Region "Class Variable"

    'ウィンドウスタイル定数
    Const WS_EX_LAYERED As Integer = &H80000
    Const WS_BORDER As Integer = &H800000
    Const WS_THICKFRAME As Integer = &H40000

    'UpdateLayeredWindow用定数
    Const AC_SRC_OVER As Byte = &H0
    ''' <summary>
    ''' Tells the blend to use each source pixel's own alpha channel.
    ''' </summary>
    Const AC_SRC_ALPHA As Byte = &H1

    Const ULW_COLORKEY = &H1
    Const ULW_ALPHA = &H2
    Const ULW_OPAQUE = &H4

    'Move/Sizing
    Private flgMove As Boolean
    Private flgSizeX As Boolean
    Private flgSizeY As Boolean
    ''' <summary>
    ''' Cursor position inside the form when the button was pressed; every move and resize delta is
    ''' measured from it.
    ''' </summary>
    Private intPointX As Integer
    Private intPointY As Integer
    ''' <summary>
    ''' Last pointer position seen by MouseMove; MouseDown and ImageDrawMain hit-test the title-bar
    ''' buttons against it instead of the click position.
    ''' </summary>
    Private pntMouse As Point

    ''' <summary>
    ''' Size captured when a resize drag starts; for left or top edge drags it also absorbs each
    ''' move delta.
    ''' </summary>
    Private intMeWidthC As Integer = 100
    Private intMeHeightC As Integer = 100

    ''' <summary>
    ''' Edge strips built once in Load at the full working-area length and scaled into the current
    ''' frame size on each redraw.
    ''' </summary>
    Private bmpPT As Bitmap
    Private bmpPB As Bitmap
    Private bmpPL As Bitmap
    Private bmpPR As Bitmap

#End Region

#Region "User Variable"

    Public intMeWidth As Integer = 100
    Public intMeHeight As Integer = 100
    ''' <summary>
    ''' Taken from the screen's working area when the field is initialised; Load uses these to set
    ''' how long the edge strips are.
    ''' </summary>
    Public intMaxHeight As Integer = Screen.GetWorkingArea(Me).Height
    Public intMaxWidth As Integer = Screen.GetWorkingArea(Me).Width
    Public intMinHeight As Integer = 50
    Public intMinWidth As Integer = 200
    Public frmSub As Form
    Public colBackColor As Color = Color.White
    Public flgResizable As Boolean = True

    Private intDisplayHeight = Screen.GetWorkingArea(Me).Height
    Private intDisplayWidth = Screen.GetWorkingArea(Me).Width

#End Region

    ''' <summary>
    ''' Four packed bytes laid out like the Win32 blend structure, passed by reference to
    ''' UpdateLayeredWindow.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, Pack:=1)> _
    Structure BLENDFUNCTION
        Public BlendOp As Byte
        Public BlendFlags As Byte
        Public SourceConstantAlpha As Byte
        Public AlphaFormat As Byte
    End Structure

    <DllImport("gdi32.dll")> _
    Private Shared Function DeleteObject(ByVal hObject As IntPtr) As Boolean
    End Function

    <DllImport("gdi32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function SelectObject(ByVal hDC As IntPtr, ByVal hObject As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll", ExactSpelling:=True, SetLastError:=True)> _
    Public Shared Function UpdateLayeredWindow(ByVal hwnd As IntPtr, ByVal hdcDst As IntPtr, <[In]()> ByRef pptDst As Point, <[In]()> ByRef psize As Size, ByVal hdcSrc As IntPtr, <[In]()> ByRef pptSrc As Point, ByRef crKey As Integer, <[In]()> ByRef pblend As BLENDFUNCTION, _
                                                 ByVal dwFlags As Integer) As Boolean
    End Function

    '透明処理のメイン処理
    Public Sub SetFormBitmap(ByVal SrcBmp As Bitmap)

        ' Replaces the window's whole image with SrcBmp: the bitmap is selected into a DC made
        ' from the bitmap's own Graphics and blended onto the screen DC with per-pixel alpha.
        Dim blend As New BLENDFUNCTION()
        ' A Graphics for a zero window handle gives the screen DC, which is used as the
        ' destination DC.
        Dim g0 As Graphics = Graphics.FromHwnd(IntPtr.Zero)
        Dim g As Graphics = Graphics.FromImage(SrcBmp)
        Dim hdcScreen As IntPtr = g0.GetHdc()
        Dim loc As Point = Me.Location
        ' The window takes the bitmap's size, so the bitmap dimensions decide the window size, not
        ' the Size property.
        Dim siz As Size = New Size(SrcBmp.Width, SrcBmp.Height)
        Dim hdc As IntPtr = g.GetHdc()
        Dim res As Boolean
        Dim intError As Integer
        Try
            ' The HBITMAP is a separate GDI copy of SrcBmp; it has to be released with DeleteObject,
            ' which is done below. A fully transparent background keeps each pixel's alpha in it.
            Dim bmp As IntPtr = SrcBmp.GetHbitmap(Color.FromArgb(0))
            ' The bitmap that was selected before is kept so that it can be put back before the
            ' HBITMAP is deleted.
            Dim bpre As IntPtr = SelectObject(hdc, bmp)
            Dim p As Point
            blend.BlendOp = AC_SRC_OVER
            blend.BlendFlags = 0
            ' A constant alpha of 255 leaves the image at full opacity, so transparency comes only
            ' from the pixel alpha.
            blend.SourceConstantAlpha = 255
            blend.AlphaFormat = AC_SRC_ALPHA

            ' loc keeps the window where it is; p is left at (0,0), so copying starts at the
            ' top-left corner of the bitmap.
            res = UpdateLayeredWindow(Me.Handle, hdcScreen, loc, siz, hdc, p, 0, blend, ULW_ALPHA)
            ' 後の SelectObject が上書きする前にエラーコードを取っておく
            intError = Marshal.GetLastWin32Error()
            Me.Location = loc
            ' The original bitmap is put back into the DC first, so that the HBITMAP is no longer
            ' selected when DeleteObject frees it.
            SelectObject(hdc, bpre)
            DeleteObject(bmp)
        Finally
            ' Windows の呼び出しが失敗しても DC と Graphics は必ず解放する
            g.ReleaseHdc(hdc)
            g0.ReleaseHdc(hdcScreen)
            g.Dispose()
            g0.Dispose()
        End Try

        ' A failed update is reported as an ApplicationException whose message is the Win32 error
        ' number captured above.
        If res = False Then
            Throw New ApplicationException(intError.ToString())
        End If
    End Sub

    '透過ウィンドウ生成
    Protected Overloads Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Adds the layered style and removes the border and resize frame, so the window shows
            ' only what SetFormBitmap supplies.
            Dim cParms As CreateParams = MyBase.CreateParams
            cParms.ExStyle = cParms.ExStyle Or WS_EX_LAYERED
            cParms.Style = cParms.Style And Not WS_BORDER
            cParms.Style = cParms.Style And Not WS_THICKFRAME
            Return cParms
        End Get
    End Property

    Private Sub frmMainBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load fixes the frame at 750×600, makes that the minimum size and turns resizing off, so
        ' MouseDown only ever begins a move.
        intMeWidth = 750
        intMeHeight = 600
        intMinWidth = 750
        intMinHeight = 600
        flgResizable = False
        frmSub = frmMainMain
        colBackColor = System.Drawing.SystemColors.Control

        ' Each loop draws the tile once for every one-pixel offset along the working-area length,
        ' so the strip is as long as the largest possible window.
        bmpPL = New Bitmap(My.Resources.PL.Width, Me.intMaxHeight)
        Dim g1 As Graphics = Graphics.FromImage(bmpPL)
        Dim Ypos As Integer
        For Ypos = 0 To intMaxHeight
            g1.DrawImage(My.Resources.PL, 0, Ypos)    'PL
        Next Ypos
        g1.Dispose()

        bmpPR = New Bitmap(My.Resources.PR.Width, Me.intMaxHeight)
        Dim g2 As Graphics = Graphics.FromImage(bmpPR)
        For Ypos = 0 To intMaxHeight
            g2.DrawImage(My.Resources.PR, 0, Ypos)    'PR
        Next Ypos
        g2.Dispose()

        bmpPT = New Bitmap(Me.intMaxWidth, My.Resources.PT.Height)
        Dim g3 As Graphics = Graphics.FromImage(bmpPT)
        Dim Xpos As Integer
        For Xpos = 0 To intMaxWidth
            g3.DrawImage(My.Resources.PT, Xpos, 0)    'PT
        Next
        g3.Dispose()

        bmpPB = New Bitmap(Me.intMaxWidth, My.Resources.PB.Height)
        Dim g4 As Graphics = Graphics.FromImage(bmpPB)
        For Xpos = 0 To intMaxWidth
            g4.DrawImage(My.Resources.PB, Xpos, 0)    'PB
        Next
        g4.Dispose()

        ' The frame is drawn before frmSub is shown, so the window already has an image.
        Me.ImageDrawMain()

        ' The frame takes over frmSub's taskbar setting and hides frmSub from the taskbar, so only
        ' one button shows for the pair.
        Me.ShowInTaskbar = frmSub.ShowInTaskbar
        frmSub.ShowInTaskbar = False
        frmSub.Owner = Me
        frmSub.Show()

        ' The extra 5 px matches the 5 px downward shift that ImageDrawMain applies to the frame
        ' image; this Location line is repeated in MouseMove to keep frmSub aligned.
        frmSub.Location = New Point(Me.Location.X + Me.bmpPL.Width, Me.Location.Y + Me.bmpPT.Height + 5)
        frmSub.Size = New Size(Me.intMeWidth - Me.bmpPL.Width - Me.bmpPR.Width, Me.intMeHeight - Me.bmpPT.Height - Me.bmpPB.Height)

        Me.Text = frmSub.Text
        Me.Icon = frmSub.Icon

    End Sub

    Private Sub frmMainBase_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' The anchor is recorded only when no drag is in progress, so it stays fixed for the whole
        ' drag.
        If flgMove = False And flgSizeX = False And flgSizeY = False Then
            'カーソルの位置を記録
            intPointX = e.X
            intPointY = e.Y
        End If

        ' Minimize and close are tested first, against the last hover position, and return before
        ' any drag flags are set.
        If 5 <= pntMouse.Y And pntMouse.Y <= (5 + My.Resources.close_push.Height) Then
            If Me.intMeWidth - 115 <= pntMouse.X And pntMouse.X <= (Me.intMeWidth - 115 + My.Resources.mini_push.Width) Then
                Me.WindowState = FormWindowState.Minimized
                Exit Sub
            ElseIf Me.intMeWidth - 61 <= pntMouse.X And pntMouse.X <= (Me.intMeWidth - 61 + My.Resources.close_push.Width) Then
                Me.Close()
                Exit Sub
            End If
        End If

        ' Corner zones are checked before edge zones; for example a press at (3,10) is the
        ' top-left corner, so it sets both size flags and flgMove.
        If flgResizable = True Then
            If e.X < 5 And e.Y < 20 Or e.X < 20 And e.Y < 5 Then
                flgSizeX = True
                flgSizeY = True
                flgMove = True
                intMeWidthC = Me.intMeWidth
                intMeHeightC = Me.intMeHeight
            ElseIf e.X > (Me.intMeWidth - 10) And e.Y > (Me.intMeHeight - 25) Or e.X > (Me.intMeWidth - 25) And e.Y > (Me.intMeHeight - 10) Then
                flgSizeX = True
                flgSizeY = True
                intMeWidthC = Me.intMeWidth
                intMeHeightC = Me.intMeHeight
            ElseIf e.X < 5 And e.Y > (Me.intMeHeight - 25) Or e.X < 20 And e.Y > (Me.intMeHeight - 10) Then
                flgSizeX = True
                flgSizeY = True
                flgMove = True
                intMeWidthC = Me.intMeWidth
                intMeHeightC = Me.intMeHeight
            ElseIf e.X > (Me.intMeWidth - 10) And e.Y < 20 Or e.X > (Me.intMeWidth - 25) And e.Y < 5 Then
                flgSizeX = True
                flgSizeY = True
                intMeWidthC = Me.intMeWidth
                intMeHeightC = Me.intMeHeight
            ElseIf e.X < 5 Then
                flgSizeX = True
                flgMove = True
                intMeWidthC = Me.intMeWidth
            ElseIf e.X > (Me.intMeWidth - 10) Then
                flgSizeX = True
                intMeWidthC = Me.intMeWidth
            ElseIf e.Y < 5 Then
                flgSizeY = True
                flgMove = True
                intMeHeightC = Me.intMeHeight
            ElseIf e.Y > (Me.intMeHeight - 10) Then
                flgSizeY = True
                intMeHeightC = Me.intMeHeight
            End If
        Else
            ' When resizing is off, a press anywhere outside the buttons begins a window move.
            flgMove = True
        End If
    End Sub


    Private Sub frmMainBase_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Only drags that set flgMove move the window: a plain move, or a left or top edge drag
        ' that shifts the origin.
        If flgMove = True Then
            If flgSizeX = True Or flgSizeY = True Then
                'フォームのリサイズ
                If flgSizeY = True Then
                    ' The form moves by the same delta, so later e values are relative to the new
                    ' position; the change is therefore added into the captured size.
                    intMeHeightC = intMeHeightC - (e.Y - intPointY)
                End If
                If flgSizeX = True Then
                    intMeWidthC = intMeWidthC - (e.X - intPointX)
                End If

                'フォームの移動
                If flgSizeY = True Then
                    Me.Top = Me.Top + (e.Y - intPointY)
                End If
                If flgSizeX = True Then
                    Me.Left = Me.Left + (e.X - intPointX)
                End If
            Else
                'フォームの移動
                Me.Top = Me.Top + (e.Y - intPointY)
                Me.Left = Me.Left + (e.X - intPointX)
            End If

            frmSub.Location = New Point(Me.Location.X + Me.bmpPL.Width, Me.Location.Y + Me.bmpPT.Height + 5)
        End If

        ' Size from anchor delta plus the captured size; e.g. a right-edge press at x=745 on a 750
        ' width, dragged to x=765, gives 770.
        If flgSizeX Or flgSizeY Then
            If flgSizeY = True Then
                intMeHeight = e.Y - intPointY + intMeHeightC
            End If
            If flgSizeX = True Then
                intMeWidth = e.X - intPointX + intMeWidthC
            End If
            ' Sizes below the minimums are pulled back up to them; no upper limit is applied here.
            If Me.intMinWidth > Me.intMeWidth Then
                Me.intMeWidth = intMinWidth
            End If
            If Me.intMinHeight > Me.intMeHeight Then
                Me.intMeHeight = intMinHeight
            End If

            frmSub.Size = New Size(Me.intMeWidth - Me.bmpPL.Width - Me.bmpPR.Width, Me.intMeHeight - Me.bmpPT.Height - Me.bmpPB.Height)
        ElseIf flgResizable = True Then
            ' When not dragging, the cursor changes to show which zone a press would begin.
            If e.X < 5 And e.Y < 20 Or e.X < 20 And e.Y < 10 Then
                Me.Cursor = Cursors.SizeNWSE
            ElseIf e.X > (Me.intMeWidth - 10) And e.Y > (Me.intMeHeight - 25) Or e.X > (Me.intMeWidth - 25) And e.Y > (Me.intMeHeight - 10) Then
                Me.Cursor = Cursors.SizeNWSE
            ElseIf e.X < 5 And e.Y > (Me.intMeHeight - 25) Or e.X < 20 And e.Y > (Me.intMeHeight - 10) Then
                Me.Cursor = Cursors.SizeNESW
            ElseIf e.X > (Me.intMeWidth - 10) And e.Y < 20 Or e.X > (Me.intMeWidth - 25) And e.Y < 10 Then
                Me.Cursor = Cursors.SizeNESW
            ElseIf e.X < 5 Then
                Me.Cursor = Cursors.SizeWE
            ElseIf e.X > (Me.intMeWidth - 10) Then
                Me.Cursor = Cursors.SizeWE
            ElseIf e.Y < 10 Then
                Me.Cursor = Cursors.SizeNS
            ElseIf e.Y > (Me.intMeHeight - 10) Then
                Me.Cursor = Cursors.SizeNS
            Else
                Me.Cursor = Cursors.Default
            End If

        End If

        ' Stored before the redraw so that the button hover images follow the pointer.
        Me.pntMouse.X = e.X
        Me.pntMouse.Y = e.Y

        ' Every mouse move builds and pushes a new frame image, even when nothing changed.
        Me.ImageDrawMain()
    End Sub


    Public Sub frmMainBase_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        Dim flgEdge As Boolean = False

        If flgMove = True And flgEdge = True Then
            If Me.Top > (intDisplayHeight - Me.Height + 30) Then
                Me.Top = intDisplayHeight - Me.Height + 30
            End If

            If Me.Left > (intDisplayWidth - Me.Width + 30) Then
                Me.Left = intDisplayWidth - Me.Width + 30
            End If

            If Me.Top < 0 Then
                Me.Top = 0
            End If

            If Me.Left < 0 Then
                Me.Left = 0
            End If
        End If
        ' Clearing every flag lets the next MouseDown record a new anchor.
        flgMove = False
        flgSizeX = False
        flgSizeY = False
        intPointY = 0
        intPointX = 0
    End Sub

    'フレーム描画処理
    Private Sub ImageDrawMain()
        ' Builds the frame at intMeWidth×intMeHeight, then copies it 5 px lower onto a taller
        ' bitmap for the button overlay.
        Dim bmpMain As Bitmap = New Bitmap(intMeWidth, intMeHeight)    'Main
        Dim g As Graphics = Graphics.FromImage(bmpMain)
        Dim bmpDraw As Bitmap
        Dim g2 As Graphics

        '透過部分の境界線維持
        g.DrawImage(My.Resources.PLT, 0, 0)                                                             'PLT
        g.DrawImage(My.Resources.PLB, 0, intMeHeight - My.Resources.PLB.Height)                         'PLB
        g.DrawImage(My.Resources.PRT, intMeWidth - My.Resources.PRT.Width, 0)                           'PRT
        g.DrawImage(My.Resources.PRB, intMeWidth - My.Resources.PRB.Width, intMeHeight - My.Resources.PRB.Height)       'PRB

        'フレーム拡縮
        g.DrawImage(bmpPT, My.Resources.PLT.Width, 0, intMeWidth - My.Resources.PLT.Width - My.Resources.PRT.Width, bmpPT.Height)       'PT
        g.DrawImage(bmpPB, My.Resources.PLB.Width, intMeHeight - bmpPB.Height, intMeWidth - My.Resources.PLB.Width - My.Resources.PRB.Width, bmpPB.Height)   'PB
        g.DrawImage(bmpPL, 0, My.Resources.PLT.Height, bmpPL.Width, intMeHeight - My.Resources.PLT.Height - My.Resources.PLB.Height)    'PL
        g.DrawImage(bmpPR, intMeWidth - bmpPR.Width, My.Resources.PRT.Height, bmpPR.Width, intMeHeight - My.Resources.PRT.Height - My.Resources.PRB.Height)    'PR

        'フレーム背景
        Using brushBack As New SolidBrush(colBackColor)
            ' Fills the inner rectangle between the edge strips with colBackColor.
            g.FillRectangle(brushBack, My.Resources.PL.Width, My.Resources.PT.Height, Me.intMeWidth - My.Resources.PR.Width - My.Resources.PL.Width, Me.intMeHeight - My.Resources.PB.Height - My.Resources.PT.Height)  'Background
        End Using

        '上部バー
        Dim fontDigital As Font = New Font("ＭＳ ゴシック", 12, FontStyle.Bold)
        Dim brush As SolidBrush = New SolidBrush(Color.Black)
        Dim strVer() As String = My.Application.Info.Version.ToString.Split("."c)

        g.DrawString(frmSub.Text & strVer(0) & "." & strVer(1), fontDigital, brush, 20, 15)

        '最小化ボタン
        bmpDraw = New Bitmap(intMeWidth, intMeHeight + 5)
        g2 = Graphics.FromImage(bmpDraw)
        g2.DrawImage(bmpMain, 0, 5)

        ' The same zones as in MouseDown: while the pointer is over one of them, its
        ' pressed-button image is drawn over the frame.
        If 5 <= pntMouse.Y And pntMouse.Y <= (5 + My.Resources.close_push.Height) Then
            If Me.intMeWidth - 115 <= pntMouse.X And pntMouse.X <= (Me.intMeWidth - 115 + My.Resources.mini_push.Width) Then
                g2.DrawImage(My.Resources.mini_push, intMeWidth - 115, 4)    'mini_push
            End If
            If Me.intMeWidth - 61 <= pntMouse.X And pntMouse.X <= (Me.intMeWidth - 61 + My.Resources.close_push.Width) Then
                g2.DrawImage(My.Resources.close_push, intMeWidth - 61, 4)    'close_push
            End If

        End If

        Try
            ' Any failure from SetFormBitmap is caught here, so the window keeps its previous
            ' image.
            SetFormBitmap(bmpDraw)
        Catch ex As Exception
        End Try

        ' Bitmaps, Graphics, font and brush are made again on every redraw and freed here.
        bmpMain.Dispose()
        g.Dispose()
        bmpDraw.Dispose()
        g2.Dispose()
        fontDigital.Dispose()
        brush.Dispose()

    End Sub

End Class

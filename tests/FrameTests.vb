Imports System.Reflection

' フォームは同じスレッドで一つずつ開く
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FrameTests

    ' フレームのマウスイベントを、実際の入力と同じ OnMouseXxx から起こす
    Private Shared Sub Mouse(ByVal frm As Form, ByVal name As String, ByVal x As Integer, ByVal y As Integer)
        ' Uses the left button, one click and a wheel delta of zero, with coordinates in the
        ' frame's own space.
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
        ' OnMouseDown and the related methods are protected members of Control, so they are found
        ' with non-public instance binding and invoked with the args as their only parameter.
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, New Object() {args})
    End Sub

    <Fact()> _
    Public Sub StartHostsMainScreenInsideFrame()
        Dim frm As New frmMainBase
        frm.Show()
        Dim frmSub As Form = frm.frmSub
        Try
            Assert.IsType(Of frmMainMain)(frmSub)
            Assert.Same(frm, frmSub.Owner)
            Assert.True(frmSub.Visible)
            ' The hosted screen sits 10 px right of and 15 px below the frame's top-left corner.
            Assert.Equal(New Point(frm.Left + 10, frm.Top + 15), frmSub.Location)
            Assert.Equal(New Size(730, 580), frmSub.Size)
            Assert.Equal(frmSub.Text, frm.Text)
        Finally
            frm.Dispose()
            frmSub.Dispose()
        End Try
    End Sub

    <Fact()> _
    Public Sub MouseDragsFrameAndButtonsMinimiseAndClose()
        Dim frm As New frmMainBase
        frm.Show()
        Dim frmSub As Form = frm.frmSub
        Try
            Dim start As Point = frm.Location
            Mouse(frm, "OnMouseDown", 200, 100)
            Mouse(frm, "OnMouseMove", 230, 120)
            Mouse(frm, "OnMouseUp", 230, 120)
            ' Pressing at (200,100) and releasing at (230,120) moves the frame by the same
            ' (30,20), and the sub form keeps its 10/15 offset.
            Assert.Equal(New Point(start.X + 30, start.Y + 20), frm.Location)
            Assert.Equal(New Point(frm.Left + 10, frm.Top + 15), frmSub.Location)

            ' 再描画のたびに DC を返していないと、GC の終了処理でプロセスが落ちる
            For i As Integer = 1 To 20
                Mouse(frm, "OnMouseMove", 100 + i, 100)
            Next
            ' Collecting twice around WaitForPendingFinalizers runs any finalizers left by the
            ' repaints before the test goes on.
            GC.Collect()
            GC.WaitForPendingFinalizers()
            GC.Collect()

            ' Moves, then presses 5 px right of intMeWidth - 115 near the top edge, which is
            ' expected to minimise the frame.
            Mouse(frm, "OnMouseMove", frm.intMeWidth - 115 + 5, 10)
            Mouse(frm, "OnMouseDown", frm.intMeWidth - 115 + 5, 10)
            ' Minimising can wait on queued messages, so the test pumps DoEvents for up to 40 × 50
            ' ms, about two seconds.
            For i As Integer = 1 To 40
                Application.DoEvents()
                If frm.WindowState = FormWindowState.Minimized Then Exit For
                Threading.Thread.Sleep(50)
            Next
            Assert.Equal(FormWindowState.Minimized, frm.WindowState)
            frm.WindowState = FormWindowState.Normal

            ' A press 5 px right of intMeWidth - 61 is expected to close and dispose the frame.
            Mouse(frm, "OnMouseMove", frm.intMeWidth - 61 + 5, 10)
            Mouse(frm, "OnMouseDown", frm.intMeWidth - 61 + 5, 10)
            Assert.True(frm.IsDisposed)
        Finally
            frm.Dispose()
            frmSub.Dispose()
        End Try
    End Sub

End Class

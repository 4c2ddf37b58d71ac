''' <summary>
''' Canvas gestures: X and Z clicks, Shift and Ctrl drags on the selected layer, Alt + wheel
''' zoom and Alt + drag pan, and the wheel over a focused number box. The pointer is moved for
''' real, since the timer reads it.
''' </summary>
Public Class GestureTests

    ''' <summary>
    ''' Puts the pointer on a canvas point and lets the timer read it.
    ''' </summary>
    Private Shared Sub Pointer(ByVal main As Global.DepthDraw.Depthdraw, ByVal x As Integer, ByVal y As Integer)
        ' The timer reads the real cursor, so it is placed in screen coordinates over the canvas
        ' point before the tick.
        Cursor.Position = main.PictureBox_main_dop.PointToScreen(New Point(x, y))
        Ui.Tick(main)
    End Sub

    ''' <summary>
    ''' Presses at one canvas point and drags to another, with the keys already held.
    ''' </summary>
    Private Shared Sub Drag(ByVal main As Global.DepthDraw.Depthdraw, ByVal from As Point, ByVal target As Point)
        Pointer(main, from.X, from.Y)
        ' MouseDown and MouseUp are called directly, with the pointer moved between them.
        Ui.Invoke(main, "PictureBox_Main_dop_MouseDown", main.PictureBox_main_dop, New MouseEventArgs(MouseButtons.Left, 1, from.X, from.Y, 0))
        Pointer(main, target.X, target.Y)
        Ui.Invoke(main, "PictureBox_Main_dop_MouseUp", main.PictureBox_main_dop, New MouseEventArgs(MouseButtons.Left, 1, target.X, target.Y, 0))
    End Sub

    Private Shared Function OpenWithSquare(ByVal name As String) As Global.DepthDraw.Depthdraw
        Dim main = Ui.Open(Ui.Picture(name, 1920, 1080, Color.Black))
        Ui.DrawShape(main, Ui.Square(200, 200, 400, 400))
        Ui.Tick(main)
        Return main
    End Function

    <Fact>
    Public Sub XClicksSetAngle_ZClickSetsCenter()
        Ui.Run(Sub()
                   Dim main = OpenWithSquare("keys.png")
                   main.press_x = True
                   ' The second click lies 100 right of and 100 above the first, which gives 45 in
                   ' the angle box.
                   Ui.ClickCanvas(main, 100, 300)
                   Ui.ClickCanvas(main, 200, 200)
                   main.press_x = False
                   Assert.Equal("45", main.TB_angle.Text)
                   main.press_z = True
                   ' Z + click puts the centre under the pointer.
                   Ui.ClickCanvas(main, 250, 260)
                   main.press_z = False
                   Ui.Tick(main)
                   Dim layer = main.sils(main.frames_current_sil)
                   Assert.Equal({45, 250, 260}, {layer.angle, layer.center_x, layer.center_y})
                   ' Clicks with these keys held change settings only; the square keeps its four
                   ' corners, kolvo 3.
                   Assert.Equal(3, layer.kolvo)
               End Sub)
    End Sub

    <Fact>
    Public Sub ShiftPress_EachOfNineRegionsPicksItsAction()
        Ui.Run(Sub()
                   Dim main = OpenWithSquare("regions.png")
                   ' rect2 is the layer's frame; offsets of 5 put a probe just inside or just
                   ' outside each side.
                   Dim frame As Rectangle = main.sils(main.frames_current_sil).rect2
                   Dim xs = {frame.Left + 5, frame.Left - 5, frame.Right + 5}
                   Dim ys = {frame.Top + 5, frame.Top - 5, frame.Bottom + 5}
                   ' Inside 1; left, right, top, bottom 2-5; top-left, bottom-right, top-right, bottom-left 6-9.
                   Dim expected = {{1, 4, 5}, {2, 6, 9}, {3, 8, 7}}
                   main.press_shift = True
                   For i As Integer = 0 To 2
                       For j As Integer = 0 To 2
                           Pointer(main, xs(i), ys(j))
                           Ui.Invoke(main, "PictureBox_Main_dop_MouseDown", main.PictureBox_main_dop, New MouseEventArgs(MouseButtons.Left, 1, xs(i), ys(j), 0))
                           ' mouse_click_type is private and is read through the form's fields.
                           Assert.Equal(expected(i, j), CInt(Ui.Field(main, "mouse_click_type")))
                           Ui.Invoke(main, "PictureBox_Main_dop_MouseUp", main.PictureBox_main_dop, New MouseEventArgs(MouseButtons.Left, 1, xs(i), ys(j), 0))
                       Next
                   Next
                   main.press_shift = False
               End Sub)
    End Sub

    <Fact>
    Public Sub ShiftAndCtrlDrags_MoveResizeRotate_KeptThroughSaveAndLoad()
        Ui.Run(Sub()
                   Dim main = OpenWithSquare("drag.png")
                   Dim layer = main.sils(main.frames_current_sil)
                   main.press_shift = True
                   ' A Shift drag from inside moves the layer by 50,30, so the corner 200,200 goes
                   ' to 250,230.
                   Drag(main, New Point(300, 300), New Point(350, 330))
                   Assert.Equal(New Point(250, 230), layer.coords(0))
                   ' The square now covers 250-450 by 230-430: 440,420 lies inside and 220,220
                   ' outside, transparent.
                   Assert.Equal(160, Ui.Grey(main.graf_main_im, 440, 420))
                   Assert.Equal(0, DirectCast(main.graf_main_im, Bitmap).GetPixel(220, 220).A)

                   ' The right side stretches the width alone, a corner both sides.
                   Drag(main, New Point(layer.rect2.Right + 20, 330), New Point(layer.rect2.Right + 60, 330))
                   Assert.Equal(1.2, layer.scalex, 3)
                   Assert.Equal(1.0, layer.scaley, 3)
                   ' The corner adds 20 each way: 1.2 + 20 / 200 = 1.3 and 1 + 20 / 200 = 1.1.
                   Drag(main, New Point(layer.rect2.Right + 20, layer.rect2.Bottom + 20), New Point(layer.rect2.Right + 40, layer.rect2.Bottom + 40))
                   Assert.Equal(1.3, layer.scalex, 3)
                   Assert.Equal(1.1, layer.scaley, 3)
                   main.press_shift = False

                   main.press_ctrl = True
                   ' A Ctrl drag of 20 pixels sideways gives 10 degrees.
                   Drag(main, New Point(350, 330), New Point(370, 330))
                   main.press_ctrl = False
                   Assert.Equal(10.0F, layer.rotate)
                   Assert.Same(layer.prew, main.Panel_layers.Controls(CStr(main.frames_current_sil)).BackgroundImage)

                   ' Save then load output must give back the rotation, scales and corners
                   ' unchanged.
                   main.Menu_save.PerformClick()
                   main.Menu_loadoutput.PerformClick()
                   Dim loaded As Global.DepthDraw.Siluet = main.sils(0)
                   Assert.Equal(10.0, loaded.rotate, 3)
                   Assert.Equal(1.3, loaded.scalex, 3)
                   Assert.Equal(1.1, loaded.scaley, 3)
                   Assert.Equal(layer.coords, loaded.coords)
               End Sub)
    End Sub

    <Fact>
    Public Sub AltWheelZooms_AltDragPansWithinPicture_ClicksLandUnderPointer()
        Ui.Run(Sub()
                   Dim main = OpenWithSquare("zoom.png")
                   Dim wheel = Sub(delta As Integer) Ui.Invoke(main, "DepthDraw_MouseWheel", main, New MouseEventArgs(MouseButtons.None, 0, 0, 0, delta))
                   main.press_alt = True
                   ' Two notches, 240, put the zoom 0.1 below scale_PB, and the orange label marks
                   ' zoom as active.
                   wheel(240)
                   Dim zoom = CSng(Ui.Field(main, "scale_PB_zoom"))
                   Assert.Equal(main.scale_PB - 0.1F, zoom, 3)
                   Assert.Equal(Color.DarkOrange, main.LB_scale.ForeColor)

                   ' An Alt drag pans by the move, -30,-20.
                   Drag(main, New Point(300, 300), New Point(270, 280))
                   Assert.Equal(New Point(-30, -20), Ui.Field(main, "scale_PB_zoom_loc"))
                   ' Panning 100 right and down would show space beyond the picture's start, so
                   ' the offset stops at 0,0.
                   Drag(main, New Point(300, 300), New Point(400, 400))
                   Assert.Equal(New Point(0, 0), Ui.Field(main, "scale_PB_zoom_loc"))
                   ' Two long drags up and left stop where the shown part, PB size times scale_PB
                   ' / zoom, meets the picture's far edge.
                   Drag(main, New Point(500, 500), New Point(0, 0))
                   Drag(main, New Point(500, 500), New Point(0, 0))
                   Dim shown As New Size(CInt(main.PB_w * main.scale_PB / zoom), CInt(main.PB_h * main.scale_PB / zoom))
                   Assert.Equal(New Point(main.PB_w - shown.Width, main.PB_h - shown.Height), Ui.Field(main, "scale_PB_zoom_loc"))
                   main.press_alt = False

                   ' A click at a canvas point lands on the picture point shown there.
                   Dim offset As Point = Ui.Field(main, "scale_PB_zoom_loc")
                   Ui.ClickCanvas(main, 300, 300)
                   ' Picture point = (canvas - offset) * zoom / scale_PB.
                   Dim expected As New Point(CInt((300 - offset.X) * zoom / main.scale_PB), CInt((300 - offset.Y) * zoom / main.scale_PB))
                   Assert.Equal(expected, main.sils(main.frames_current_sil).coords(0))

                   ' Rolling on forward stops the zoom at its last step above zero.
                   main.press_alt = True
                   ' Sixty forward notches try to push the zoom past zero; it must stay at its
                   ' last positive step.
                   For i As Integer = 1 To 60
                       wheel(120)
                   Next
                   main.press_alt = False
                   Assert.InRange(CSng(Ui.Field(main, "scale_PB_zoom")), 0.01F, 0.06F)
               End Sub)
    End Sub

    <Fact>
    Public Sub WheelOverFocusedNumberBox_StepsItByStep()
        Ui.Run(Sub()
                   Dim main = Ui.MainForm()
                   ' Settings are loaded without any picture open.
                   main.loadsettings()
                   main.press_alt = False
                   ' Step 5 and two notches up raise color2 by 10.
                   main.TB_step.Text = "5"
                   main.Activate()
                   main.TB_color2.Focus()
                   Ui.Invoke(main, "DepthDraw_MouseWheel", main, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 240))
                   Assert.Equal(CStr(Global.DepthDraw.My.Settings.color2 + 10), main.TB_color2.Text)
                   ' TB_step is set back to the stored step so later tests start from it.
                   main.TB_step.Text = CStr(Global.DepthDraw.My.Settings.color_step)
               End Sub)
    End Sub

End Class

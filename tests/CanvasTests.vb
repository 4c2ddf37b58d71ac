Imports System.IO

''' <summary>
''' Opening a picture, drawing, shape settings, stacking, the views, picture correction and the
''' depth label, through the form's menus, buttons, canvas clicks and timer.
''' </summary>
Public Class CanvasTests

    ''' <summary>
    ''' Opens a wide picture that has a depth file and a depth picture beside it, then two more
    ''' pictures, checking how each is fitted to the box and what comes with it.
    ''' </summary>
    <Fact>
    Public Sub Open_FitsPictureAndLoadsLayersAndOutputPreview()
        Ui.Run(Sub()
                   Dim file = Ui.Picture("wide.png", 1920, 1080, Color.FromArgb(40, 80, 120))
                   Dim folder = Path.GetDirectoryName(file)
                   ' One tab-separated layer row: on, greys 200 and 60, angle 0, centre
                   ' -1000,-1000, type 0, sort 0, then the four corners 100,100 300,100 300,300
                   ' 100,300; the name depth_ plus the picture name ties it to wide.png.
                   IO.File.WriteAllText(Path.Combine(folder, "depth_wide.dd7"), "True" & vbTab & "200" & vbTab & "60" & vbTab & "0" & vbTab & "-1000" & vbTab & "-1000" & vbTab & "0" & vbTab & "0" & vbTab & "100" & vbTab & "100" & vbTab & "300" & vbTab & "100" & vbTab & "300" & vbTab & "300" & vbTab & "100" & vbTab & "300" & vbTab & vbCrLf)
                   ' The depth picture matches the input size and is a flat grey 90, so any pixel
                   ' of the output preview must read 90.
                   Using depth As New Bitmap(1920, 1080)
                       Using gr = Graphics.FromImage(depth)
                           gr.Clear(Color.FromArgb(90, 90, 90))
                       End Using
                       depth.Save(Path.Combine(folder, "depth_wide.png"))
                   End Using

                   Dim main = Ui.Open(file)
                   Dim box = main.PictureBox_Main.Size
                   ' Fitting keeps the aspect ratio, so at least one side fills the box and
                   ' neither side goes past it.
                   Assert.True(main.PB_w = box.Width Or main.PB_h = box.Height)
                   Assert.True(main.PB_w <= box.Width And main.PB_h <= box.Height)
                   ' 1920 / 1080 is about 1.778, so the fitted size must keep that ratio within
                   ' the rounding to whole pixels.
                   Assert.InRange(main.PB_w / main.PB_h, 1.77, 1.79)
                   Assert.Equal(1920, main.input_w)
                   ' The label gives the fitted width as a percentage of 1920, rounded to two
                   ' places; a fit 1000 pixels wide would read "Scale: 52.08%".
                   Assert.Equal("Scale: " & Math.Round(main.PB_w / 1920 * 100, 2) & "%", main.LB_scale.Text)
                   ' All four file menus are enabled once a picture has loaded.
                   Assert.True(main.Menu_save.Enabled And main.Menu_loadoutput.Enabled And main.Menu_restore.Enabled And main.Menu_clear.Enabled)
                   ' 40 is the first channel of the fill colour 40,80,120.
                   Assert.Equal(40, Ui.Grey(main.Prew_.Image, 10, 10))
                   Assert.Equal(90, Ui.Grey(main.Prew_out_.Image, 10, 10))
                   ' The single row gives a single layer; its four corners leave kolvo at 3.
                   Assert.Equal(1, main.sils.Count)
                   Assert.Equal(200, main.sils(0).color1)
                   Assert.Equal(3, main.sils(0).kolvo)
                   ' The layer control is named by its index, "0", and carries a thumbnail.
                   Assert.NotNull(main.Panel_layers.Controls("0").BackgroundImage)

                   ' A portrait picture fills the box's height.
                   main = Ui.Open(Ui.Picture("tall.jpg", 600, 800, Color.White))
                   ' 600 by 800 is narrower than the box's ratio, so the height is the side that
                   ' fills; 600 / 800 = 0.75.
                   Assert.Equal(main.PictureBox_Main.Height, main.PB_h)
                   Assert.InRange(main.PB_w / main.PB_h, 0.74, 0.76)
                   ' No depth_tall.dd7 was written, so the panel has no layer controls.
                   Assert.Equal(0, main.Panel_layers.Controls.Count)

                   ' A picture of the box's own size is shown unscaled.
                   main = Ui.Open(Ui.Picture("box.png", CInt(Ui.Field(main, "init_PB_w")), CInt(Ui.Field(main, "init_PB_h")), Color.FromArgb(40, 80, 120)))
                   Assert.Equal(1.0F, main.scale_PB)
                   Assert.Equal(40, Ui.Grey(main.PictureBox_Main.BackgroundImage, 10, 10))
                   ' input_orig keeps the unaltered picture; the correction checks rely on it
                   ' staying so.
                   Assert.Equal(40, Ui.Grey(Ui.Field(main, "input_orig"), 10, 10))
               End Sub)
    End Sub

    ''' <summary>
    ''' A text file with a picture extension must not count as a loaded project, and a tick
    ''' afterwards must not throw.
    ''' </summary>
    <Fact>
    Public Sub Open_FileThatIsNotAnImage_LeavesMenusDisabled()
        Ui.Run(Sub()
                   Dim file = Path.Combine(Path.GetTempPath(), "depthdraw-not-an-image.png")
                   IO.File.WriteAllText(file, "not a picture")
                   Dim main = Ui.Open(file)
                   Assert.False(main.Menu_save.Enabled Or main.Menu_loadoutput.Enabled Or main.Menu_restore.Enabled Or main.Menu_clear.Enabled)
                   Assert.False(main.LoadedProject)
                   Ui.Tick(main)
               End Sub)
    End Sub

    <Fact>
    Public Sub Draw_ClicksAddPoints_DeleteTakesLast_RightClickClosesFromThreePoints()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("draw.png", 1920, 1080, Color.Black))
                   Ui.ClickCanvas(main, 100, 100)
                   Dim layer = main.sils(main.frames_current_sil)
                   ' The selected layer's control turns red as soon as the first point starts it.
                   Assert.Equal(Color.Red, main.Panel_layers.Controls(CStr(main.frames_current_sil)).BackColor)
                   Ui.ClickCanvas(main, 300, 100)
                   Ui.ClickCanvas(main, 500, 500)
                   ' Three clicks leave kolvo at 2, one below the number of points.
                   Assert.Equal(2, layer.kolvo)
                   Ui.Invoke(main, "DepthDraw_KeyDown", main, New KeyEventArgs(Keys.Delete))
                   Assert.Equal(1, layer.kolvo)
                   ' Delete drops only the newest point, 500,500; the second click stays at index
                   ' 1.
                   Assert.Equal(New Point(300, 100), layer.coords(1))

                   ' Two points: a right click closes nothing.
                   Ui.ClickCanvas(main, 300, 300, MouseButtons.Right)
                   ' With two points there is nothing to close, so drawing goes on.
                   Assert.True(main.sil_start)
                   Assert.Equal(1, layer.kolvo)

                   Ui.ClickCanvas(main, 300, 300)
                   ' The right click adds the fourth corner itself and closes the shape, giving
                   ' kolvo 3.
                   Ui.ClickCanvas(main, 100, 300, MouseButtons.Right)
                   Assert.False(main.sil_start)
                   Assert.True(main.sil_finish)
                   Assert.Equal(3, layer.kolvo)
                   Assert.Equal(1, main.state)
                   Assert.NotNull(main.Panel_layers.Controls(CStr(main.frames_current_sil)).BackgroundImage)
                   Ui.Tick(main)
                   ' 160 is the grey a new layer gets here; 200,200 lies inside the square and
                   ' 400,400 outside it, on the black picture.
                   Assert.Equal(160, Ui.Grey(main.graf_main_im, 200, 200))
                   Assert.Equal(160, Ui.Grey(main.PictureBox_Main.Image, 200, 200))
                   Assert.Equal(0, Ui.Grey(main.PictureBox_Main.Image, 400, 400))

                   ' The next left click starts a new layer, after writing the first to .dd7.
                   Ui.ClickCanvas(main, 400, 400)
                   Assert.NotSame(layer, main.sils(main.frames_current_sil))
                   Assert.Equal(0, main.sils(main.frames_current_sil).kolvo)
                   Dim saved = IO.File.ReadAllText(Path.Combine(Path.GetDirectoryName(main.OpenFileDialog1.FileName), "depth_draw.dd7"))
                   ' The saved row holds the four corners in click order, tab-separated.
                   Assert.Contains("100" & vbTab & "100" & vbTab & "300" & vbTab & "100" & vbTab & "300" & vbTab & "300" & vbTab & "100" & vbTab & "300", saved)
               End Sub)
    End Sub

    <Fact>
    Public Sub ShapeSettings_SelectedLayerTakesValues_ShiftResetReachesAllLayers()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("settings.png", 1920, 1080, Color.Black))
                   ' This square is drawn before any setting changes, so it keeps the grey 160
                   ' checked below.
                   Ui.DrawShape(main, Ui.Square(300, 100, 500, 300))
                   Dim other = main.sils(main.frames_current_sil)
                   Ui.DrawShape(main, Ui.Square(100, 100, 300, 300))
                   Dim layer = main.sils(main.frames_current_sil)
                   Dim thumbnail = layer.prew
                   ' GrLine picks gradient type 1; the fields set below reach the selected layer
                   ' on the next tick.
                   main.GrLine.PerformClick()
                   main.TB_color1.Text = "200"
                   main.TB_color2.Text = "40"
                   main.TB_color3.Text = "90"
                   main.TB_angle.Text = "180"
                   main.TB_cx.Text = "150"
                   main.TrackBar_curve.Value = 20
                   main.CB_edges.Checked = True
                   main.TrackBar_edges.Value = 30
                   Ui.Tick(main)
                   ' The order is type, the three greys, angle, centre x, curve and edge width.
                   Assert.Equal({1, 200, 40, 90, 180, 150, 20, 30}, {layer.gr_type, layer.color1, layer.color2, layer.color3, layer.angle, layer.center_x, layer.curve, layer.edges})
                   Assert.True(layer.edges_bool)
                   Assert.Equal(160, other.color1)
                   ' A settings change rebuilds the thumbnail, and the panel shows that new image.
                   Assert.NotSame(thumbnail, layer.prew)
                   Assert.Same(layer.prew, main.Panel_layers.Controls(CStr(main.frames_current_sil)).BackgroundImage)
                   ' A line gradient from color1 to color2: the two ends of the shape differ.
                   Assert.True(Math.Abs(Ui.Grey(main.graf_main_im, 200, 105) - Ui.Grey(main.graf_main_im, 200, 295)) > 80)

                   main.TrackBar_location.Value = 70
                   ' Holding Shift widens the reset from the selected layer to every layer, which
                   ' is why other takes the stored value too.
                   main.press_shift = True
                   main.BT_reset_loc.PerformClick()
                   main.press_shift = False
                   Ui.Tick(main)
                   Assert.Equal(Global.DepthDraw.My.Settings.loc, layer.loc)
                   Assert.Equal(Global.DepthDraw.My.Settings.loc, other.loc)
               End Sub)
    End Sub

    <Fact>
    Public Sub Stacking_OnTopOverwrites_ByDepthKeepsBrighter_OnBottomBlitsThroughGdi32()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("stack.png", 1920, 1080, Color.Black))
                   main.TB_color1.Text = "200"
                   Ui.DrawShape(main, Ui.Square(100, 100, 300, 300))
                   main.TB_color1.Text = "100"
                   Ui.DrawShape(main, Ui.Square(200, 200, 400, 400))
                   Ui.Tick(main)
                   ' In the starting order the later layer overwrites the earlier one where they
                   ' overlap.
                   Assert.Equal(100, Ui.Grey(main.graf_main_im, 250, 250))

                   ' By depth the overlap keeps the brighter value, 200 over 100, while the part
                   ' only the second square covers stays 100.
                   main.BT_ondepth.PerformClick()
                   Ui.Tick(main)
                   Assert.Equal(1, main.sils(main.frames_current_sil).sort)
                   Assert.Equal(200, Ui.Grey(main.graf_main_im, 250, 250))
                   Assert.Equal(100, Ui.Grey(main.graf_main_im, 350, 350))

                   ' On bottom gives sort 2; at 350,350 only the second square is present, so it
                   ' still reads 100.
                   main.BT_onbottom.PerformClick()
                   Ui.Tick(main)
                   Assert.Equal(2, main.sils(main.frames_current_sil).sort)
                   Assert.Equal(100, Ui.Grey(main.graf_main_im, 350, 350))
               End Sub)
    End Sub

    <Fact>
    Public Sub View_InputMixOutput_AndCorrectionLeavesDrawing()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("view.png", 1920, 1080, Color.FromArgb(40, 80, 120)))
                   Ui.DrawShape(main, Ui.Square(100, 100, 300, 300))
                   ' The input view shows the picture itself: 40 even under the drawn square.
                   main.BT_input.PerformClick()
                   Ui.Tick(main)
                   Assert.Equal(40, Ui.Grey(main.PictureBox_Main.Image, 200, 200))

                   main.BT_mix.PerformClick()
                   ' 128 is about half of 255, so the mix lands near the midpoint of 40 and 160,
                   ' which is 100.
                   main.TrackBar_opacity.Value = 128
                   Ui.Tick(main)
                   Assert.InRange(Ui.Grey(main.PictureBox_Main.Image, 200, 200), 90, 110)

                   main.BT_output.PerformClick()
                   Ui.Tick(main)
                   Assert.Equal(160, Ui.Grey(main.PictureBox_Main.Image, 200, 200))
                   ' Outside the shape the output is transparent, not black.
                   Assert.Equal(0, DirectCast(main.PictureBox_Main.Image, Bitmap).GetPixel(500, 400).A)

                   ' Picture correction: the shown picture brightens, the depth drawing does not.
                   main.BT_input.PerformClick()
                   main.SB_bp.Value = 20
                   ' The scroll handler is called with EndScroll so the correction is applied as
                   ' after a real scroll.
                   Ui.Invoke(main, "SB_bp_Scroll", main.SB_bp, New ScrollEventArgs(ScrollEventType.EndScroll, 20))
                   Ui.Tick(main)
                   Assert.True(Ui.Grey(main.PictureBox_Main.Image, 500, 400) > 60)
                   ' The correction changes the shown copy only; input_orig still reads 40.
                   Assert.Equal(40, Ui.Grey(Ui.Field(main, "input_orig"), 500, 400))
                   main.BT_mix.PerformClick()
                   Ui.Tick(main)
                   Assert.Equal(160, Ui.Grey(main.graf_main_im, 200, 200))
                   ' BT_SB_bp returns the correction to none, so the picture reads 40 again.
                   main.BT_SB_bp.PerformClick()
                   main.BT_input.PerformClick()
                   Ui.Tick(main)
                   Assert.Equal(40, Ui.Grey(main.PictureBox_Main.Image, 500, 400))

                   ' A render that starts from the buffer of the layers below the selected one
                   ' blends each layer once.
                   Ui.DrawShape(main, Ui.Square(250, 250, 350, 350))
                   main.TrackBar_opacity.Value = 128
                   Ui.Tick(main)
                   Dim alphas = Function() {DirectCast(main.graf_main_im, Bitmap).GetPixel(150, 150).A, DirectCast(main.graf_main_im, Bitmap).GetPixel(340, 340).A}
                   Dim once = alphas()
                   ' The mix click renders again with no tick between; equal alpha at both points
                   ' shows the layers below were not blended a second time.
                   main.BT_mix.PerformClick()
                   Assert.Equal(once, alphas())
               End Sub)
    End Sub

    <Fact>
    Public Sub View_TriangleLayerTakesOpacity_WithAndWithoutEdges()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("triangle.png", 1920, 1080, Color.FromArgb(40, 80, 120)))
                   main.GrTri.PerformClick()
                   ' Opacity 0 must hide the triangle layer with edges off and on, leaving the
                   ' picture's 40.
                   main.CB_edges.Checked = False
                   Ui.DrawShape(main, Ui.Square(100, 100, 300, 300))
                   main.TrackBar_opacity.Value = 0
                   Ui.Tick(main)
                   Assert.Equal(40, Ui.Grey(main.PictureBox_Main.Image, 200, 200))
                   main.CB_edges.Checked = True
                   Ui.Tick(main)
                   Assert.Equal(40, Ui.Grey(main.PictureBox_Main.Image, 200, 200))
                   main.TrackBar_opacity.Value = 255
                   Ui.Tick(main)
                   ' Full opacity gives about the layer's grey 160; the range allows for softened
                   ' pixels.
                   Assert.InRange(Ui.Grey(main.PictureBox_Main.Image, 200, 200), 150, 170)
               End Sub)
    End Sub

    <Fact>
    Public Sub DepthLabel_WrittenEachTick()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("label.png", 640, 360, Color.Black))
                   ' The label is cleared first so only the tick can have written it; here nothing
                   ' follows the prefix.
                   main.DepthLabel.Text = ""
                   Ui.Tick(main)
                   Assert.Equal("Depth: ", main.DepthLabel.Text)
               End Sub)
    End Sub

End Class

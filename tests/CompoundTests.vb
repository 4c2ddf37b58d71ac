Imports System.IO

''' <summary>
''' The compound gradient, its point editor GrMap and the depth chart Map. Their buttons are
''' hidden by the designer, so their handlers are called as the buttons would.
''' </summary>
Public Class CompoundTests

    ''' <summary>
    ''' A picture whose .dd7 holds two gradient-5 layers (ver4): the square 100-500 x 100-400 with
    ''' three points enabled, greys 30, 128 and 230, and the square 600-900 x 100-400 with two.
    ''' </summary>
    Private Shared Function OpenCompound(ByVal name As String) As Global.DepthDraw.Depthdraw
        Dim file = Ui.Picture(name, 1920, 1080, Color.Black)
        Dim main = Ui.MainForm()
        Dim t = vbTab
        Dim rows = ""
        For Each bounds In {New Integer() {100, 500}, New Integer() {600, 900}}
            Dim left = bounds(0), right = bounds(1)
            ' Fields in order: on, greys 128 and 60, angle, centre, type 5, sort 0, ver4, rotate
            ' 0, scales 1 and 1, loc 50, color3 60, curve 0, six point switches, six greys, six
            ' opacities, six x, six y, color_op 255, edges 10, edges off, then the four corners.
            ' CStr(left = 100) turns the third switch on for the first square alone. Point x
            ' values come to 120, 480, 300 for the first square and 620, 880, 750 for the second;
            ' y is 120, 120, 380 for both.
            rows &= String.Join(t, {"True", "128", "60", "0", "-1000", "-1000", "5", "0", "ver4", "0", "1", "1", "50", "60", "0",
                                    "True", "True", CStr(left = 100), "False", "False", "False", "30", "128", "230", "0", "0", "0",
                                    "255", "255", "255", "255", "255", "255",
                                    CStr(left + 20), CStr(right - 20), CStr((left + right) \ 2), "0", "0", "0",
                                    "120", "120", "380", "0", "0", "0", "255", "10", "False",
                                    CStr(left), "100", CStr(right), "100", CStr(right), "400", CStr(left), "400"}) & t & vbCrLf
        Next
        ' Written before the picture is opened, under depth_ plus the picture name, so opening
        ' loads both rows.
        IO.File.WriteAllText(Path.Combine(Path.GetDirectoryName(file), "depth_" & Path.GetFileNameWithoutExtension(file) & ".dd7"), rows)
        main = Ui.Open(file)
        ' The mix view and a tick render the layers into graf_main_im for the checks.
        main.BT_mix.PerformClick()
        Ui.Tick(main)
        Return main
    End Function

    <Fact>
    Public Sub CompoundLayer_ThreePointsFillWithTheirGreys_TwoPointsNotDrawn()
        Ui.Run(Sub()
                   Dim main = OpenCompound("compound.png")
                   Dim layer As Global.DepthDraw.Siluet = main.sils(0)
                   For i As Integer = 0 To 2
                       ' Each probe steps 3 pixels from its point toward the inside: 120,120 to
                       ' 123,123; 480,120 to 477,123; 300,380 to 303,377.
                       Dim near = New Point(layer.p_x(i) + If(i = 1, -3, 3), layer.p_y(i) + If(i = 2, -3, 3))
                       ' The margin of 12 allows for the blend from the other points moving the
                       ' grey a little.
                       Assert.InRange(Ui.Grey(main.graf_main_im, near.X, near.Y), layer.p_color(i) - 12, layer.p_color(i) + 12)
                   Next
                   Assert.NotNull(layer.prew)
                   Assert.NotNull(main.Panel_layers.Controls("0").BackgroundImage)
                   ' The second layer has only two points, too few to fill, so 750,250 inside its
                   ' square stays transparent.
                   Assert.Equal(2, main.sils(1).p_num)
                   Assert.Equal(0, DirectCast(main.graf_main_im, Bitmap).GetPixel(750, 250).A)
               End Sub)
    End Sub

    <Fact>
    Public Sub GrMap_ShowsLayerPoints_AddClickStoresPoint_EditsAndResetReachLayer()
        Ui.Run(Sub()
                   Dim main = OpenCompound("grmap.png")
                   Dim layer As Global.DepthDraw.Siluet = main.sils(0)
                   ' Layer 0 is selected first so that the editor opens on it.
                   Ui.Invoke(main, "ClickLayer", main.Panel_layers.Controls("0"), New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                   Ui.Invoke(main, "GrCompound_Click", main.GrCompound, EventArgs.Empty)
                   Dim map = Global.DepthDraw.My.MyProject.Forms.GrMap
                   Try
                       Assert.True(map.Visible)
                       ' Point 1 shows x 120, y 120, grey 30 and opacity 255, straight from the
                       ' row.
                       Assert.Equal({"120", "120", "30", "255"}, {map.TB_pos_1_x.Text, map.TB_pos_1_y.Text, map.TB_pos_1_color.Text, map.TB_pos_1_opacity.Text})
                       Assert.True(map.CB_pos_3.Checked)
                       Assert.False(map.CB_pos_4.Checked)
                       ' The map position of a canvas point is (canvas + 10) / cof, so point 3 at
                       ' 300,380 shows its grey 230 there.
                       Dim cof_x = CSng(Ui.Field(map, "cof_x")), cof_y = CSng(Ui.Field(map, "cof_y"))
                       Dim shown = New Point(CInt((layer.p_x(2) + 10) / cof_x), CInt((layer.p_y(2) + 10) / cof_y))
                       Assert.Equal(230, Ui.Grey(map.PB_map.Image, shown.X, shown.Y))

                       ' Add, then a click on the map stores the canvas point under it.
                       map.BT_pos_4_add.PerformClick()
                       Dim target As New Point(250, 200)
                       ' The inverse of that mapping for 250,200; rounding to whole map pixels is
                       ' why the stored point may be up to 2 off.
                       Ui.Invoke(map, "PB_map_MouseClick", map.PB_map, New MouseEventArgs(MouseButtons.Left, 1, CInt((target.X + 10) / cof_x), CInt((target.Y + 10) / cof_y), 0))
                       Assert.True(layer.p_enable(3))
                       Assert.Equal(4, layer.p_num)
                       Assert.InRange(layer.p_x(3), target.X - 2, target.X + 2)
                       Assert.InRange(layer.p_y(3), target.Y - 2, target.Y + 2)

                       ' A box changes the point, and the canvas is drawn again with it.
                       map.TB_pos_2_color.Text = "90"
                       ' The box writes straight into the layer, before any tick.
                       Assert.Equal(90, layer.p_color(1))
                       Ui.Tick(main)
                       ' Point 2 sits at 480,120, so the probe 477,123 now reads about 90.
                       Assert.InRange(Ui.Grey(main.graf_main_im, layer.p_x(1) - 3, layer.p_y(1) + 3), 78, 102)

                       ' Deleting point 1 switches it off, lowers p_num to 3 and resets its grey
                       ' and opacity to 128 and 255.
                       map.BT_pos_1_del.PerformClick()
                       Assert.False(layer.p_enable(0))
                       Assert.Equal(3, layer.p_num)
                       Assert.Equal({128, 255}, {layer.p_color(0), layer.p_opacity(0)})
                       ' Ticking box 5 enables index 4 and counts it in p_num.
                       map.CB_pos_5.Checked = True
                       Assert.True(layer.p_enable(4))
                       Assert.Equal(4, layer.p_num)

                       ' An emptied box reads as 0.
                       map.TB_pos_2_x.Text = ""
                       Assert.Equal(0, layer.p_x(1))
                   Finally
                       ' Closed in Finally so a failed assertion does not leave the editor open.
                       map.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Map_DrawsOneLinePerLayer_SelectedInRed()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("map.png", 1920, 1080, Color.Black))
                   main.TB_color1.Text = "200"
                   Ui.DrawShape(main, Ui.Square(100, 100, 300, 300))
                   ' Three layers: a flat grey 200 square, a circle over the same square and a
                   ' line gradient at 500-700; the last drawn is the selected one.
                   main.GrCircle.PerformClick()
                   Ui.DrawShape(main, Ui.Square(100, 100, 300, 300))
                   main.GrLine.PerformClick()
                   Ui.DrawShape(main, Ui.Square(500, 100, 700, 300))
                   Ui.Invoke(main, "BT_show_map_Click", main.BT_show_map, EventArgs.Empty)
                   Dim map = Global.DepthDraw.My.MyProject.Forms.Map
                   Try
                       Dim box = map.PictureBox_map
                       Using chart As New Bitmap(box.Width, box.Height)
                           Using gr = Graphics.FromImage(chart)
                               ' The paint handler draws onto a bitmap so its pixels can be read.
                               Ui.Invoke(map, "PictureBox_map_Paint", box, New PaintEventArgs(gr, box.ClientRectangle))
                           End Using
                           ' The first layer spans canvas x 100-300, in black; the selected second 500-700, in red.
                           Dim split As Integer = 400 * box.Width \ main.PictureBox_main_dop.Width
                           Dim found = Function(c As Color, from As Integer, upto As Integer) Enumerable.Range(from, upto - from).Any(Function(x) Enumerable.Range(0, box.Height).Any(Function(y) chart.GetPixel(x, y).ToArgb() = c.ToArgb()))
                           Assert.True(found(Color.Black, 0, split))
                           Assert.False(found(Color.Red, 0, split))
                           Assert.True(found(Color.Red, split, box.Width))
                           Assert.False(found(Color.Black, split, box.Width))

                           ' Depth 200 flat, the circle between 200 and 60 at their middle, the line from 200 to 60.
                           Dim depth_y = Function(depth As Integer) CInt(depth * (box.Height / 255) / (main.PictureBox_main_dop.Height / box.Height))
                           ' Three rows around the expected y allow for rounding.
                           Dim at = Function(c As Color, x As Integer, depth As Integer) Enumerable.Range(depth_y(depth) - 1, 3).Any(Function(row) chart.GetPixel(x, row).ToArgb() = c.ToArgb())
                           Dim x_of = Function(canvas As Integer) canvas * box.Width \ main.PictureBox_main_dop.Width
                           Assert.True(at(Color.Black, x_of(200), 200))
                           ' The circle runs between 200 and 60 and reads (200 + 60) / 2 = 130 at
                           ' its middle.
                           Assert.True(at(Color.Black, x_of(200), 130))
                           Assert.True(at(Color.Red, x_of(500), 200))
                           ' The line runs from 200 at x 500 to 60 at x 700.
                           Assert.True(at(Color.Red, x_of(700), 60))
                       End Using
                   Finally
                       map.Close()
                   End Try
               End Sub)
    End Sub

End Class

Imports System.IO

''' <summary>
''' The layers panel and the depth files: save, load output, restore and clear frame.
''' </summary>
Public Class LayerFileTests

    Private Shared Function Layer(ByVal main As Global.DepthDraw.Depthdraw, ByVal name As String) As Control
        Return main.Panel_layers.Controls(name)
    End Function

    ''' <summary>
    ''' Depth files sit beside the opened picture, named depth_ plus its name plus the given
    ''' extension.
    ''' </summary>
    Private Shared Function LayerFile(ByVal main As Global.DepthDraw.Depthdraw, ByVal extension As String) As String
        Dim file = main.OpenFileDialog1.FileName
        Return Path.Combine(Path.GetDirectoryName(file), "depth_" & Path.GetFileNameWithoutExtension(file) & extension)
    End Function

    ''' <summary>
    ''' A new picture with three layers drawn on it; a new picture keeps an empty layer at index 0,
    ''' so the drawn ones are 1 to 3, with grey 100, 150 and 200.
    ''' </summary>
    Private Shared Function ThreeLayers(ByVal name As String) As Global.DepthDraw.Depthdraw
        Dim main = Ui.Open(Ui.Picture(name, 1920, 1080, Color.Black))
        main.TB_color1.Text = "100"
        Ui.DrawShape(main, Ui.Square(100, 100, 300, 300))
        main.TB_color1.Text = "150"
        Ui.DrawShape(main, Ui.Square(200, 200, 400, 400))
        main.TB_color1.Text = "200"
        Ui.DrawShape(main, Ui.Square(500, 100, 700, 300))
        Ui.Tick(main)
        Return main
    End Function

    <Fact>
    Public Sub LayersPanel_SelectToggleReorderCopyPaste()
        Ui.Run(Sub()
                   Dim main = ThreeLayers("panel.png")
                   Dim first = main.sils(1)
                   Dim args As New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)
                   ' Clicking layer 1 copies its values into the fields and marks it red.
                   Ui.Invoke(main, "ClickLayer", Layer(main, "1"), args)
                   Assert.Equal(1, main.frames_current_sil)
                   Assert.Equal("100", main.TB_color1.Text)
                   Assert.Equal(Color.Red, Layer(main, "1").BackColor)
                   ' The other drawn layers show LimeGreen.
                   Assert.Equal(Color.LimeGreen, Layer(main, "3").BackColor)

                   ' The side strip of layer 2 hides layer 2.
                   Ui.Invoke(main, "ClickLayer_dop", Layer(main, "pbl_temp_dop2"), args)
                   Assert.False(main.sils(2).enable)
                   Assert.True(first.enable)
                   Assert.Equal(Color.Gray, Layer(main, "pbl_temp_dop2").BackColor)
                   Ui.Tick(main)
                   ' 350,350 lies only in layer 2's square, so with it off the pixel is
                   ' transparent, while 250,250 still shows layer 1.
                   Assert.Equal(0, DirectCast(main.graf_main_im, Bitmap).GetPixel(350, 350).A)
                   Assert.Equal(100, Ui.Grey(main.graf_main_im, 250, 250))
                   ' With every layer hidden the canvas is blank.
                   Ui.Invoke(main, "ClickLayer_dop", Layer(main, "pbl_temp_dop1"), args)
                   Ui.Invoke(main, "ClickLayer_dop", Layer(main, "pbl_temp_dop3"), args)
                   Ui.Tick(main)
                   Assert.Equal(0, DirectCast(main.graf_main_im, Bitmap).GetPixel(600, 200).A)
                   Ui.Invoke(main, "ClickLayer_dop", Layer(main, "pbl_temp_dop1"), args)
                   Ui.Invoke(main, "ClickLayer_dop", Layer(main, "pbl_temp_dop3"), args)

                   ' Dragging layer 1 two rows up puts it last, drawn over the others.
                   Dim row As Integer = CInt(main.PB_h / main.PB_w * 80) + 10
                   Ui.Invoke(main, "ClickLayer_startdrag", Layer(main, "1"), args)
                   ' Dropping two rows up moves layer 1 from index 1 to 3, the last drawn, and
                   ' keeps it selected; the others shift down, so index 1 now holds the 150 layer.
                   Ui.Invoke(main, "ClickLayer_stopdrag", Layer(main, "1"), New MouseEventArgs(MouseButtons.Left, 1, 5, -2 * row, 0))
                   Assert.Same(first, main.sils(3))
                   Assert.Equal(3, main.frames_current_sil)
                   Assert.Equal(150, main.sils(1).color1)

                   ' With layer 2 (grey 200) selected, Z + click copies layer 3 and X + click pastes
                   ' it as a new layer with its own arrays, selected with its values in the fields,
                   ' which a view switch then keeps on it.
                   Ui.Invoke(main, "ClickLayer", Layer(main, "2"), args)
                   main.press_z = True
                   ' Z + click on layer 3 copies it.
                   Ui.Invoke(main, "ClickLayer", Layer(main, "3"), args)
                   main.press_z = False
                   main.press_x = True
                   ' X + click pastes the copy as a new last layer, index 4, and selects it.
                   Ui.Invoke(main, "ClickLayer", Layer(main, "1"), args)
                   main.press_x = False
                   main.BT_output.PerformClick()
                   Ui.Tick(main)
                   Assert.Equal(5, main.sils.Count)
                   Dim pasted = main.sils(4)
                   Assert.Equal(4, main.frames_current_sil)
                   Assert.Equal(first.coords, pasted.coords)
                   ' Equal corners in separate arrays, so a change to one layer cannot reach the
                   ' other.
                   Assert.NotSame(first.coords, pasted.coords)
                   Assert.NotSame(first.p_x, pasted.p_x)
                   Assert.Equal({100, first.gr_type, first.sort}, {pasted.color1, pasted.gr_type, pasted.sort})
                   Assert.Equal("100", main.TB_color1.Text)
                   ' The output view, chosen after the paste, shows the pasted layer's 100 at
                   ' 250,250.
                   Assert.Equal(100, Ui.Grey(main.PictureBox_Main.Image, 250, 250))
                   Assert.NotNull(Layer(main, "4").BackgroundImage)
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveDepth_WritesPictureSizedPngAndLayerFiles()
        Ui.Run(Sub()
                   Dim main = ThreeLayers("save.png")
                   ' Save writes the depth picture at full picture size along with the .dd7 and
                   ' its .dd8 copy.
                   main.Menu_save.PerformClick()
                   Using saved As New Bitmap(LayerFile(main, ".png"))
                       Assert.Equal(New Size(1920, 1080), saved.Size)
                       ' 1800,1000 is far from every layer, so it is transparent.
                       Assert.Equal(0, saved.GetPixel(1800, 1000).A)
                       Dim inside = saved.GetPixel(CInt(250 * main.scale_PB), CInt(150 * main.scale_PB))
                       Assert.Equal(255, inside.A)
                       ' Red 100 is layer 1's grey.
                       Assert.Equal(100, inside.R)
                   End Using
                   ' The .dd8 must hold the same text as the .dd7, since restore reads it back.
                   Assert.Equal(IO.File.ReadAllText(LayerFile(main, ".dd7")), IO.File.ReadAllText(LayerFile(main, ".dd8")))
                   Assert.Equal(4, IO.File.ReadAllLines(LayerFile(main, ".dd7")).Length)
                   ' Canvas 250,150, scaled to the preview's width, lies in layer 1, so the output
                   ' preview reads 100 there.
                   Assert.Equal(100, Ui.Grey(main.Prew_out_.Image, CInt(250 * main.Prew_out_.Image.Width / main.PB_w), CInt(150 * main.Prew_out_.Image.Width / main.PB_w)))
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadOutput_TwiceGivesSavedPointsAndValues()
        Ui.Run(Sub()
                   Dim main = ThreeLayers("reload.png")
                   ' Layer 2 gets a rotation, a scale and is hidden, so these fields must come
                   ' back from the file as well.
                   main.sils(2).rotate = 30
                   main.sils(2).scalex = 1.5
                   main.sils(2).enable = False
                   main.Menu_save.PerformClick()
                   ' Only layers with kolvo above 2 are compared, which leaves out the empty layer
                   ' 0 that loading does not bring back.
                   Dim before = main.sils.Cast(Of Global.DepthDraw.Siluet)().Where(Function(s) s.kolvo > 2).ToList()
                   ' A second load must replace the layers, not add to them, so the count stays
                   ' the same on both passes.
                   For pass As Integer = 1 To 2
                       main.Menu_loadoutput.PerformClick()
                       Assert.Equal(before.Count, main.sils.Count)
                       For i As Integer = 0 To before.Count - 1
                           Dim loaded As Global.DepthDraw.Siluet = main.sils(i)
                           Assert.Equal(before(i).coords, loaded.coords)
                           Assert.Equal({before(i).color1, before(i).gr_type, before(i).sort, before(i).loc}, {loaded.color1, loaded.gr_type, loaded.sort, loaded.loc})
                           Assert.Equal({before(i).rotate, before(i).scalex}, {loaded.rotate, loaded.scalex})
                           Assert.Equal(before(i).enable, loaded.enable)
                       Next
                   Next
                   ' Three layers, each with its side strip, make six panel controls.
                   Assert.Equal(6, main.Panel_layers.Controls.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadOutput_ReadsEachRowFormat_SizeLineRescalesPoints()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("formats.png", 1920, 1080, Color.Black))
                   Dim t = vbTab
                   ' Every row gets the same four corners; the Size line below halves them.
                   Dim points = "100" & t & "100" & t & "300" & t & "100" & t & "300" & t & "300" & t & "100" & t & "300" & t
                   Dim off = String.Join(t, Enumerable.Repeat("False", 6)) & t
                   Dim rows =
                       "True" & t & "201" & t & "61" & t & "10" & t & "-1000" & t & "-1000" & t & "1" & t & "0" & t & points & vbCrLf &
                       "True" & t & "202" & t & "62" & t & "20" & t & "40" & t & "50" & t & "2" & t & "1" & t & "ver2" & t & "15" & t & "2" & t & "0.5" & t & points & vbCrLf &
                       "False" & t & "203" & t & "63" & t & "30" & t & "-1000" & t & "-1000" & t & "3" & t & "0" & t & "ver3" & t & "0" & t & "1" & t & "1" & t & "70" & t & "33" & t & "-20" & t & points & vbCrLf &
                       "True" & t & "204" & t & "64" & t & "40" & t & "-1000" & t & "-1000" & t & "5" & t & "2" & t & "ver4" & t & "0" & t & "1" & t & "1" & t & "60" & t & "44" & t & "10" & t &
                       "True" & t & "True" & t & "True" & t & "False" & t & "False" & t & "False" & t & "10" & t & "20" & t & "30" & t & "0" & t & "0" & t & "0" & t &
                       String.Join(t, Enumerable.Repeat("255", 6)) & t & "110" & t & "290" & t & "200" & t & "0" & t & "0" & t & "0" & t & "110" & t & "110" & t & "290" & t & "0" & t & "0" & t & "0" & t &
                       "128" & t & "25" & t & "True" & t & points & vbCrLf &
                       "Size;" & main.PB_w * 2 & ";" & main.PB_h * 2 & vbCrLf
                   IO.File.WriteAllText(LayerFile(main, ".dd7"), rows)
                   main.Menu_loadoutput.PerformClick()

                   ' The Size line is not a layer: four rows give four layers.
                   Assert.Equal(4, main.sils.Count)
                   Dim v1 As Global.DepthDraw.Siluet = main.sils(0), v2 As Global.DepthDraw.Siluet = main.sils(1)
                   Dim v3 As Global.DepthDraw.Siluet = main.sils(2), v4 As Global.DepthDraw.Siluet = main.sils(3)
                   For Each loaded As Global.DepthDraw.Siluet In main.sils
                       Assert.Equal({New Point(50, 50), New Point(150, 50), New Point(150, 150), New Point(50, 150)}, loaded.coords)
                   Next
                   Assert.Equal({201, 61, 10, 1, 0}, {v1.color1, v1.color2, v1.angle, v1.gr_type, v1.sort})
                   Assert.Equal({0.0F, 1.0F, 1.0F}, {v1.rotate, v1.scalex, v1.scaley})
                   Assert.Equal({202, 40, 50, 2, 1}, {v2.color1, v2.center_x, v2.center_y, v2.gr_type, v2.sort})
                   Assert.Equal({15.0F, 2.0F, 0.5F}, {v2.rotate, v2.scalex, v2.scaley})
                   ' The ver3 row starts with False, so that layer loads hidden.
                   Assert.False(v3.enable)
                   Assert.Equal({70, 33, -20}, {v3.loc, v3.color3, v3.curve})
                   Assert.Equal({60, 44, 10, 128, 25}, {v4.loc, v4.color3, v4.curve, v4.color_op, v4.edges})
                   Assert.True(v4.edges_bool)
                   Assert.Equal({True, True, True, False, False, False}, v4.p_enable)
                   Assert.Equal({10, 20, 30, 0, 0, 0}, v4.p_color)
                   Assert.Equal({110, 290, 200, 0, 0, 0}, v4.p_x)
                   Assert.Equal({110, 110, 290, 0, 0, 0}, v4.p_y)
                   ' Three switches on give p_num 3.
                   Assert.Equal(3, v4.p_num)
               End Sub)
    End Sub

    <Fact>
    Public Sub LoadOutput_BlankLineBetweenRows_LoadsAndFillsEveryRow()
        Ui.Run(Sub()
                   Dim main = Ui.Open(Ui.Picture("blankline.png", 1920, 1080, Color.Black))
                   Dim row = String.Join(vbTab, {"True", "120", "60", "0", "-1000", "-1000", "1", "0", "100", "100", "300", "100", "300", "300", "100", "300"}) & vbCrLf
                   ' Row, empty line, row, row: the empty line must be skipped, not read as a
                   ' layer.
                   IO.File.WriteAllText(LayerFile(main, ".dd7"), row & vbCrLf & row & row)
                   main.Menu_loadoutput.PerformClick()
                   Assert.Equal(3, main.sils.Count)
                   For Each loaded As Global.DepthDraw.Siluet In main.sils
                       ' Every loaded layer must get a thumbnail.
                       Assert.NotNull(loaded.prew)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub Restore_BringsBackSavedLayers_WithoutBackupChangesNothing()
        Ui.Run(Sub()
                   Dim main = ThreeLayers("restore.png")
                   ' Nothing saved yet, so there is no .dd8: restore reports it and leaves the
                   ' four layers alone.
                   main.Menu_restore.PerformClick()
                   Assert.Equal("Not found backup", main.Label_ind.Text)
                   Assert.Equal(4, main.sils.Count)
                   ' Restore must not create the backup either.
                   Assert.False(IO.File.Exists(LayerFile(main, ".dd8")))

                   main.Menu_save.PerformClick()
                   Ui.Invoke(main, "ClickLayer", Layer(main, "1"), New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
                   main.TB_color1.Text = "250"
                   Ui.Tick(main)
                   Assert.Equal(250, main.sils(1).color1)
                   ' Restore reads the .dd8 back: three drawn layers, without the empty layer 0,
                   ' with the saved 100 in place of the edited 250.
                   main.Menu_restore.PerformClick()
                   Assert.Equal("Restored", main.Label_ind.Text)
                   Assert.Equal(3, main.sils.Count)
                   Assert.Equal(100, main.sils(0).color1)
               End Sub)
    End Sub

    <Fact>
    Public Sub ClearFrame_RemovesAllLayers()
        Ui.Run(Sub()
                   Dim main = ThreeLayers("clear.png")
                   ' Clearing removes every layer and its panel controls, and the next tick
                   ' renders a blank canvas.
                   main.Menu_clear.PerformClick()
                   Assert.Equal(0, main.sils.Count)
                   Assert.Equal(0, main.Panel_layers.Controls.Count)
                   Ui.Tick(main)
                   Assert.Equal(0, DirectCast(main.graf_main_im, Bitmap).GetPixel(250, 250).A)
               End Sub)
    End Sub

End Class

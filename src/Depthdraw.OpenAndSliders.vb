' Opens a picture, fits it to the canvas, and wires the brightness, gamma, location, curve, edges
' and opacity controls to shared form state. Opening a file runs through ReadF, which sizes the
' canvas and clears all layers; on success the menus are enabled, LoadedProject is set and Timer1
' starts ticking every 20 ms. Track bar ValueChanged handlers copy the bar into the shared loc,
' curve, edges and op fields and raise val_changed. The black point, gamma and white point
' handlers write a text box first and then call color_cor, which reads its values back from those
' boxes. Reset buttons restore defaults and, while press_shift is set, push them onto every layer
' in sils.
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices


Partial Class Depthdraw
    Inherits System.Windows.Forms.Form


    Private Sub clear_sils()

        For Each layer In sils
            layer = Nothing
        Next
        sils.Clear()
    End Sub

    Private Sub clear_sils_array()

        sils.Clear()
        GC.Collect()
    End Sub

    ''' <summary>
    ''' Copies stored settings into the shared drawing fields and controls; edges_bool starts False
    ''' whatever was saved. Assigning a track bar Value raises its ValueChanged handler when the
    ''' value differs, which also sets val_changed.
    ''' </summary>
    Friend Sub loadsettings()

        color1 = My.Settings.color1
        color2 = My.Settings.color2
        color3 = My.Settings.color3

        loc = My.Settings.loc
        angle = My.Settings.angle
        curve = My.Settings.curve
        color_op = My.Settings.color_op
        edges = My.Settings.edges
        edges_bool = False

        color_step = My.Settings.color_step

        ' Pen colours are stored as text holding an ARGB integer; Val reads the leading number, so
        ' text with no number gives 0, a fully transparent colour.
        color1_pen = Color.FromArgb(CInt(Val(My.Settings.color1_pen_int)))
        color2_pen = Color.FromArgb(CInt(Val(My.Settings.color2_pen_int)))

        ' The line pen paints a 50 percent hatch alternating the two pen colours.
        Brush_Line = New Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Percent50, color1_pen, color2_pen)
        Pen_Line.Brush = Brush_Line
        Pen_Line.Width = My.Settings.pen_width

        TB_angle.Text = angle
        TB_color1.Text = color1
        TB_color2.Text = color2
        TB_color3.Text = color3

        TrackBar_location.Value = loc
        TrackBar_curve.Value = curve
        TrackBar_edges.Value = edges

        ' loc and curve take the stored values the bars show, which their ValueChanged handlers
        ' also write when Value changes.
        loc = My.Settings.loc
        curve = My.Settings.curve

        TB_cx.Text = -1000
        TB_cy.Text = -1000
    End Sub

    ''' <summary>
    ''' Every key that is not a digit is swallowed, control keys such as backspace included.
    ''' </summary>
    Private Sub TB_goto_num_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) Then
            'all ok
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub BT_SB_bp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_SB_bp.Click
        SB_bp.Value = 0
        TB_SB_bp.Text = SB_bp.Value / 100

        color_cor()
    End Sub

    Private Sub BT_SB_gamma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_SB_gamma.Click
        ' 50 is the bar position where the gamma formula gives exp(0) = 1, so the text matches the
        ' scroll handler's mapping.
        SB_gamma.Value = 50
        TB_SB_gamma.Text = 1

        color_cor()
    End Sub

    Private Sub BT_SB_wp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_SB_wp.Click
        SB_wp.Value = 0
        TB_SB_wp.Text = SB_wp.Value / 100

        color_cor()
    End Sub

    Private Sub SB_bp_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SB_bp.Scroll
        TB_SB_bp.Text = SB_bp.Value / 100

        color_cor()
    End Sub

    Private Sub SB_gamma_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SB_gamma.Scroll
        ' Maps the bar to exp(2·(v−50)/50): 50 gives 1, 75 gives e ≈ 2.72, 0 gives e^-2 ≈ 0.135.
        TB_SB_gamma.Text = Math.Exp((SB_gamma.Value - 50) / 50 * 2)
        color_cor()
    End Sub

    Private Sub SB_wp_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles SB_wp.Scroll
        TB_SB_wp.Text = SB_wp.Value / 100

        color_cor()
    End Sub

    Private Sub color_cor()
        ' Nothing is drawn until a picture has been opened, since input and input_orig come with
        ' it.
        If LoadedProject Then
            ' The text boxes are converted implicitly to Single, so an empty black point box ends
            ' the call before the conversion.
            If TB_SB_bp.Text = "" Then Exit Sub
            Dim b As Single = TB_SB_bp.Text

            ' The white point scales each colour channel; a box reading 0.2 gives f = 1.2, a 20
            ' percent gain.
            Dim f As Single = 1 + TB_SB_wp.Text

            Dim colorMatrix As ColorMatrix
            Dim colorMatrix_ary(4)() As Single

            colorMatrix_ary(0) = New Single() {f, 0, 0, 0, 0} ' Change red channel .
            colorMatrix_ary(1) = New Single() {0, f, 0, 0, 0} ' Change green channel .
            colorMatrix_ary(2) = New Single() {0, 0, f, 0, 0} ' Change blue colors
            colorMatrix_ary(3) = New Single() {0, 0, 0, 1, 0} ' copy alpha .
            ' The fifth row is the translation row, adding b to red, green and blue on a 0..1
            ' scale; b = 0.1 lifts each channel by about 26 of 255.
            colorMatrix_ary(4) = New Single() {b, b, b, 0, 1} ' Add 
            colorMatrix = New Imaging.ColorMatrix(colorMatrix_ary)


            Dim imageAttributes As New Imaging.ImageAttributes
            imageAttributes.SetGamma(TB_SB_gamma.Text)
            imageAttributes.SetColorMatrix(colorMatrix)

            ' The picture is always drawn from input_orig into input, so repeated slider moves
            ' replace the correction instead of stacking it.
            Dim gr = Graphics.FromImage(input)
            gr.DrawImage(input_orig,
                         New Rectangle(New Point(0, 0), New Point(PB_w, PB_h)),
                         0, 0, PB_w, PB_h, GraphicsUnit.Pixel, imageAttributes)
            imageAttributes.Dispose()

            If input.Width > 0 Then PictureBox_Main.BackgroundImage = input
            gr.Dispose()

            ' Sets scale_PB_zoom_changed so the code that reads that flag treats the displayed
            ' picture as changed.
            scale_PB_zoom_changed = True
        End If
    End Sub

    ''' <summary>
    ''' Fills layer i only when kolvo is above 2; gr_type 5 additionally needs p_num above 2. The
    ''' current opacity op is passed along.
    ''' </summary>
    Private Sub fillgrad(ByVal i As Integer, ByVal prew_ind As Boolean, ByVal fill_ind As Boolean)
        If sils(i).kolvo > 2 Then
            If sils(i).gr_type = 5 Then
                If sils(i).p_num > 2 Then
                    sils(i).fillsil(prew_ind, fill_ind, op)
                End If
            Else
                sils(i).fillsil(prew_ind, fill_ind, op)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Colours the layer panel control whose key matches frames_current_sil; with -1 or no such key
    ''' nothing changes.
    ''' </summary>
    Private Sub cur_layer_color(ByVal color As Color, ByVal ind As Boolean)
        If (frames_current_sil > -1) Then
            If Panel_layers.Controls.IndexOfKey(frames_current_sil) > -1 Then
                Panel_layers.Controls(Panel_layers.Controls.IndexOfKey(frames_current_sil)).BackColor = color
            End If
        End If
    End Sub

    Private Sub clear_panel_layers()
        Panel_layers.Controls.Clear()
        ' Returns the scroll position to the top once the layer controls are gone.
        Panel_layers.VerticalScroll.Value = Panel_layers.VerticalScroll.Minimum
    End Sub

    Private Sub TrackBar_location_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_location.Scroll

    End Sub

    ''' <summary>
    ''' Runs for code assignments as well as user drags, so resets and loadsettings also update loc
    ''' and the label.
    ''' </summary>
    Private Sub TrackBar_location_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_location.ValueChanged
        loc = TrackBar_location.Value
        Label_location.Text = "Location: " & loc & "%"
        val_changed = True
    End Sub


    Private Sub TrackBar_opacity_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_opacity.Scroll

    End Sub

    Private Sub TrackBar_opacity_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_opacity.ValueChanged
        op = TrackBar_opacity.Value
        Label_opacity.Text = "Opacity: " & op
        ' Clears buffered as well, since an opacity change makes the buffered state stale.
        buffered = False
        val_changed = True
    End Sub

    Private Sub TrackBar_curve_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_curve.Scroll

    End Sub

    Private Sub TrackBar_curve_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_curve.ValueChanged
        curve = TrackBar_curve.Value
        Label_curve.Text = "Curve: " & curve & "%"
        val_changed = True
    End Sub

    Private Sub BT_reset_loc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_reset_loc.Click
        ' Assigning Value goes through the ValueChanged handler, which updates loc; with shift
        ' held every existing layer is reset too.
        TrackBar_location.Value = My.Settings.loc
        If press_shift Then
            For Each layer In sils
                layer.loc = My.Settings.loc
            Next
        End If
    End Sub

    Private Sub BT_reset_curve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_reset_curve.Click
        TrackBar_curve.Value = My.Settings.curve
        If press_shift Then
            For Each layer In sils
                layer.curve = My.Settings.curve
            Next
        End If
    End Sub

    Private Sub TrackBar_edges_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_edges.Scroll

    End Sub

    Private Sub BT_reset_edges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_reset_edges.Click
        ' The edges default is the fixed value 10, not a stored setting as for location and curve.
        TrackBar_edges.Value = 10
        CB_edges.Checked = False
        If press_shift Then
            For Each layer In sils
                layer.edges = 10
                layer.edges_bool = False
            Next
        End If

    End Sub

    Private Sub TrackBar_edges_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar_edges.ValueChanged
        edges = TrackBar_edges.Value
        Label_edges.Text = "Edges: " & edges & "%"
        val_changed = True
    End Sub


    Private Sub change_LB_scale()
        ' The label shows the inverse of scale_PB_zoom as a percentage and turns orange when the
        ' zoom differs from the fitted scale.
        LB_scale.Text = "Scale: " & Math.Round(1 / scale_PB_zoom * 100, 2) & "%"
        If scale_PB = scale_PB_zoom Then
            LB_scale.ForeColor = Color.Black
        Else
            LB_scale.ForeColor = Color.DarkOrange
        End If
    End Sub

    Private Sub BT_show_map_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_show_map.Click
        My.Forms.Map.Show()
        val_changed = True
    End Sub

    Private Sub CB_edges_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_edges.CheckedChanged
        edges_bool = CB_edges.Checked
        val_changed = True
    End Sub

    ''' <summary>
    ''' Sets the canvas up for input_file: the picture fitted into the initial picture box with its
    ''' aspect kept, no layers, and the next left click starting a new outline. Returns 0 when the
    ''' file is not an image, and nothing is changed then.
    ''' </summary>
    Private Function ReadF() As Integer
        Try
            ' Reading the bytes into memory means the image is not decoded from the file directly;
            ' the image is only needed for its size and is disposed at once.
            Dim img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(input_file)))
            input_w = img.Width
            input_h = img.Height
            img.Dispose()
        Catch ex As Exception
            Return 0
        End Try
        ' Fits by the wider aspect: a 4000×2000 picture in an 800×600 box has ratio 2 > 1.33, so
        ' the canvas is 800×400 and scale_PB becomes 5.
        If input_w / input_h > init_PB_w / init_PB_h Then
            PB_w = init_PB_w
            PB_h = CInt(init_PB_w * input_h / input_w)
        Else
            PB_h = init_PB_h
            PB_w = CInt(init_PB_h * input_w / input_h)
        End If
        ' Picture pixels per canvas pixel: a picture twice the box gives 2, shown as 50 %.
        scale_PB = input_w / PB_w
        scale_PB_zoom = scale_PB
        scale_PB_zoom_loc = New Point(0, 0)
        PNG_Rect = New Rectangle(0, 0, PB_w, PB_h)
        ImageApplyRect = PNG_Rect
        ' Both main bitmaps are recreated at the new canvas size.
        graf_main_im = New Bitmap(PB_w, PB_h)
        graf_old_main_im = New Bitmap(PB_w, PB_h)
        ' Layers, the layer panel and the output flags are reset; sil_finish True with sil_start
        ' False means no outline is in progress.
        clear_sils()
        clear_panel_layers()
        read_dd_bool = False
        input_bool = False
        output_bool = False
        frames_current_sil = -1
        sil_start = False
        sil_finish = True
        change_LB_scale()
        Return 1
    End Function

    Private Sub OpenFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        ' Path, name and input_file are set before ReadF, which reads input_file.
        image_path = Path.GetDirectoryName(OpenFileDialog1.FileName)
        image_name = Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)
        input_file = OpenFileDialog1.FileName


        ' On failure every project menu is disabled and LoadedProject cleared, so color_cor does
        ' nothing.
        If ReadF() = 0 Then
            Menu_save.Enabled = False
            Menu_loadoutput.Enabled = False
            Menu_restore.Enabled = False
            Menu_clear.Enabled = False
            LoadedProject = False
        Else
            Menu_save.Enabled = True
            Menu_loadoutput.Enabled = True
            Menu_restore.Enabled = True
            Menu_clear.Enabled = True
            LoadedProject = True

            ListPrew(True)
            ' The picture box's screen position is recorded for converting screen coordinates to
            ' canvas coordinates.
            pb_x_cor = Me.PointToScreen(PictureBox_Main.Location).X
            pb_y_cor = Me.PointToScreen(PictureBox_Main.Location).Y

            System.Threading.Thread.Sleep(1000)
            Application.DoEvents()
            System.Threading.Thread.Sleep(1000)

            ' The timer starts only after a successful open, ticking every 20 ms.
            Timer1.Interval = 20
            Timer1.Enabled = True

        End If
    End Sub

End Class

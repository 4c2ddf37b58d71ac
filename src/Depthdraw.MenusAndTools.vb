' The partial form class connects the menu items, toolbar buttons, number text boxes and the
' secondary picture box's mouse events to fields shared across the form. The button handlers set
' one of three integer selectors (state, gradient or sort) and call Restate, ReGr or ReDepth,
' which light the matching button in lime and raise val_changed. Loading goes through reload,
' which calls ReadF and then ListPrew; ListPrew either calls read_dd or rebuilds the layers,
' previews and the graf_old_main_im snapshot. Saving goes through Menu_save_click_sub, which
' selects a layer, writes the depth PNG through save_frame and then calls save_dd(True).
Imports System.IO
Imports System.Drawing.Imaging

Partial Class Depthdraw
    Inherits System.Windows.Forms.Form

    Private Sub Depthdraw_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Timer1 is stopped first, then sils is swapped for a new empty ArrayList, so the form
        ' closes with no layers left in the list.
        Timer1.Stop()
        sils = New ArrayList
    End Sub
    Private Sub DepthDraw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's own key handlers see keystrokes before the focused control
        ' does.
        Me.KeyPreview = True
        ' Prew and Prew_out are pointed at the designer controls Prew_ and Prew_out_ before
        ' anything draws into them.
        Prew = Prew_
        Prew_out = Prew_out_
        ' Restate, ReGr and ReDepth run before loadsettings, so the buttons first show the field
        ' defaults; Restate only renders once LoadedProject is true.
        Restate()
        ReGr()
        ReDepth()
        loadsettings()

        init_main_w = Me.Width
        init_main_h = Me.Height
        init_PB_w = PictureBox_Main.Width
        init_PB_h = PictureBox_Main.Height

        Dim info As New ApplicationServices.AssemblyInfo(Reflection.Assembly.GetExecutingAssembly())
        title = info.Title
        ver = info.Version.ToString
        Me.Text = title + "(DC v" + ver + ")"

        ' Cursor.Clip is read while no clip is set, so allDesktopRect covers the screen bounds.
        allDesktopRect = Cursor.Clip
        ' ImageEmptyPB matches the picture box's starting size, and Restate uses it as the
        ' background in output state 2.
        ImageEmptyPB = New Bitmap(init_PB_w, init_PB_h)
        ImageEmptyPrew = New Bitmap(80, 45)

        ' The DPI read from a freshly made bitmap is the resolution that new bitmaps receive on
        ' this platform.
        vDpi = ImageEmptyPB.VerticalResolution
        hDpi = ImageEmptyPB.HorizontalResolution
        ' libgdiplus gives a new bitmap 0 dpi, which SetResolution refuses; Windows gives it the
        ' display's, so that is taken then.
        If vDpi = 0 Or hDpi = 0 Then
            Using gr As Graphics = CreateGraphics()
                vDpi = gr.DpiY
                hDpi = gr.DpiX
            End Using
        End If
    End Sub
    Friend Sub reload()
        ' ListPrew gets True here, so it skips save_dd(False) when a project is read anew.
        ReadF()
        ListPrew(True)
    End Sub
    ''' <summary>
    ''' ListPrew does nothing while sil_start is set or no project is loaded. When first is False,
    ''' it saves the current data with save_dd(False) before switching. If read_dd_bool is False, it
    ''' only calls read_dd, and the red "Please, wait" label and the wait cursor stay set here.
    ''' Otherwise it runs the same finishing steps as ListPrew_posle, except that it does not add a
    ''' sil when the list is empty.
    ''' </summary>
    Private Sub ListPrew(ByVal first As Boolean)
        If sil_start Then Exit Sub

        If LoadedProject = False Then Exit Sub
        buffered = False
        Label_ind.Text = "Please, wait"
        Label_ind.ForeColor = Color.DarkRed
        Cursor = Cursors.WaitCursor
        ' Refresh paints the waiting label at once, because the work that follows runs on the UI
        ' thread before any normal repaint.
        Label_ind.Refresh()
        If first = False Then save_dd(False)
        If read_dd_bool = False Then
            read_dd()
        Else
            prew_num_color2()
            ' Only a non-empty input becomes the background, and scale_PB_zoom_changed is raised
            ' so the zoom is recomputed for it.
            If input.Width > 0 Then
                PictureBox_Main.BackgroundImage = input
                scale_PB_zoom_changed = True
            End If
            SilLayersReDraw(True, False, False)
            ' A value of -1 means no layer is selected; GrCompound_Click and the mouse-down
            ' handler check for a value greater than -1.
            frames_current_sil = -1
            start_date_shot = Date.Now
            addsil_ind = False
            val_changed = False
            prew_num_color_pos()
            prew_panel_redraw()
            Restate()
            color_cor()
            ' GrafLock is held while graf_main_im is cloned into graf_old_main_im, the same flag
            ' save_frame holds while it draws from graf_main_im.
            GrafLock = True
            graf_old_main_im = graf_main_im.Clone
            GrafLock = False
            val_after_changed = True
            ' An empty lime label and the default cursor mark the end of the wait.
            Label_ind.Text = ""
            Label_ind.ForeColor = Color.LimeGreen
            Cursor = Cursors.Default
            Label_ind.Refresh()
        End If
    End Sub
    Private Sub ListPrew_posle()
        ' Ensures there is at least one sil before anything redraws, by calling add_sil(True,
        ' Nothing) when the list is empty; the steps after it are the same as ListPrew's finishing
        ' branch.
        If sils.Count = 0 Then add_sil(True, Nothing)
        prew_num_color2()

        If input.Width > 0 Then
            PictureBox_Main.BackgroundImage = input
            scale_PB_zoom_changed = True
        End If

        SilLayersReDraw(True, False, False)
        frames_current_sil = -1
        start_date_shot = Date.Now
        addsil_ind = False
        val_changed = False
        prew_num_color_pos()
        prew_panel_redraw()
        Restate()
        color_cor()
        GrafLock = True
        graf_old_main_im = graf_main_im.Clone
        GrafLock = False
        val_after_changed = True
        Label_ind.Text = ""
        Label_ind.ForeColor = Color.LimeGreen
        Cursor = Cursors.Default
        Label_ind.Refresh()
    End Sub
    Private Sub prew_panel_redraw()
        Prew_.Image = input
        Prew_out_.Image = output
    End Sub
    Private Sub BT_input_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_input.Click
        ' The state values are 0 for input, 1 for mix and 2 for output.
        state = 0
        Restate()
    End Sub
    Private Sub BT_mix_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_mix.Click
        state = 1
        Restate()
    End Sub
    Private Sub BT_output_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_output.Click
        state = 2
        ' Output view forces full opacity; TrackBar_opacity's Maximum must be at least 255, or
        ' setting Value throws ArgumentOutOfRangeException.
        TrackBar_opacity.Value = 255
        Restate()
    End Sub
    Private Sub GrOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrOff.Click
        gradient = 0
        ReGr()
        ' The Created check means GrMap is closed only when it has actually been shown and not yet
        ' closed; it belongs to the compound gradient alone.
        If GrMap IsNot Nothing AndAlso GrMap.Created Then GrMap.Close()
    End Sub
    Private Sub GrLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrLine.Click
        gradient = 1
        ReGr()
        If GrMap IsNot Nothing AndAlso GrMap.Created Then GrMap.Close()
    End Sub
    Private Sub GrCircle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrCircle.Click
        gradient = 2
        ReGr()
        If GrMap IsNot Nothing AndAlso GrMap.Created Then GrMap.Close()
    End Sub
    Private Sub GrBarrel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrBarrel.Click
        gradient = 3
        ReGr()
        If GrMap IsNot Nothing AndAlso GrMap.Created Then GrMap.Close()
    End Sub
    Private Sub GrCompound_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrCompound.Click
        gradient = 5
        ReGr()
        ' GrMap is shown only while a layer is selected.
        If frames_current_sil > -1 Then GrMap.Show()
    End Sub
    Private Sub GrTri_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GrTri.Click
        gradient = 4
        ReGr()
        If GrMap IsNot Nothing AndAlso GrMap.Created Then GrMap.Close()
    End Sub
    Private Sub BT_ontop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_ontop.Click
        ' The sort values are 0 for on top, 1 for on depth and 2 for on bottom.
        sort = 0
        ReDepth()
    End Sub
    Private Sub BT_ondepth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_ondepth.Click
        sort = 1
        ReDepth()
    End Sub
    Private Sub BT_onbottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BT_onbottom.Click
        sort = 2
        ReDepth()
    End Sub
    ''' <summary>
    ''' Restate renders first when a project is loaded, then clears all three buttons and lights
    ''' only the one for state. States 0 and 1 both show input as the background, and state 2 shows
    ''' the blank ImageEmptyPB. Any other value lights no button and leaves the background
    ''' unchanged.
    ''' </summary>
    Private Sub Restate()
        If LoadedProject Then render()
        BT_input.BackColor = Color.Empty
        BT_mix.BackColor = Color.Empty
        BT_output.BackColor = Color.Empty
        If state = 0 Then BT_input.BackColor = Color.Lime
        If state = 1 Then BT_mix.BackColor = Color.Lime
        If state = 2 Then BT_output.BackColor = Color.Lime
        If state = 0 AndAlso input IsNot Nothing Then PictureBox_Main.BackgroundImage = input
        If state = 1 AndAlso input IsNot Nothing Then PictureBox_Main.BackgroundImage = input
        If state = 2 Then PictureBox_Main.BackgroundImage = ImageEmptyPB
        val_changed = True
    End Sub
    ''' <summary>
    ''' ReGr maps the gradient value to a button as follows: 0 Off, 1 Line, 2 Circle, 3 Barrel, 4
    ''' Tri, 5 Compound. A value outside 0–5 leaves every button unlit.
    ''' </summary>
    Private Sub ReGr()
        GrOff.BackColor = Color.Empty
        GrLine.BackColor = Color.Empty
        GrCircle.BackColor = Color.Empty
        GrBarrel.BackColor = Color.Empty
        GrTri.BackColor = Color.Empty
        GrCompound.BackColor = Color.Empty
        If gradient = 0 Then GrOff.BackColor = Color.Lime
        If gradient = 1 Then GrLine.BackColor = Color.Lime
        If gradient = 2 Then GrCircle.BackColor = Color.Lime
        If gradient = 3 Then GrBarrel.BackColor = Color.Lime
        If gradient = 4 Then GrTri.BackColor = Color.Lime
        If gradient = 5 Then GrCompound.BackColor = Color.Lime
        val_changed = True
    End Sub
    ''' <summary>
    ''' The same scheme as ReGr, for sort values 0–2.
    ''' </summary>
    Private Sub ReDepth()
        BT_ontop.BackColor = Color.Empty
        BT_ondepth.BackColor = Color.Empty
        BT_onbottom.BackColor = Color.Empty
        If sort = 0 Then BT_ontop.BackColor = Color.Lime
        If sort = 1 Then BT_ondepth.BackColor = Color.Lime
        If sort = 2 Then BT_onbottom.BackColor = Color.Lime
        val_changed = True
    End Sub
    Private Sub Reset_Circle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Reset_Circle.Click
        ' Writing the text fires TB_cx_TextChanged and TB_cy_TextChanged, so c_x and c_y become
        ' -1000 and val_changed is raised.
        TB_cx.Text = "-1000"
        TB_cy.Text = "-1000"
    End Sub
    ''' <summary>
    ''' save_frame switches to mix state at full opacity and re-renders. Then, under GrafLock, it
    ''' draws graf_main_im scaled to input_w × input_h into a 32-bit ARGB bitmap, so transparency is
    ''' kept. It saves that bitmap as "depth_" + image_name + ".png" in image_path; for example,
    ''' image_name "shot1" gives depth_shot1.png.
    ''' </summary>
    Private Sub save_frame()
        state = 1
        TrackBar_opacity.Value = 255
        Restate()
        GrafLock = True
        Dim gr_inp_r As New Rectangle(0, 0, input_w, input_h)
        Dim output_source As New Bitmap(input_w, input_h, PixelFormat.Format32bppArgb)
        Dim output_source_graf As Graphics = Graphics.FromImage(output_source)
        output_source_graf.DrawImage(graf_main_im, gr_inp_r)

        ' The 24bpp format has no alpha, so this copy is flattened onto an opaque 60,60,60 grey.
        Dim output_prew As New Bitmap(input_w, input_h, PixelFormat.Format24bppRgb)

        Dim output_prew_graf As Graphics = Graphics.FromImage(output_prew)
        output_prew_graf.Clear(Color.FromArgb(255, 60, 60, 60))
        output_prew_graf.DrawImage(graf_main_im, gr_inp_r)

        output_source.Save(Path.Combine(image_path, "depth_" + image_name + ".png"), ImageFormat.Png)
        ' output now refers to the bitmap just written, so the output preview and the later
        ' Restate show the saved result.
        output = output_source
        Prew_out_.Image = output
        Restate()
        SilLayersReDraw(False, False, False)
        prew_num_color_pos()
        output_source_graf.Dispose()
        GC.Collect()
        GrafLock = False
    End Sub
    Private Sub Menu_save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_save.Click, Button_save_frame.Click 'сохраняет неготовый кадр
        Menu_save_click_sub()
    End Sub
    ''' <summary>
    ''' Menu_save_click_sub exits unless a project is loaded. It simulates a left click on the
    ''' second-to-last control in Panel_layers, then calls CursorClip, writes the PNG and saves with
    ''' save_dd(True). Afterwards it deselects the layer, reloads the settings and refreshes the
    ''' previews.
    ''' </summary>
    Private Sub Menu_save_click_sub()
        If LoadedProject = False Then Exit Sub
        Label_ind.Text = "Please, wait"
        Label_ind.ForeColor = Color.DarkRed
        Cursor = Cursors.WaitCursor
        Label_ind.Refresh()
        Dim click_args As New MouseEventArgs(Windows.Forms.MouseButtons.Left, 0, 0, 0, 0)
        ' Count - 2 > -1 holds only when there are at least two controls; with 5 controls, index 3
        ' is clicked.
        If Panel_layers.Controls.Count - 2 > -1 Then ClickLayer(Panel_layers.Controls(Panel_layers.Controls.Count - 2), click_args)
        CursorClip()
        save_frame()
        save_dd(True)
        ' The current layer's colour is set to lime after the save.
        cur_layer_color(Color.LimeGreen, False)
        frames_current_sil = -1
        loadsettings()
        prew_panel_redraw()

        Label_ind.Text = ""
        Label_ind.ForeColor = Color.LimeGreen
        Cursor = Cursors.Default
        Label_ind.Refresh()
    End Sub
    Private Sub Menu_open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_open.Click
        ' This only shows OpenFileDialog1; its result is not read in this handler.
        OpenFileDialog1.ShowDialog()
    End Sub
    Private Sub Menu_clear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_clear.Click
        If LoadedProject = False Then Exit Sub
        ' frames_cleared records that the layers were wiped; each entry is set to Nothing before
        ' the list is cleared, and then the empty list is redrawn and rendered.
        frames_cleared = True
        For i As Integer = 0 To sils.Count - 1
            sils(i) = Nothing
        Next
        sils.Clear()
        SilLayersReDraw(True, False, False)
        render()
        val_changed = True
    End Sub
    Private Sub Menu_loadoutput_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_loadoutput.Click
        If LoadedProject = False Then Exit Sub
        ' Unlike Menu_clear, the entries are not set to Nothing one by one, and frames_cleared is
        ' reset after read_dd runs.
        sils.Clear()
        read_dd()
        frames_cleared = False
        frames_current_sil = -1
        SilLayersReDraw(True, False, False)
        render()
    End Sub
    Private Sub Menu_help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_help.Click
        HelpWindows_DD.Show()
    End Sub
    Private Sub Menu_about_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_about.Click
        About_DD.Show()
    End Sub
    Private Sub Menu_restore_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_restore.Click
        ' The .dd8 file is copied over the .dd7 file with overwrite on; for example, image_name
        ' "a" copies depth_a.dd8 onto depth_a.dd7.
        Dim final_url = Path.Combine(image_path, "depth_" + image_name + ".dd7")
        Dim start_url = Path.Combine(image_path, "depth_" + image_name + ".dd8")
        If FileIO.FileSystem.FileExists(start_url) Then
            FileIO.FileSystem.CopyFile(start_url, final_url, True)
            For i As Integer = 0 To sils.Count - 1
                sils(i) = Nothing
            Next
            sils.Clear()
            ' read_dd_bool is reset before read_dd, and the layer list is emptied first, so the
            ' previous sils are not kept alongside the restored ones.
            read_dd_bool = False
            read_dd()
            frames_current_sil = -1
            buffered = False
            SilLayersReDraw(False, False, False)
            render()
            Label_ind.Text = "Restored"
            Label_ind.ForeColor = Color.LimeGreen
        Else
            ' When there is no .dd8 file, only the label changes; the layers and files stay as
            ' they were.
            Label_ind.Text = "Not found backup"
            Label_ind.ForeColor = Color.DarkRed
        End If
    End Sub
    Private Sub TB_color1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_color1.KeyPress
        ' CheckNum filters the keystrokes, and CheckNum_len gets the allowed range before Val
        ' reads the box. The ranges are 0–255 for the colours, 0–25 for the step and 0–360 for the
        ' angle.
        CheckNum(sender, e)
    End Sub
    Private Sub TB_color1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_color1.TextChanged
        CheckNum_len(sender, e, 0, 255)
        ' Val parses the leading number and ignores trailing text, so "12a" gives 12.
        color1 = Val(TB_color1.Text)
        val_changed = True
    End Sub
    Private Sub TB_color2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_color2.KeyPress
        CheckNum(sender, e)
    End Sub
    Private Sub TB_color2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_color2.TextChanged
        CheckNum_len(sender, e, 0, 255)
        color2 = Val(TB_color2.Text)
        val_changed = True
    End Sub
    Private Sub TB_color3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_color3.KeyPress
        CheckNum(sender, e)
    End Sub
    Private Sub TB_color3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_color3.TextChanged
        CheckNum_len(sender, e, 0, 255)
        color3 = Val(TB_color3.Text)
        val_changed = True
    End Sub
    Private Sub TB_step_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_step.KeyPress
        CheckNum(sender, e)
    End Sub
    Private Sub TB_step_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_step.TextChanged
        CheckNum_len(sender, e, 0, 25)
        ' Unlike the colour and angle boxes, a change to the step does not raise val_changed.
        color_step = Val(TB_step.Text)
    End Sub
    Private Sub TB_angle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_angle.KeyPress
        CheckNum(sender, e)
    End Sub
    Private Sub TB_angle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_angle.TextChanged
        CheckNum_len(sender, e, 0, 360)
        angle = Val(TB_angle.Text)
        val_changed = True
    End Sub
    Private Sub TB_cx_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_cx.KeyPress
        CheckNum(sender, e)
    End Sub
    Private Sub TB_cx_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_cx.TextChanged
        ' The centre boxes get CheckNum on keystrokes but no CheckNum_len range, so values such as
        ' -1000 pass through.
        c_x = Val(TB_cx.Text)
        val_changed = True
    End Sub
    Private Sub TB_cy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_cy.KeyPress
        CheckNum(sender, e)
    End Sub
    Private Sub TB_cy_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TB_cy.TextChanged
        c_y = Val(TB_cy.Text)
        val_changed = True
    End Sub
    ''' <summary>
    ''' The mouse-down handler always records the click point and sets mouse_click_ind2. It sets
    ''' mouse_click_ind only when a layer is selected, its sil is finished and no new sil is being
    ''' started. With Shift held, it splits the picture box around the layer's rect2 into nine zones
    ''' and picks the drag type from the stored mouseloc, not from e.Location.
    ''' </summary>
    Private Sub PictureBox_Main_dop_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_main_dop.MouseDown
        If LoadedProject = False Then Exit Sub
        mouse_click_ind2 = True
        mouse_click = e.Location
        If frames_current_sil > -1 And sil_finish = True And sil_start = False Then
            mouse_click_ind = True
            If press_shift = True Then
                Dim sil_rect As Rectangle = sils(frames_current_sil).rect2
                Dim rect_left As New Rectangle With {.Y = sil_rect.Y, .X = 0, .Height = sil_rect.Height, .Width = sil_rect.X}
                ' Worked example: with rect2 at (100,50) sized 200×100 and PB_w 640, rect_right
                ' starts at X 300 and is 340 wide. The point (400,80) falls in it and gives type 3
                ' with SizeWE.
                Dim rect_right As New Rectangle With {.Y = sil_rect.Y, .X = sil_rect.X + sil_rect.Width, .Height = sil_rect.Height, .Width = PB_w - sil_rect.X - sil_rect.Width}

                Dim rect_top As New Rectangle With {.X = sil_rect.X, .Y = 0, .Height = sil_rect.Y, .Width = sil_rect.Width}
                Dim rect_bottom As New Rectangle With {.X = sil_rect.X, .Y = sil_rect.Y + sil_rect.Height, .Height = PB_h - sil_rect.Y - sil_rect.Height, .Width = sil_rect.Width}

                Dim rect_top_left As New Rectangle With {.X = 0, .Y = 0, .Width = sil_rect.X, .Height = sil_rect.Y}
                Dim rect_top_right As New Rectangle With {.X = sil_rect.X + sil_rect.Width, .Y = 0, .Width = PB_w - sil_rect.X - sil_rect.Width, .Height = sil_rect.Y}
                Dim rect_bottom_left As New Rectangle With {.X = 0, .Y = sil_rect.Y + sil_rect.Height, .Width = sil_rect.X, .Height = PB_h - sil_rect.Y - sil_rect.Height}
                Dim rect_bottom_right As New Rectangle With {.X = sil_rect.X + sil_rect.Width, .Y = sil_rect.Y + sil_rect.Height, .Width = PB_w - sil_rect.X - sil_rect.Width, .Height = PB_h - sil_rect.Y - sil_rect.Height}

                ' Rectangle.Contains excludes the right and bottom edges, so the nine zones tile
                ' the box without overlap. Type 1 is inside the layer, 2–5 are the left, right,
                ' top and bottom bands, and 6–9 are the corners. A point outside every zone gives
                ' 0.
                If sil_rect.Contains(mouseloc) Then
                    Cursor = Cursors.Cross
                    mouse_click_type = 1
                ElseIf rect_left.Contains(mouseloc) Then
                    Cursor = Cursors.SizeWE
                    mouse_click_type = 2
                ElseIf rect_right.Contains(mouseloc) Then
                    Cursor = Cursors.SizeWE
                    mouse_click_type = 3
                ElseIf rect_top.Contains(mouseloc) Then
                    Cursor = Cursors.SizeNS
                    mouse_click_type = 4
                ElseIf rect_bottom.Contains(mouseloc) Then
                    Cursor = Cursors.SizeNS
                    mouse_click_type = 5
                ElseIf rect_top_left.Contains(mouseloc) Then
                    Cursor = Cursors.SizeNWSE
                    mouse_click_type = 6
                ElseIf rect_bottom_right.Contains(mouseloc) Then
                    Cursor = Cursors.SizeNWSE
                    mouse_click_type = 7
                ElseIf rect_top_right.Contains(mouseloc) Then
                    Cursor = Cursors.SizeNESW
                    mouse_click_type = 8
                ElseIf rect_bottom_left.Contains(mouseloc) Then
                    Cursor = Cursors.SizeNESW
                    mouse_click_type = 9
                Else
                    Cursor = Cursors.Default
                    mouse_click_type = 0
                End If
            ElseIf press_ctrl = True Then
                ' Ctrl without Shift only changes the cursor; mouse_click_type keeps its previous
                ' value.
                Cursor = Cursors.Arrow
            End If
        End If
    End Sub
    Private Sub PictureBox_Main_dop_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_main_dop.MouseUp
        If LoadedProject = False Then Exit Sub
        ' Releasing the button or leaving the box clears both click flags and restores the cursor,
        ' which ends any drag; leaving does this even with no project loaded.
        mouse_click_ind = False
        mouse_click_ind2 = False
        Cursor = Cursors.Default
    End Sub
    Private Sub PictureBox_Main_dop_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox_main_dop.MouseLeave
        mouse_click_ind = False
        mouse_click_ind2 = False
        Cursor = Cursors.Default
    End Sub
End Class

' Handles the depth-drawing canvas: mouse, wheel and key events on PictureBox_main_dop, clicks in
' the layer list, and a timer that applies pending edits and repaints. The key handlers keep
' modifier and X/Z/C flags that decide what a click, wheel turn or drag does. Clicks build layer
' outlines in image coordinates, which map to canvas pixels through scale_PB, scale_PB_zoom and
' the offset scale_PB_zoom_loc. Edits set val_changed. Timer1_Tick then pushes the form's values
' to the selected layer, calls render to stack the enabled layers into graf_main_im, composes that
' over the background into PictureBox_Main.Image, and invalidates the canvas. The canvas Paint
' draws that image zoomed, with the outline on top.
Partial Friend Class Depthdraw
    Inherits System.Windows.Forms.Form

#Region "GUI"
    ''' <summary>
    ''' Sets the cursor and mouse_click_type from the pointer position while a finished layer is
    ''' selected; Timer1_Tick reads mouse_click_type for Shift drags. It uses mouseloc, the pointer
    ''' position Timer1_Tick last computed, not e.Location. It is skipped while mouse_click_ind is
    ''' set, so the region chosen before a drag stays fixed during it.
    ''' </summary>
    Private Sub PictureBox_Main_dop_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_main_dop.MouseMove
        If mouse_click_ind = True Then Exit Sub
        If Not (frames_current_sil > -1 And sil_finish = True And sil_start = False) Then Exit Sub

        If press_shift = True Then
            ' The layer's box splits the canvas into nine regions: the box itself, four side bands
            ' level with it and four corners. Example: box (100, 50, 200, 100) on an 800-wide
            ' canvas gives rect_right (300, 50, 500, 100), so a pointer at (350, 80) picks type 3
            ' and a SizeWE cursor.
            Dim layer_selectbox As Rectangle = sils(frames_current_sil).rect2
            Dim rect_left As New Rectangle(0, layer_selectbox.Y, layer_selectbox.X, layer_selectbox.Height)
            Dim rect_right As New Rectangle(layer_selectbox.X + layer_selectbox.Width, layer_selectbox.Y, PB_w - layer_selectbox.X - layer_selectbox.Width, layer_selectbox.Height)
            Dim rect_top As New Rectangle(layer_selectbox.X, 0, layer_selectbox.Width, layer_selectbox.Y)
            Dim rect_bottom As New Rectangle(layer_selectbox.X, layer_selectbox.Y + layer_selectbox.Height, layer_selectbox.Width, PB_h - layer_selectbox.Y - layer_selectbox.Height)
            Dim rect_top_left As New Rectangle(0, 0, layer_selectbox.X, layer_selectbox.Y)
            Dim rect_top_right As New Rectangle(layer_selectbox.X + layer_selectbox.Width, 0, PB_w - layer_selectbox.X - layer_selectbox.Width, layer_selectbox.Y)
            Dim rect_bottom_left As New Rectangle(0, layer_selectbox.Y + layer_selectbox.Height, layer_selectbox.X, PB_h - layer_selectbox.Y - layer_selectbox.Height)
            Dim rect_bottom_right As New Rectangle(layer_selectbox.X + layer_selectbox.Width, layer_selectbox.Y + layer_selectbox.Height, PB_w - layer_selectbox.X - layer_selectbox.Width, PB_h - layer_selectbox.Y - layer_selectbox.Height)

            ' Regions are tested in order and the first match wins. Types name what the drag
            ' changes: 1 moves, then left 2, right 3, top 4, bottom 5, and corners 6 top-left, 7
            ' bottom-right, 8 top-right, 9 bottom-left. Type 0 leaves the layer's size and place
            ' unchanged.
            If (layer_selectbox.Contains(mouseloc) = True And press_shift = True) Then
                Me.Cursor = Cursors.Cross
                mouse_click_type = 1
            ElseIf rect_left.Contains(mouseloc) = True Then
                Me.Cursor = Cursors.SizeWE
                mouse_click_type = 2
            ElseIf rect_right.Contains(mouseloc) = True Then
                Me.Cursor = Cursors.SizeWE
                mouse_click_type = 3
            ElseIf rect_top.Contains(mouseloc) = True Then
                Me.Cursor = Cursors.SizeNS
                mouse_click_type = 4
            ElseIf rect_bottom.Contains(mouseloc) = True Then
                Me.Cursor = Cursors.SizeNS
                mouse_click_type = 5
            ElseIf rect_top_left.Contains(mouseloc) = True Then
                Me.Cursor = Cursors.SizeNWSE
                mouse_click_type = 6
            ElseIf rect_bottom_right.Contains(mouseloc) = True Then
                Me.Cursor = Cursors.SizeNWSE
                mouse_click_type = 7
            ElseIf rect_top_right.Contains(mouseloc) = True Then
                Me.Cursor = Cursors.SizeNESW
                mouse_click_type = 8
            ElseIf rect_bottom_left.Contains(mouseloc) = True Then
                Me.Cursor = Cursors.SizeNESW
                mouse_click_type = 9
            Else
                Me.Cursor = Cursors.Default
                mouse_click_type = 0
            End If
        ElseIf press_ctrl = True Then
            ' Ctrl drags turn the layer in Timer1_Tick, so no region is needed.
            Me.Cursor = Cursors.Arrow
        Else
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Routes a canvas click by the held keys. Alt, Shift and Ctrl clicks do nothing here because
    ''' those keys act through drags in Timer1_Tick. X measures an angle, Z picks a center, and a
    ''' plain click adds to or closes an outline.
    ''' </summary>
    Private Sub PictureBox_Main_dop_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox_main_dop.MouseClick
        If LoadedProject = False Then Exit Sub

        If press_alt = True Then
        ElseIf press_shift = True Then
        ElseIf press_ctrl = True Then
        ElseIf press_x = True Then 'angle markers
            ' The first X click stores the start point and the second stores the end. Y is flipped
            ' against the form height so that upward is positive.
            If press_x_ind = False Then
                angle_x1 = e.Location.X
                angle_y1 = Me.Height - e.Location.Y
                press_x_ind = True
            Else
                angle_x2 = e.Location.X
                angle_y2 = Me.Height - e.Location.Y
                press_x_ind = False
            End If

            If press_x_ind = False Then
                If angle_x2 <> angle_x1 And angle_y1 <> angle_y2 Then
                    ' Math.Sqrt of a square is the absolute horizontal distance, so the arccosine
                    ' gives the line's angle from the horizontal, 0 to 90 degrees. The quadrant
                    ' checks turn it into a clockwise angle from straight up. A line right and
                    ' slightly up, (10, 1), gives about 5.7, then 84.3; left and slightly up gives
                    ' 275.7. Purely vertical or horizontal pairs skip this and keep the old angle.
                    angle = System.Math.Acos(Math.Sqrt((angle_x2 - angle_x1) ^ 2) / Math.Sqrt((angle_x2 - angle_x1) ^ 2 + (angle_y2 - angle_y1) ^ 2)) * 180 / Math.PI
                    If angle_x2 > angle_x1 And angle_y2 > angle_y1 Then angle = 90 - angle
                    If angle_x2 > angle_x1 And angle_y2 < angle_y1 Then angle = 90 + angle
                    If angle_x2 < angle_x1 And angle_y2 > angle_y1 Then angle = 270 + angle
                    If angle_x2 < angle_x1 And angle_y2 < angle_y1 Then angle = 270 - angle
                    TB_angle.Text = angle
                End If
            End If
        ElseIf press_z = True Then 'change x y
            ' Converts canvas pixels to image coordinates: remove the pan offset, then undo the
            ' zoom. Example: offset -200, scale_PB 1, zoom 0.8 and X 100 give (100 + 200) / 1 *
            ' 0.8 = 240. sil_events maps outline points the same way.
            TB_cx.Text = ((e.Location.X - scale_PB_zoom_loc.X) / scale_PB) * scale_PB_zoom
            TB_cy.Text = ((e.Location.Y - scale_PB_zoom_loc.Y) / scale_PB) * scale_PB_zoom
        Else
            ' buffered is cleared so the next render draws every layer rather than resuming from
            ' its saved image. GrafLock stays set while the click is handled.
            buffered = False
            GrafLock = True
            sil_events(e, e.Location.X, e.Location.Y)
            GrafLock = False
        End If
    End Sub

    ''' <summary>
    ''' With Alt held the wheel zooms the canvas; otherwise it steps the value in the focused text
    ''' box.
    ''' </summary>
    Private Sub DepthDraw_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        If press_alt = True Then 'zoom PB
            ' Each notch (Delta 120) moves the zoom by 0.05. Scrolling up lowers scale_PB_zoom,
            ' which enlarges the shown size PB_w * scale_PB / scale_PB_zoom.
            scale_PB_zoom -= CSng(e.Delta / 120 / 20)
            ' A notch that takes it below 0.01 (to zero or below, where the sizes below would
            ' overflow or invert the view) is undone, so the zoom stops at its last step.
            If scale_PB_zoom < 0.01 Then scale_PB_zoom += CSng(e.Delta / 120 / 20)
            ' At the upper bound scale_PB the shown size equals the canvas size, so the picture
            ' cannot shrink below the canvas.
            If scale_PB_zoom > scale_PB Then scale_PB_zoom = scale_PB
            ' Shown size at this zoom. If its right or bottom edge would end inside the box, the
            ' offset moves so that edge meets the box edge. Example: PB_w 800, scale_PB 1 and zoom
            ' 0.8 give shown_w = 1000, so an offset of -300 becomes -200.
            Dim shown_w As Integer = (PB_w * scale_PB) / scale_PB_zoom
            Dim shown_h As Integer = (PB_h * scale_PB) / scale_PB_zoom
            If shown_w + scale_PB_zoom_loc.X < PB_w Then
                scale_PB_zoom_loc.X = PB_w - shown_w
            End If
            If shown_h + scale_PB_zoom_loc.Y < PB_h Then
                scale_PB_zoom_loc.Y = PB_h - shown_h
            End If
            ' Tells Timer1_Tick to compose the view image again.
            scale_PB_zoom_changed = True
            change_LB_scale()

        Else ' change values
            ' One notch moves a colour, angle or center value by color_step, and the step box
            ' itself by 1. Example: color_step 5 and one notch up add 5. Val reads the leading
            ' number of the text, or 0 if there is none. Only the first focused box in the list is
            ' changed.
            Dim delt As Integer = (e.Delta / 120) * color_step
            If TB_step.Focused = True Then delt = e.Delta / 120
            If TB_color1.Focused = True Then TB_color1.Text = Val(TB_color1.Text) + delt : Exit Sub
            If TB_color2.Focused = True Then TB_color2.Text = Val(TB_color2.Text) + delt : Exit Sub
            If TB_color3.Focused = True Then TB_color3.Text = Val(TB_color3.Text) + delt : Exit Sub
            If TB_angle.Focused = True Then TB_angle.Text = Val(TB_angle.Text) + delt : Exit Sub
            If TB_step.Focused = True Then TB_step.Text = Val(TB_step.Text) + delt : Exit Sub
            If TB_cx.Focused = True Then TB_cx.Text = Val(TB_cx.Text) + delt : Exit Sub
            If TB_cy.Focused = True Then TB_cy.Text = Val(TB_cy.Text) + delt : Exit Sub
        End If
    End Sub

    Private Sub DepthDraw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Each key event carries the full modifier state, so the flags follow it without tracking
        ' which key changed.
        press_shift = e.Shift
        press_ctrl = e.Control
        press_alt = e.Alt
        ' X, Z and C stay pressed until DepthDraw_KeyUp; Delete takes back the last point of the
        ' outline being drawn.
        Select Case e.KeyValue
            Case Keys.X
                press_x = True
            Case Keys.Z
                press_z = True
            Case Keys.C
                press_c = True
            Case Keys.Delete
                If sil_start = True And frames_current_sil > -1 Then sils(frames_current_sil).DelCoord()
        End Select
    End Sub

    Private Sub DepthDraw_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        press_shift = e.Shift
        press_ctrl = e.Control
        press_alt = e.Alt
        ' The modifier flags are refreshed on every key release.
        Select Case e.KeyValue
            Case Keys.X
                press_x = False
            Case Keys.Z
                press_z = False
            Case Keys.C
                press_c = False
        End Select

    End Sub

    ''' <summary>
    ''' A left click adds a point to the current outline in image coordinates. A right click closes
    ''' the outline once it has at least two points, then fills it and renders. Both map the click
    ''' position the same way the Z click in the MouseClick handler does.
    ''' </summary>
    Private Sub sil_events(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal cx As Integer, ByVal cy As Integer)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' Starting a new outline while another layer is selected first turns that layer's
            ' button green, the unselected colour.
            If sil_start = False And sils.Count > 0 And frames_current_sil > -1 Then
                If sils(frames_current_sil).kolvo > 0 Then
                    cur_layer_color(Color.LimeGreen, False)
                End If
            End If

            create_sil_after_finish(2)
            ' SilLayersReDraw runs only for the click that starts an outline, because sil_start is
            ' still False at that point.
            If sil_start = False Then SilLayersReDraw(False, False, True)
            sil_start = True
            sils(frames_current_sil).StartSil(((cx - scale_PB_zoom_loc.X) / scale_PB) * scale_PB_zoom, ((cy - scale_PB_zoom_loc.Y) / scale_PB) * scale_PB_zoom, True)
        End If

        If e.Button = Windows.Forms.MouseButtons.Right And frames_current_sil > -1 Then
            ' An outline needs more than one point before a right click can close it. With one
            ' point or none, the click does nothing beyond CursorClip.
            If sils(frames_current_sil).kolvo > 1 Then
                sils(frames_current_sil).EndSil(((cx - scale_PB_zoom_loc.X) / scale_PB) * scale_PB_zoom, ((cy - scale_PB_zoom_loc.Y) / scale_PB) * scale_PB_zoom)
                fillgrad(frames_current_sil, True, False)
                If sil_start = True Then SilLayersReDraw(False, True, False)
                sil_start = False
                ' state 1 lets render draw the layers; with state 0 render yields a blank image.
                state = 1
                Restate()
                If frames_layers_num > 0 And sils(frames_current_sil).kolvo > 0 Then
                    ' Red marks the selected layer's button and LimeGreen marks the others.
                    cur_layer_color(Color.Red, True)
                End If
                render()
                val_after_changed = True
            End If
        End If
        CursorClip()
    End Sub

    ''' <summary>
    ''' Stacks the enabled layers into graf_main_im, the image that Timer1_Tick composes over the
    ''' background.
    ''' </summary>
    Private Sub render()
        date_now = Date.Now
        GrafLock = True
        graf_old_main_im = New Bitmap(PB_w, PB_h)
        ' Layers are drawn in list order, each onto the image left by the previous one. Only
        ' enabled layers with more than two points are drawn. The assignments share the Bitmap
        ' object rather than copy it; the buffer alone is a copy.
        If state > 0 Then
            If sils.Count > 0 Then
                Dim step1 As Integer = 0
                ' When buffered is set, drawing restarts at layer frames_current_sil from the image
                ' saved after layer frames_current_sil - 1. Callers clear buffered whenever layers
                ' change.
                If buffered = True And frames_current_sil > 1 Then
                    ' Example: with layer 4 selected, an earlier render saved the image after
                    ' layer 3, so this render redraws only layers 4 onward. A selection index of 0
                    ' or 1 always redraws every layer.
                    step1 = frames_current_sil
                    graf_old_main_im = graf_temp_main_im.Clone
                End If
                For i = step1 To sils.Count - 1
                    If sils(i).enable = True And sils(i).kolvo > 2 Then
                        fillgrad(i, False, True)
                        graf_old_main_im = graf_main_im
                        ' The copy taken after the layer just before the selected one is where
                        ' later renders start while buffered stays set.
                        If i = frames_current_sil - 1 Then
                            buffered = True
                            graf_temp_main_im = graf_main_im.Clone
                        End If
                    End If
                Next
                ' With no layer drawn this is the blank bitmap or the buffer.
                graf_main_im = graf_old_main_im
            Else
                graf_main_im = graf_old_main_im
            End If
        Else
            graf_main_im = graf_old_main_im
        End If
        GC.Collect()
        GrafLock = False
    End Sub

    Private Sub PictureBox_Main_dop_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_main_dop.Paint
        If LoadedProject = False Then Exit Sub
        PBLock = True
        ' PBLock is held for the whole paint so that getdepth returns at once instead of reading
        ' the screen meanwhile. An exception ends the paint early, and PBLock is cleared after the
        ' Try in either case.
        Try
            Dim rect1 As New Rectangle(0, 0, PB_w, PB_h)
            ' The whole canvas-sized source is stretched to the shown size at the pan offset.
            ' Example: scale_PB 1 and zoom 0.5 draw it 1600 wide on an 800-wide canvas, with the
            ' offset between -800 and 0.
            Dim rect2 As New Rectangle(scale_PB_zoom_loc.X, scale_PB_zoom_loc.Y, PB_w * scale_PB / scale_PB_zoom, PB_h * scale_PB / scale_PB_zoom)
            e.Graphics.DrawImage(PictureBox_Main.Image, rect2, rect1, GraphicsUnit.Pixel)

            If frames_layers_num > 0 And frames_current_sil > -1 Then
                ' While an outline is being drawn, its moving form is shown; otherwise the
                ' selected layer shows its selection drawing.
                If sil_start = True And sil_finish = False Then
                    sils(frames_current_sil).ReDraw_Move(e.Graphics, scale_PB, scale_PB_zoom, scale_PB_zoom_loc)
                Else
                    sils(frames_current_sil).ReDraw_Select(e.Graphics, scale_PB, scale_PB_zoom, scale_PB_zoom_loc)
                End If
            End If
            ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, color_left, 3, style_left, color_top, 3, style_top, color_right, 3, style_right, color_bottom, 3, style_bottom)

        Catch ex As Exception
        End Try
        PBLock = False
    End Sub

    ''' <summary>
    ''' Reads the screen pixel under the pointer through GDI. GetDC(0) is the whole screen, and
    ''' GetPixel returns 0x00BBGGRR, so the last two hex digits are the red channel. The value is
    ''' whatever is on screen at that point.
    ''' </summary>
    Private Function getdepth() As String
        If PBLock = True Then Return "Depth: " 'prevent hang
        Try
            Dim hdc As IntPtr = GetDC(0)
            Dim pixel As Integer = GetPixel(hdc, MousePosition.X, MousePosition.Y)
            ReleaseDC(0, hdc)
            ' Example: a pixel of 0x00332211 becomes the text 000000332211, whose last two digits,
            ' 11 hex, give depth 17.
            Return "Depth: " & Convert.ToInt32(Strings.Right("000000" & Hex$(pixel), 2), 16)
        Catch ex As Exception
            Return "Depth: "
        End Try
    End Function

    ''' <summary>
    ''' Applies what changed since the last tick: the form's values go to the selected finished
    ''' layer, whose thumbnail is redrawn, and the layers are rendered again; the view image that
    ''' the canvas Paint draws is composed anew when the background or the drawing changed. The
    ''' canvas is repainted every tick, so the outline follows the pointer.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If LoadedProject = False Then Exit Sub
        ' Gives the pointer position in canvas pixels: its screen position minus the canvas origin
        ' that DepthDraw_Move stores.
        mouseloc = New Point(MousePosition.X - pb_x_cor, MousePosition.Y - pb_y_cor)

        ' A drag on the canvas runs from mouse_click to mouseloc: with Alt it pans the zoomed
        ' view, the picture still covering the canvas as in DepthDraw_MouseWheel; with Shift it
        ' moves the selected layer or resizes it by the region MouseDown found; with Ctrl it turns it.
        If mouse_click_ind2 And mouseloc <> mouse_click Then
            ' Gives the drag distance in image units. Example: a 10-pixel drag at zoom 0.5 and
            ' scale_PB 1 is 5.
            Dim dx As Single = (mouseloc.X - mouse_click.X) * scale_PB_zoom / scale_PB
            Dim dy As Single = (mouseloc.Y - mouse_click.Y) * scale_PB_zoom / scale_PB
            If press_alt Then
                ' Keeps the offset between 0 and the canvas size minus the shown size. Example: a
                ' shown width of 1600 on an 800 canvas keeps X between -800 and 0.
                scale_PB_zoom_loc.X = Math.Min(0, Math.Max(PB_w - CInt(PB_w * scale_PB / scale_PB_zoom), scale_PB_zoom_loc.X + mouseloc.X - mouse_click.X))
                scale_PB_zoom_loc.Y = Math.Min(0, Math.Max(PB_h - CInt(PB_h * scale_PB / scale_PB_zoom), scale_PB_zoom_loc.Y + mouseloc.Y - mouse_click.Y))
            ElseIf mouse_click_ind And (press_shift Or press_ctrl) Then
                Dim layer As Siluet = sils(frames_current_sil)
                If press_shift Then
                    ' Left-edge types shrink scalex as the pointer moves right, and right-edge
                    ' types grow it. Each corner falls in one case of each Select, so it changes
                    ' both axes.
                    Select Case mouse_click_type
                        Case 1
                            layer.MoveCoords(dx, dy)
                        Case 2, 6, 9
                            layer.scalex -= dx * scale_cof
                        Case 3, 7, 8
                            layer.scalex += dx * scale_cof
                    End Select
                    Select Case mouse_click_type
                        Case 4, 6, 8
                            layer.scaley -= dy * scale_cof
                        Case 5, 7, 9
                            layer.scaley += dy * scale_cof
                    End Select
                Else
                    ' Only horizontal movement turns the layer, by rotate_cof per pixel.
                    layer.rotate += (mouseloc.X - mouse_click.X) * rotate_cof
                End If
                layer.count_rect()
                val_changed = True
            End If
            ' Moving the start point to the current pointer means each tick applies only the
            ' motion since the previous tick.
            mouse_click = mouseloc
        End If

        If val_changed Then
            val_changed = False
            ' The form's values go to the selected layer only when that layer is finished and no
            ' outline is being drawn. render runs either way.
            If frames_layers_num > 0 And frames_current_sil > -1 And sil_finish = True And sil_start = False Then
                sils(frames_current_sil).ReDraw(state, frames_current_sil, color1, color2, angle, c_x, c_y, sort, gradient)
                sils(frames_current_sil).color3 = color3
                sils(frames_current_sil).loc = loc
                sils(frames_current_sil).curve = curve
                sils(frames_current_sil).edges = edges
                sils(frames_current_sil).edges_bool = edges_bool
                fillgrad(frames_current_sil, True, False)
                ' The integer index is used as the string key, matching the Name that the layer's
                ' button carries.
                If Panel_layers.Controls.ContainsKey(frames_current_sil) Then Panel_layers.Controls(CStr(frames_current_sil)).BackgroundImage = sils(frames_current_sil).prew
            End If
            ' The saved partial image may come from before this change, so every layer is drawn
            ' again.
            buffered = False
            render()
            scale_PB_zoom_changed = True
        End If

        ' The view: the background Restate and color_cor chose, with the depth drawing over it.
        If scale_PB_zoom_changed Then
            scale_PB_zoom_changed = False
            PB_zoom_input = New Bitmap(PB_w, PB_h)
            PB_zoom_input_gr = Graphics.FromImage(PB_zoom_input)
            ' Both images are stretched to PNG_Rect, with graf_main_im drawn over the background.
            PB_zoom_input_gr.DrawImage(PictureBox_Main.BackgroundImage, PNG_Rect)
            PB_zoom_input_gr.DrawImage(graf_main_im, PNG_Rect)
            PB_zoom_input_gr.Dispose()
            PictureBox_Main.Image = PB_zoom_input
        End If
        PictureBox_main_dop.Invalidate()
        ' getdepth returns only the prefix while a paint is under way.
        DepthLabel.Text = getdepth()
    End Sub

    ''' <summary>
    ''' Keeps the canvas screen origin current for the mouseloc computed each tick. It is
    ''' recalculated only when the form moves.
    ''' </summary>
    Private Sub DepthDraw_Move(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Move
        pb_x_cor = Me.PointToScreen(PictureBox_Main.Location).X
        pb_y_cor = Me.PointToScreen(PictureBox_Main.Location).Y
    End Sub

    Private Sub Menu_settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Menu_settings.Click
        SettingsWindow_DD.Show()
    End Sub

    ''' <summary>
    ''' Handles clicks on a layer button. With Z held it copies the layer, with X held it pastes the
    ''' copy as a new layer, and otherwise it selects the layer and loads its values into the form.
    ''' </summary>
    Private Sub ClickLayer(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        sil_finish = True
        sil_start = False
        buffered = False
        ' Panel_layers holds two controls per drawn layer, the layer button and its on/off toggle;
        ' the button's Name is the layer's index in sils, which layers with no button (the empty
        ' one a new picture starts with) keep from matching the control's position.
        Dim silnum As Integer = sender.name

        If press_z = True Then
            copy_sil = New Siluet
            ' copy_sil is a new Siluet on each Z click, filled from the clicked layer by
            ' sil_copy_func.
            sil_copy_func(sils(silnum), copy_sil)
        ElseIf press_x = True Then
            ' An X click does nothing until a layer has been copied with Z.
            If IsNothing(copy_sil) = False Then
                cur_layer_color(Color.LimeGreen, False)
                ' frames_current_sil is cleared before add_sil, and the lines after it index sils
                ' with whatever value it holds once add_sil returns.
                frames_current_sil = -1
                add_sil(False, copy_sil)
                sils(frames_current_sil).count_rect()
                buffered = False
                SilLayersReDraw(False, False, False)
                cur_layer_color(Color.Red, True)
                ' layer_to_fields renders through Restate.
                layer_to_fields()
            End If
        Else
            cur_layer_color(Color.LimeGreen, False)
            ' The late-bound Name converts to the integer index.
            frames_current_sil = sender.name
            cur_layer_color(Color.Red, True)
            layer_to_fields()
        End If
        addsil_ind = False
    End Sub

    ''' <summary>
    ''' Fills the fields with the selected layer's values, so the next change starts from them;
    ''' Restate flags the view for the Tick.
    ''' </summary>
    Private Sub layer_to_fields()
        color1 = sils(frames_current_sil).color1
        color2 = sils(frames_current_sil).color2
        color3 = sils(frames_current_sil).color3
        loc = sils(frames_current_sil).loc
        curve = sils(frames_current_sil).curve
        angle = sils(frames_current_sil).angle
        color_op = sils(frames_current_sil).color_op
        edges = sils(frames_current_sil).edges
        edges_bool = sils(frames_current_sil).edges_bool
        c_x = sils(frames_current_sil).center_x
        c_y = sils(frames_current_sil).center_y
        sort = sils(frames_current_sil).sort
        gradient = sils(frames_current_sil).gr_type

        ' TrackBar.Value throws if the stored value lies outside the bar's Minimum to Maximum
        ' range.
        TrackBar_location.Value = loc
        TrackBar_curve.Value = curve
        TrackBar_edges.Value = edges
        CB_edges.Checked = edges_bool

        Restate()
        ReGr()
        ReDepth()
        TB_cx.Text = c_x
        TB_cy.Text = c_y
        TB_angle.Text = angle
        TB_color1.Text = color1
        TB_color2.Text = color2
        TB_color3.Text = color3
        TrackBar_location.Value = loc
    End Sub

    ''' <summary>
    ''' Toggles whether a layer is drawn. The wait text is refreshed at once because render blocks
    ''' the UI thread, and the label could not paint until render finished.
    ''' </summary>
    Private Sub ClickLayer_dop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If LoadedProject = False Then Exit Sub
        Label_ind.Text = "Please, wait"
        Label_ind.ForeColor = Color.DarkRed
        Me.Cursor = Cursors.WaitCursor
        Label_ind.Refresh()

        buffered = False
        sil_finish = True
        sil_start = False
        ' The clicked toggle's position in the panel, used to recolour it.
        Dim selectedindex As Integer = Panel_layers.Controls.IndexOf(sender)
        ' The toggle sits right after its layer button and is named "pbl_temp_dop" and the layer's
        ' index in sils.
        Dim silnum As Integer = sender.Name.Substring("pbl_temp_dop".Length)
        ' Example: a toggle named pbl_temp_dop3 switches sils(3).
        If sils(silnum).enable = False Then
            Panel_layers.Controls(selectedindex).BackColor = Color.LimeGreen
            sils(silnum).enable = True
        Else
            Panel_layers.Controls(selectedindex).BackColor = Color.Gray
            sils(silnum).enable = False
        End If
        ' render runs here at once, and val_changed makes the next tick push the form values and
        ' render again.
        val_changed = True
        render()
        Restate()
        Label_ind.Text = ""
        Label_ind.ForeColor = Color.LimeGreen
        Me.Cursor = Cursors.Default
        Label_ind.Refresh()
    End Sub
#End Region

End Class

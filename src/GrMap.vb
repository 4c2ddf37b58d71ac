' Edits up to six extra points of one silhouette layer and shows them on a scaled map of the
' layer's outline. Field initializers take the layer at index Depthdraw.frames_current_sil when
' the form is built. Load then calls remake once, which fills the six rows of boxes and draws the
' map. Each row's handlers write into cur_sil's p_x, p_y, p_color, p_opacity and p_enable arrays,
' and most also set Depthdraw.val_changed. An add button arms its point so that the next click on
' the map places it, using the same scale factors remake drew with; a delete button resets the
' point.
Partial Friend Class GrMap

    ''' <summary>
    ''' Off-screen bitmap the map is drawn on; it becomes PB_map.Image, while graf_t is only a
    ''' drawing context on it that remake disposes once drawing is done.
    ''' </summary>
    Private graf_t_im As Bitmap
    Private graf_t As Graphics
    Private Pen_path As New Pen(Color.Black, 1)
    ''' <summary>
    ''' Reused path for the outline; remake resets it before adding the polygon, so a second call
    ''' does not draw old outlines again.
    ''' </summary>
    Private coords_path As New Drawing2D.GraphicsPath

    ''' <summary>
    ''' Field initializers run in declaration order when the form is created, so the layer index is
    ''' read once then, and cur_sil, color1, rect, c_x and c_y below rely on being declared after
    ''' it.
    ''' </summary>
    Private cur_sil_num As Integer = Depthdraw.frames_current_sil 'имя контрола к которому будем обращатся
    Private cur_sil As Siluet = Depthdraw.sils.Item(cur_sil_num)    'сильует в управлении

    ''' <summary>
    ''' Default grey level, used for the center dot and restored to a point by reset.
    ''' </summary>
    Private color1 As Integer = cur_sil.color1

    Private rect As Rectangle = cur_sil.rect ' координаты точек
    ''' <summary>
    ''' Map clicks do nothing while this is -1; the add buttons set it to the zero-based row index.
    ''' </summary>
    Private now_press As Integer = -1 'текущая нажатая кнопка или -1 если ниодна не нажата
    ''' <summary>
    ''' Local copies of the layer's center; remake may replace -1000 here with the brush center,
    ''' while cur_sil.center_x and center_y keep their own values.
    ''' </summary>
    Private c_x As Integer = cur_sil.center_x  'координаты центра
    Private c_y As Integer = cur_sil.center_y

    ''' <summary>
    ''' Color.FromArgb throws for a level outside 0..255, so color1 must stay in that range.
    ''' </summary>
    Private brush_c As New SolidBrush(Color.FromArgb(255, color1, color1, color1))
    ''' <summary>
    ''' One brush per point, rebuilt in remake from p_color so each point is drawn in its own grey.
    ''' </summary>
    Private brush_p(5) As SolidBrush

    ''' <summary>
    ''' Canvas units per map pixel, set in remake and used again by PB_map_MouseClick to convert a
    ''' click back to canvas coordinates.
    ''' </summary>
    Private cof_x As Single ' коэфициенты для перерасчета координат
    Private cof_y As Single

    ''' <summary>
    ''' Grey levels copied from p_color during remake and used only to build brush_p.
    ''' </summary>
    Private v_color(5) As Integer

    ''' <summary>
    ''' Drawing happens here on load; the handlers below change the layer without calling remake.
    ''' </summary>
    Private Sub GrMap_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        remake()

    End Sub

    ''' <summary>
    ''' Fills the six rows from the layer and draws the map: the canvas with a 10 px margin,
    ''' scaled by cof_x and cof_y, with the outline, the center and the enabled points in their grey.
    ''' </summary>
    Private Sub remake()
        ' Setting Text and Checked here fires the TextChanged and CheckedChanged handlers below,
        ' which parse the text back into the same arrays and set Depthdraw.val_changed, so opening
        ' the form can mark the layer as changed.
        For i As Integer = 0 To 5
            ' Controls are looked up by name among the form's own children, TB_pos_N_x and so on
            ' with N from 1 to 6, so a renamed or moved designer control breaks this loop.
            Me.Controls("TB_pos_" & (i + 1) & "_x").Text = cur_sil.p_x(i)
            Me.Controls("TB_pos_" & (i + 1) & "_y").Text = cur_sil.p_y(i)
            Me.Controls("TB_pos_" & (i + 1) & "_color").Text = cur_sil.p_color(i)
            Me.Controls("TB_pos_" & (i + 1) & "_opacity").Text = cur_sil.p_opacity(i)
            CType(Me.Controls("CB_pos_" & (i + 1)), CheckBox).Checked = cur_sil.p_enable(i)
            v_color(i) = cur_sil.p_color(i)
            brush_p(i) = New SolidBrush(Color.FromArgb(255, v_color(i), v_color(i), v_color(i)))
        Next

        ' The canvas is PB_w by PB_h plus a 10 px margin on each side, hence the 20. For example
        ' PB_w = 400 and a 210 px wide map give cof_x = 2, and a point at X = 90 is drawn at (90 +
        ' 10) / 2 = 50.
        cof_x = (Depthdraw.PB_w + 20) / PB_map.Width
        cof_y = (Depthdraw.PB_h + 20) / PB_map.Height
        graf_t_im = New Bitmap(PB_map.Width, PB_map.Height)
        graf_t = Graphics.FromImage(graf_t_im)
        ' The points are scaled in a copy of the array, so the layer's coords keep their canvas
        ' values.
        Dim points As Point() = cur_sil.coords.Clone()
        For a = 0 To points.Length - 1
            ' Shift by the margin, then divide by the factor; the fractional result is rounded to
            ' whole pixels when the Point is built.
            points(a) = New Point((points(a).X + 10) / cof_x, (points(a).Y + 10) / cof_y)
        Next
        ' Reset clears the previous polygon before the new one is added.
        coords_path.Reset()
        coords_path.AddPolygon(points)
        graf_t.DrawPath(Pen_path, coords_path)
        ' -1000 is the automatic center, the brush's own center point.
        If c_x = -1000 And c_y = -1000 Then
            c_x = cur_sil.brush_c_x
            c_y = cur_sil.brush_c_y
        End If
        ' The 8 px dot is offset by 4 so it sits centred on the point; the -1000 check above stops
        ' the automatic center from being drawn far off the map.
        graf_t.FillEllipse(brush_c, (c_x + 10) / cof_x - 4, (c_y + 10) / cof_y - 4, 8, 8)
        For i As Integer = 0 To 5
            ' Disabled points are skipped; enabled ones get a 6 px dot, centred the same way with
            ' an offset of 3.
            If cur_sil.p_enable(i) Then graf_t.FillEllipse(brush_p(i), (cur_sil.p_x(i) + 10) / cof_x - 3, (cur_sil.p_y(i) + 10) / cof_y - 3, 6, 6)
        Next
        ' Only the Graphics is released here; the bitmap it drew on stays valid and is shown next.
        graf_t.Dispose()
        PB_map.Image = graf_t_im
    End Sub


    ''' <summary>
    ''' All six add buttons are cleared, and the caller then highlights the one just pressed, so at
    ''' most one shows as active.
    ''' </summary>
    Private Sub press_add() 'ф-я отпускает кнопки если они были нажаты
        BT_pos_1_add.BackColor = Color.Empty
        BT_pos_2_add.BackColor = Color.Empty
        BT_pos_3_add.BackColor = Color.Empty
        BT_pos_4_add.BackColor = Color.Empty
        BT_pos_5_add.BackColor = Color.Empty
        BT_pos_6_add.BackColor = Color.Empty

    End Sub


    ''' <summary>
    ''' Puts the point back to color1, full opacity and disabled, calling count_p_num right after
    ''' p_enable changes, as every enable change in this class does. The row's text boxes and check
    ''' box are not updated here.
    ''' </summary>
    Private Sub reset(ByVal num As Integer) 'отключает точку в массиве точек
        cur_sil.p_color(num) = color1 'цвет точки по дефолту
        cur_sil.p_enable(num) = False
        cur_sil.count_p_num()
        cur_sil.p_opacity(num) = 255

        ' The point moves to the layer's own center only when one was found; otherwise it keeps
        ' its old coordinates. The brush center that remake may put into c_x is not used.
        If cur_sil.center_x <> -1000 And cur_sil.center_y <> -1000 Then 'если центр найден
            cur_sil.p_x(num) = cur_sil.center_x
            cur_sil.p_y(num) = cur_sil.center_y

        End If
        Depthdraw.val_changed = True 'изменяем параметр в главной форме
    End Sub


    ''' <summary>
    ''' Enables point 1, recounts, highlights its button and arms it so the next map click places
    ''' it; the add handlers for points 2 to 6 do the same with indices 1 to 5.
    ''' </summary>
    Private Sub BT_pos_1_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_1_add.Click
        cur_sil.p_enable(0) = True
        cur_sil.count_p_num()
        press_add()
        BT_pos_1_add.BackColor = Color.Lime
        now_press = 0
    End Sub

    ''' <summary>
    ''' All six rows' x, y, color and opacity boxes hand each key press, with its event args, to
    ''' Req.CheckNum.
    ''' </summary>
    Private Sub TB_pos_x_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_pos_2_x.KeyPress, TB_pos_3_x.KeyPress, TB_pos_4_x.KeyPress, TB_pos_5_x.KeyPress, TB_pos_6_x.KeyPress, TB_pos_1_x.KeyPress
        Req.CheckNum(sender, e)
    End Sub
    Private Sub TB_pos_y_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_pos_2_y.KeyPress, TB_pos_3_y.KeyPress, TB_pos_4_y.KeyPress, TB_pos_5_y.KeyPress, TB_pos_6_y.KeyPress, TB_pos_1_y.KeyPress
        Req.CheckNum(sender, e)
    End Sub

    Private Sub TB_pos_color_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_pos_2_color.KeyPress, TB_pos_3_color.KeyPress, TB_pos_4_color.KeyPress, TB_pos_5_color.KeyPress, TB_pos_6_color.KeyPress, TB_pos_1_color.KeyPress
        Req.CheckNum(sender, e)
    End Sub
    Private Sub TB_pos_opacity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TB_pos_2_opacity.KeyPress, TB_pos_3_opacity.KeyPress, TB_pos_4_opacity.KeyPress, TB_pos_5_opacity.KeyPress, TB_pos_6_opacity.KeyPress, TB_pos_1_opacity.KeyPress
        Req.CheckNum(sender, e)
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the text, so an empty box gives 0 and "12a" gives 12; x and
    ''' y get no range check, unlike color and opacity.
    ''' </summary>
    Private Sub TB_pos_1_x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_1_x.TextChanged
        cur_sil.p_x(0) = Val(TB_pos_1_x.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_1_y_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_1_y.TextChanged
        cur_sil.p_y(0) = Val(TB_pos_1_y.Text)
        Depthdraw.val_changed = True
    End Sub


    Private Sub TB_pos_1_color_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_1_color.TextChanged
        ' The check runs before Val reads the text, which gives 0 for an empty box. 0..255 is the
        ' byte range that grey levels and alpha use.
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_color(0) = Val(TB_pos_1_color.Text)
        Depthdraw.val_changed = True
    End Sub

    ''' <summary>
    ''' Same 0..255 check as color; reset puts opacity back to 255.
    ''' </summary>
    Private Sub TB_pos_1_opacity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_1_opacity.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_opacity(0) = Val(TB_pos_1_opacity.Text)
        Depthdraw.val_changed = True
    End Sub

    ''' <summary>
    ''' Delete passes the row's zero-based index to reset; the other delete buttons pass 1 to 5.
    ''' </summary>
    Private Sub BT_pos_1_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_1_del.Click
        reset(0)
    End Sub

    ''' <summary>
    ''' As for point 1 but with index 1; press_add runs before the highlight, so the previously
    ''' active button is cleared first.
    ''' </summary>
    Private Sub BT_pos_2_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_2_add.Click
        cur_sil.p_enable(1) = True
        cur_sil.count_p_num()
        press_add()
        BT_pos_2_add.BackColor = Color.Lime
        now_press = 1
    End Sub

    Private Sub TB_pos_2_x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_2_x.TextChanged
        cur_sil.p_x(1) = Val(TB_pos_2_x.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_2_y_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_2_y.TextChanged
        cur_sil.p_y(1) = Val(TB_pos_2_y.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_2_color_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_2_color.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_color(1) = Val(TB_pos_2_color.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_2_opacity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_2_opacity.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_opacity(1) = Val(TB_pos_2_opacity.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub BT_pos_2_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_2_del.Click
        reset(1)
    End Sub

    ''' <summary>
    ''' Index 2 here; the map click then writes into p_x(2) and p_y(2).
    ''' </summary>
    Private Sub BT_pos_3_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_3_add.Click
        cur_sil.p_enable(2) = True
        cur_sil.count_p_num()
        press_add()
        BT_pos_3_add.BackColor = Color.Lime
        now_press = 2
    End Sub

    Private Sub TB_pos_3_x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_3_x.TextChanged
        cur_sil.p_x(2) = Val(TB_pos_3_x.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_3_y_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_3_y.TextChanged
        cur_sil.p_y(2) = Val(TB_pos_3_y.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_3_color_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_3_color.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_color(2) = Val(TB_pos_3_color.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_3_opacity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_3_opacity.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_opacity(2) = Val(TB_pos_3_opacity.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub BT_pos_3_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_3_del.Click
        reset(2)
    End Sub

    Private Sub BT_pos_4_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_4_add.Click
        cur_sil.p_enable(3) = True
        cur_sil.count_p_num()
        press_add()
        BT_pos_4_add.BackColor = Color.Lime
        now_press = 3
    End Sub

    Private Sub TB_pos_4_x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_4_x.TextChanged
        cur_sil.p_x(3) = Val(TB_pos_4_x.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_4_y_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_4_y.TextChanged
        cur_sil.p_y(3) = Val(TB_pos_4_y.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_4_color_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_4_color.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_color(3) = Val(TB_pos_4_color.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_4_opacity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_4_opacity.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_opacity(3) = Val(TB_pos_4_opacity.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub BT_pos_4_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_4_del.Click
        reset(3)
    End Sub

    Private Sub BT_pos_5_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_5_add.Click
        cur_sil.p_enable(4) = True
        cur_sil.count_p_num()
        press_add()
        BT_pos_5_add.BackColor = Color.Lime
        now_press = 4
    End Sub

    Private Sub TB_pos_5_x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_5_x.TextChanged
        cur_sil.p_x(4) = Val(TB_pos_5_x.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_5_y_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_5_y.TextChanged
        cur_sil.p_y(4) = Val(TB_pos_5_y.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_5_color_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_5_color.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_color(4) = Val(TB_pos_5_color.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_5_opacity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_5_opacity.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_opacity(4) = Val(TB_pos_5_opacity.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub BT_pos_5_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_5_del.Click
        reset(4)
    End Sub

    ''' <summary>
    ''' Last add button; 5 is the highest index now_press takes, matching the six entries of brush_p
    ''' and v_color.
    ''' </summary>
    Private Sub BT_pos_6_add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_6_add.Click
        cur_sil.p_enable(5) = True
        cur_sil.count_p_num()
        press_add()
        BT_pos_6_add.BackColor = Color.Lime
        now_press = 5
    End Sub


    Private Sub TB_pos_6_x_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_6_x.TextChanged
        cur_sil.p_x(5) = Val(TB_pos_6_x.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_6_y_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_6_y.TextChanged
        cur_sil.p_y(5) = Val(TB_pos_6_y.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub TB_pos_6_color_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_6_color.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_color(5) = Val(TB_pos_6_color.Text)
        Depthdraw.val_changed = True
    End Sub

    ''' <summary>
    ''' Last opacity box; like the others it reads the text with Val after the range check.
    ''' </summary>
    Private Sub TB_pos_6_opacity_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TB_pos_6_opacity.TextChanged
        Req.CheckNum_len(sender, e, 0, 255)
        cur_sil.p_opacity(5) = Val(TB_pos_6_opacity.Text)
        Depthdraw.val_changed = True
    End Sub

    Private Sub BT_pos_6_del_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_pos_6_del.Click
        reset(5)
    End Sub


    ''' <summary>
    ''' Inverse of the drawing in remake: multiply by the factor, then remove the 10 px margin. With
    ''' cof_x = 2 a click at X = 50 gives 50 * 2 - 10 = 90, the point that is drawn there. The row's
    ''' text boxes and the map image are not refreshed here.
    ''' </summary>
    Private Sub PB_map_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PB_map.MouseClick
        If now_press > -1 Then
            cur_sil.p_x(now_press) = CInt(e.Location.X * cof_x - 10)
            cur_sil.p_y(now_press) = CInt(e.Location.Y * cof_y - 10)
            Depthdraw.val_changed = True

        End If
    End Sub


    ''' <summary>
    ''' Sets p_enable for point 1 from the box and recounts; this handler also runs when remake sets
    ''' Checked during load, if the value changes.
    ''' </summary>
    Private Sub CB_pos_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_pos_1.CheckedChanged
        cur_sil.p_enable(0) = CB_pos_1.Checked
        cur_sil.count_p_num()
    End Sub

   
    Private Sub CB_pos_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_pos_2.CheckedChanged
        cur_sil.p_enable(1) = CB_pos_2.Checked
        cur_sil.count_p_num()

    End Sub

    Private Sub CB_pos_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_pos_3.CheckedChanged
        cur_sil.p_enable(2) = CB_pos_3.Checked
        cur_sil.count_p_num()
    End Sub

    Private Sub CB_pos_4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_pos_4.CheckedChanged
        cur_sil.p_enable(3) = CB_pos_4.Checked
        cur_sil.count_p_num()
    End Sub

    Private Sub CB_pos_5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_pos_5.CheckedChanged
        cur_sil.p_enable(4) = CB_pos_5.Checked
        cur_sil.count_p_num()
    End Sub

    ''' <summary>
    ''' Last row; like the others it recounts right after changing p_enable.
    ''' </summary>
    Private Sub CB_pos_6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_pos_6.CheckedChanged
        cur_sil.p_enable(5) = CB_pos_6.Checked
        cur_sil.count_p_num()
    End Sub
End Class

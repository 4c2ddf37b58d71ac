''' <summary>
''' Lets the user edit drawing settings in text boxes. read copies values from My.Settings into the
''' boxes on load and on revert, and save copies them back. Each of the two color pickers turns the
''' stored integer text into a Color for its dialog and writes the chosen color back as a hex
''' literal. Closing the window always makes Depthdraw reload its settings.
''' </summary>
Class SettingsWindow_DD
    Private Sub BT_revert_Click(sender As Object, e As EventArgs) Handles BT_revert.Click
        read()
    End Sub
    Private Sub BT_save_Click(sender As Object, e As EventArgs) Handles BT_save.Click
        save()
    End Sub
    Private Sub SettingsWindow_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        read()
    End Sub
    Public Sub read()
        TB_color1.Text = My.Settings.color1
        TB_color2.Text = My.Settings.color2
        TB_color3.Text = My.Settings.color3
        TB_loc.Text = My.Settings.loc
        TB_curve.Text = My.Settings.curve
        TB_angle.Text = My.Settings.angle
        TB_step.Text = My.Settings.color_step
        TB_line_color_1.Text = My.Settings.color1_pen_int
        TB_line_color_2.Text = My.Settings.color2_pen_int
        TB_pen_width.Text = My.Settings.pen_width
        ' Val parses the stored text, including "&H" hex literals written by the pickers, into a
        ' number that FromArgb treats as a packed ARGB value for the preview swatch.
        TB_line_color_1_res.BackColor = Drawing.Color.FromArgb(Val(My.Settings.color1_pen_int))
        TB_line_color_2_res.BackColor = Drawing.Color.FromArgb(Val(My.Settings.color2_pen_int))
        TB_zoom_area.Text = My.Settings.zoom_area
    End Sub
    Public Sub save()
        ' This is the only place the form writes to My.Settings, so revert or closing without
        ' saving leaves the settings unchanged.
        My.Settings.pen_width = TB_pen_width.Text
        My.Settings.color1 = TB_color1.Text
        My.Settings.color2 = TB_color2.Text
        My.Settings.color3 = TB_color3.Text
        My.Settings.loc = TB_loc.Text
        My.Settings.curve = TB_curve.Text
        My.Settings.angle = TB_angle.Text
        My.Settings.color_step = TB_step.Text
        My.Settings.color1_pen_int = TB_line_color_1.Text
        My.Settings.color2_pen_int = TB_line_color_2.Text
        My.Settings.zoom_area = TB_zoom_area.Text
    End Sub
    Private Sub BT_pick_color1_Click(sender As Object, e As EventArgs) Handles BT_pick_color1.Click
        ' Seeds the dialog with the current text so it opens on the existing color.
        ColorDialog1.Color = Drawing.Color.FromArgb(Val(TB_line_color_1.Text))
        If ColorDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Stores the color as a hex literal that read and the Val calls parse back; for
            ' example, red's ToArgb value of -65536 becomes "&HFFFF0000".
            TB_line_color_1.Text = "&H" & Hex(ColorDialog1.Color.ToArgb())
            TB_line_color_1_res.BackColor = ColorDialog1.Color
        End If
    End Sub
    Private Sub BT_pick_color2_Click(sender As Object, e As EventArgs) Handles BT_pick_color2.Click
        ColorDialog2.Color = Drawing.Color.FromArgb(Val(TB_line_color_2.Text))
        If ColorDialog2.ShowDialog() = Windows.Forms.DialogResult.OK Then
            TB_line_color_2.Text = "&H" & Hex(ColorDialog2.Color.ToArgb())
            TB_line_color_2_res.BackColor = ColorDialog2.Color
        End If
    End Sub
    Private Sub SettingsWindow_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs whether or not save was clicked.
        My.Forms.Depthdraw.loadsettings()
    End Sub
End Class

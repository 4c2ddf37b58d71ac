<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsWindow_DD
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsWindow_DD))
        Me.TB_color1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TB_color2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TB_step = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB_angle = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.BT_save = New System.Windows.Forms.Button()
        Me.BT_revert = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TB_line_color_2 = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.TB_line_color_1 = New System.Windows.Forms.TextBox()
        Me.BT_pick_color2 = New System.Windows.Forms.Button()
        Me.BT_pick_color1 = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ColorDialog2 = New System.Windows.Forms.ColorDialog()
        Me.TB_line_color_2_res = New System.Windows.Forms.TextBox()
        Me.TB_line_color_1_res = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.TB_pen_width = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TB_color3 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TB_loc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TB_curve = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TB_zoom_area = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'TB_color1
        '
        Me.TB_color1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_color1.Location = New System.Drawing.Point(149, 34)
        Me.TB_color1.Name = "TB_color1"
        Me.TB_color1.Size = New System.Drawing.Size(136, 22)
        Me.TB_color1.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Color 1"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 65)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Color 2"
        '
        'TB_color2
        '
        Me.TB_color2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_color2.Location = New System.Drawing.Point(149, 62)
        Me.TB_color2.Name = "TB_color2"
        Me.TB_color2.Size = New System.Drawing.Size(136, 22)
        Me.TB_color2.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Step"
        '
        'TB_step
        '
        Me.TB_step.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_step.Location = New System.Drawing.Point(149, 118)
        Me.TB_step.Name = "TB_step"
        Me.TB_step.Size = New System.Drawing.Size(136, 22)
        Me.TB_step.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 149)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 16)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Angle"
        '
        'TB_angle
        '
        Me.TB_angle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_angle.Location = New System.Drawing.Point(149, 146)
        Me.TB_angle.Name = "TB_angle"
        Me.TB_angle.Size = New System.Drawing.Size(136, 22)
        Me.TB_angle.TabIndex = 8
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(12, 9)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(81, 16)
        Me.Label19.TabIndex = 38
        Me.Label19.Text = "Start values:"
        '
        'BT_save
        '
        Me.BT_save.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BT_save.Location = New System.Drawing.Point(657, 6)
        Me.BT_save.Name = "BT_save"
        Me.BT_save.Size = New System.Drawing.Size(75, 23)
        Me.BT_save.TabIndex = 52
        Me.BT_save.Text = "Save"
        Me.BT_save.UseVisualStyleBackColor = True
        '
        'BT_revert
        '
        Me.BT_revert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BT_revert.Location = New System.Drawing.Point(576, 6)
        Me.BT_revert.Name = "BT_revert"
        Me.BT_revert.Size = New System.Drawing.Size(75, 23)
        Me.BT_revert.TabIndex = 53
        Me.BT_revert.Text = "Revert"
        Me.BT_revert.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label27.Location = New System.Drawing.Point(360, 121)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(75, 16)
        Me.Label27.TabIndex = 57
        Me.Label27.Text = "Pen color 2"
        '
        'TB_line_color_2
        '
        Me.TB_line_color_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_line_color_2.Location = New System.Drawing.Point(469, 118)
        Me.TB_line_color_2.Name = "TB_line_color_2"
        Me.TB_line_color_2.Size = New System.Drawing.Size(108, 22)
        Me.TB_line_color_2.TabIndex = 56
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label28.Location = New System.Drawing.Point(360, 93)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(75, 16)
        Me.Label28.TabIndex = 55
        Me.Label28.Text = "Pen color 1"
        '
        'TB_line_color_1
        '
        Me.TB_line_color_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_line_color_1.Location = New System.Drawing.Point(469, 90)
        Me.TB_line_color_1.Name = "TB_line_color_1"
        Me.TB_line_color_1.Size = New System.Drawing.Size(108, 22)
        Me.TB_line_color_1.TabIndex = 54
        '
        'BT_pick_color2
        '
        Me.BT_pick_color2.Image = My.Resources.Resources.Color2
        Me.BT_pick_color2.Location = New System.Drawing.Point(441, 118)
        Me.BT_pick_color2.Name = "BT_pick_color2"
        Me.BT_pick_color2.Size = New System.Drawing.Size(22, 22)
        Me.BT_pick_color2.TabIndex = 59
        Me.BT_pick_color2.UseVisualStyleBackColor = True
        '
        'BT_pick_color1
        '
        Me.BT_pick_color1.Image = My.Resources.Resources.Color2
        Me.BT_pick_color1.Location = New System.Drawing.Point(441, 90)
        Me.BT_pick_color1.Name = "BT_pick_color1"
        Me.BT_pick_color1.Size = New System.Drawing.Size(22, 22)
        Me.BT_pick_color1.TabIndex = 58
        Me.BT_pick_color1.UseVisualStyleBackColor = True
        '
        'ColorDialog1
        '
        Me.ColorDialog1.AnyColor = True
        Me.ColorDialog1.FullOpen = True
        '
        'ColorDialog2
        '
        Me.ColorDialog2.AnyColor = True
        Me.ColorDialog2.FullOpen = True
        '
        'TB_line_color_2_res
        '
        Me.TB_line_color_2_res.Enabled = False
        Me.TB_line_color_2_res.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_line_color_2_res.Location = New System.Drawing.Point(583, 118)
        Me.TB_line_color_2_res.Name = "TB_line_color_2_res"
        Me.TB_line_color_2_res.Size = New System.Drawing.Size(25, 22)
        Me.TB_line_color_2_res.TabIndex = 61
        '
        'TB_line_color_1_res
        '
        Me.TB_line_color_1_res.Enabled = False
        Me.TB_line_color_1_res.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_line_color_1_res.Location = New System.Drawing.Point(583, 90)
        Me.TB_line_color_1_res.Name = "TB_line_color_1_res"
        Me.TB_line_color_1_res.Size = New System.Drawing.Size(25, 22)
        Me.TB_line_color_1_res.TabIndex = 60
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label29.Location = New System.Drawing.Point(360, 65)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(65, 16)
        Me.Label29.TabIndex = 63
        Me.Label29.Text = "Pen width"
        '
        'TB_pen_width
        '
        Me.TB_pen_width.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_pen_width.Location = New System.Drawing.Point(469, 62)
        Me.TB_pen_width.Name = "TB_pen_width"
        Me.TB_pen_width.Size = New System.Drawing.Size(136, 22)
        Me.TB_pen_width.TabIndex = 62
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 93)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 16)
        Me.Label5.TabIndex = 65
        Me.Label5.Text = "Color 3"
        '
        'TB_color3
        '
        Me.TB_color3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_color3.Location = New System.Drawing.Point(149, 90)
        Me.TB_color3.Name = "TB_color3"
        Me.TB_color3.Size = New System.Drawing.Size(136, 22)
        Me.TB_color3.TabIndex = 64
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 177)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 16)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "Location"
        '
        'TB_loc
        '
        Me.TB_loc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_loc.Location = New System.Drawing.Point(149, 174)
        Me.TB_loc.Name = "TB_loc"
        Me.TB_loc.Size = New System.Drawing.Size(136, 22)
        Me.TB_loc.TabIndex = 66
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 204)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 16)
        Me.Label7.TabIndex = 69
        Me.Label7.Text = "Curve"
        '
        'TB_curve
        '
        Me.TB_curve.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_curve.Location = New System.Drawing.Point(149, 201)
        Me.TB_curve.Name = "TB_curve"
        Me.TB_curve.Size = New System.Drawing.Size(136, 22)
        Me.TB_curve.TabIndex = 68
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(360, 155)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 16)
        Me.Label8.TabIndex = 71
        Me.Label8.Text = "Zoom area (px)"
        Me.Label8.Visible = False
        '
        'TB_zoom_area
        '
        Me.TB_zoom_area.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_zoom_area.Location = New System.Drawing.Point(469, 152)
        Me.TB_zoom_area.Name = "TB_zoom_area"
        Me.TB_zoom_area.Size = New System.Drawing.Size(136, 22)
        Me.TB_zoom_area.TabIndex = 70
        Me.TB_zoom_area.Visible = False
        '
        'SettingsWindow_DD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(747, 232)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TB_zoom_area)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TB_curve)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TB_loc)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TB_color3)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.TB_pen_width)
        Me.Controls.Add(Me.TB_line_color_2_res)
        Me.Controls.Add(Me.TB_line_color_1_res)
        Me.Controls.Add(Me.BT_pick_color2)
        Me.Controls.Add(Me.BT_pick_color1)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TB_line_color_2)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.TB_line_color_1)
        Me.Controls.Add(Me.BT_revert)
        Me.Controls.Add(Me.BT_save)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TB_angle)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TB_step)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TB_color2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TB_color1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SettingsWindow_DD"
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TB_color1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TB_color2 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TB_step As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TB_angle As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents BT_save As System.Windows.Forms.Button
    Friend WithEvents BT_revert As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TB_line_color_2 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TB_line_color_1 As System.Windows.Forms.TextBox
    Friend WithEvents BT_pick_color1 As System.Windows.Forms.Button
    Friend WithEvents BT_pick_color2 As System.Windows.Forms.Button
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ColorDialog2 As System.Windows.Forms.ColorDialog
    Friend WithEvents TB_line_color_2_res As System.Windows.Forms.TextBox
    Friend WithEvents TB_line_color_1_res As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TB_pen_width As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TB_color3 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TB_loc As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TB_curve As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TB_zoom_area As System.Windows.Forms.TextBox
End Class

Partial Class Depthdraw
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Depthdraw))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_open = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_save = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_loadoutput = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_restore = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_clear = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_settings = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_about = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TB_step = New System.Windows.Forms.TextBox()
        Me.TB_color1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TB_color2 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TB_angle = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TB_cx = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TB_cy = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GB_Tools = New System.Windows.Forms.GroupBox()
        Me.BT_show_map = New System.Windows.Forms.Button()
        Me.Button_save_frame = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.BT_onbottom = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.BT_ontop = New System.Windows.Forms.Button()
        Me.BT_ondepth = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.CB_edges = New System.Windows.Forms.CheckBox()
        Me.GrCompound = New System.Windows.Forms.Button()
        Me.BT_reset_curve = New System.Windows.Forms.Button()
        Me.BT_reset_loc = New System.Windows.Forms.Button()
        Me.TB_color3 = New System.Windows.Forms.TextBox()
        Me.GrTri = New System.Windows.Forms.Button()
        Me.GrBarrel = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GrOff = New System.Windows.Forms.Button()
        Me.GrLine = New System.Windows.Forms.Button()
        Me.GrCircle = New System.Windows.Forms.Button()
        Me.Reset_Circle = New System.Windows.Forms.Button()
        Me.Label_curve = New System.Windows.Forms.Label()
        Me.TrackBar_curve = New System.Windows.Forms.TrackBar()
        Me.Label_location = New System.Windows.Forms.Label()
        Me.TrackBar_location = New System.Windows.Forms.TrackBar()
        Me.BT_reset_edges = New System.Windows.Forms.Button()
        Me.Label_edges = New System.Windows.Forms.Label()
        Me.TrackBar_edges = New System.Windows.Forms.TrackBar()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label_opacity = New System.Windows.Forms.Label()
        Me.TrackBar_opacity = New System.Windows.Forms.TrackBar()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BT_input = New System.Windows.Forms.Button()
        Me.BT_mix = New System.Windows.Forms.Button()
        Me.BT_output = New System.Windows.Forms.Button()
        Me.LB_scale = New System.Windows.Forms.Label()
        Me.DepthLabel = New System.Windows.Forms.Label()
        Me.Label_Timer1 = New System.Windows.Forms.Label()
        Me.Label_Timer2 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_layers = New System.Windows.Forms.Panel()
        Me.Label_ind = New System.Windows.Forms.Label()
        Me.SB_bp = New System.Windows.Forms.HScrollBar()
        Me.SB_gamma = New System.Windows.Forms.HScrollBar()
        Me.SB_wp = New System.Windows.Forms.HScrollBar()
        Me.TB_SB_bp = New System.Windows.Forms.TextBox()
        Me.TB_SB_gamma = New System.Windows.Forms.TextBox()
        Me.TB_SB_wp = New System.Windows.Forms.TextBox()
        Me.BT_SB_bp = New System.Windows.Forms.Button()
        Me.BT_SB_gamma = New System.Windows.Forms.Button()
        Me.BT_SB_wp = New System.Windows.Forms.Button()
        Me.Label_clicks = New System.Windows.Forms.Label()
        Me.PictureBox_Main = New System.Windows.Forms.PictureBox()
        Me.PictureBox_main_dop = New System.Windows.Forms.PictureBox()
        Me.Prew_out_ = New System.Windows.Forms.PictureBox()
        Me.Prew_ = New System.Windows.Forms.PictureBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.MenuStrip1.SuspendLayout()
        Me.GB_Tools.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.TrackBar_curve, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_location, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TrackBar_edges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.TrackBar_opacity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Main, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_main_dop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Prew_out_, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Prew_, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Menu_open, Me.Menu_save, Me.Menu_loadoutput, Me.Menu_restore, Me.Menu_clear, Me.Menu_settings, Me.Menu_help, Me.Menu_about})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1234, 24)
        Me.MenuStrip1.TabIndex = 9
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Menu_open
        '
        Me.Menu_open.Name = "Menu_open"
        Me.Menu_open.Size = New System.Drawing.Size(84, 20)
        Me.Menu_open.Text = "Open image"
        '
        'Menu_save
        '
        Me.Menu_save.Enabled = False
        Me.Menu_save.Name = "Menu_save"
        Me.Menu_save.Padding = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Menu_save.Size = New System.Drawing.Size(109, 20)
        Me.Menu_save.Text = "Save depth"
        '
        'Menu_loadoutput
        '
        Me.Menu_loadoutput.Enabled = False
        Me.Menu_loadoutput.Name = "Menu_loadoutput"
        Me.Menu_loadoutput.Padding = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Menu_loadoutput.Size = New System.Drawing.Size(116, 20)
        Me.Menu_loadoutput.Text = "Load output"
        '
        'Menu_restore
        '
        Me.Menu_restore.Enabled = False
        Me.Menu_restore.Name = "Menu_restore"
        Me.Menu_restore.Padding = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Menu_restore.Size = New System.Drawing.Size(90, 20)
        Me.Menu_restore.Text = "Restore"
        '
        'Menu_clear
        '
        Me.Menu_clear.Enabled = False
        Me.Menu_clear.Name = "Menu_clear"
        Me.Menu_clear.Padding = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Menu_clear.Size = New System.Drawing.Size(112, 20)
        Me.Menu_clear.Text = "Clear frame"
        '
        'Menu_settings
        '
        Me.Menu_settings.Name = "Menu_settings"
        Me.Menu_settings.Padding = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Menu_settings.Size = New System.Drawing.Size(93, 20)
        Me.Menu_settings.Text = "Settings"
        '
        'Menu_help
        '
        Me.Menu_help.Name = "Menu_help"
        Me.Menu_help.Padding = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Menu_help.Size = New System.Drawing.Size(76, 20)
        Me.Menu_help.Text = "Help"
        '
        'Menu_about
        '
        Me.Menu_about.Name = "Menu_about"
        Me.Menu_about.Padding = New System.Windows.Forms.Padding(20, 0, 20, 0)
        Me.Menu_about.Size = New System.Drawing.Size(84, 20)
        Me.Menu_about.Text = "About"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 289)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Step"
        '
        'TB_step
        '
        Me.TB_step.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_step.Location = New System.Drawing.Point(62, 286)
        Me.TB_step.MaxLength = 3
        Me.TB_step.Name = "TB_step"
        Me.TB_step.Size = New System.Drawing.Size(35, 22)
        Me.TB_step.TabIndex = 4
        Me.TB_step.Text = "2"
        '
        'TB_color1
        '
        Me.TB_color1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_color1.Location = New System.Drawing.Point(62, 166)
        Me.TB_color1.MaxLength = 3
        Me.TB_color1.Name = "TB_color1"
        Me.TB_color1.Size = New System.Drawing.Size(35, 22)
        Me.TB_color1.TabIndex = 1
        Me.TB_color1.Text = "160"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 169)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Color 1"
        '
        'TB_color2
        '
        Me.TB_color2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_color2.Location = New System.Drawing.Point(62, 190)
        Me.TB_color2.MaxLength = 3
        Me.TB_color2.Name = "TB_color2"
        Me.TB_color2.Size = New System.Drawing.Size(35, 22)
        Me.TB_color2.TabIndex = 2
        Me.TB_color2.Text = "60"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 193)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 16)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Color 2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(2, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Gradient:"
        '
        'TB_angle
        '
        Me.TB_angle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_angle.Location = New System.Drawing.Point(63, 309)
        Me.TB_angle.MaxLength = 3
        Me.TB_angle.Name = "TB_angle"
        Me.TB_angle.Size = New System.Drawing.Size(35, 22)
        Me.TB_angle.TabIndex = 5
        Me.TB_angle.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 312)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 16)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "Angle"
        '
        'TB_cx
        '
        Me.TB_cx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_cx.Location = New System.Drawing.Point(22, 355)
        Me.TB_cx.MaxLength = 2000
        Me.TB_cx.Name = "TB_cx"
        Me.TB_cx.Size = New System.Drawing.Size(35, 22)
        Me.TB_cx.TabIndex = 6
        Me.TB_cx.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 336)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 16)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "Center"
        '
        'TB_cy
        '
        Me.TB_cy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_cy.Location = New System.Drawing.Point(74, 355)
        Me.TB_cy.MaxLength = 2000
        Me.TB_cy.Name = "TB_cy"
        Me.TB_cy.Size = New System.Drawing.Size(35, 22)
        Me.TB_cy.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(7, 358)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(14, 16)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "x"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(62, 358)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 16)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "y"
        '
        'GB_Tools
        '
        Me.GB_Tools.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GB_Tools.Controls.Add(Me.BT_show_map)
        Me.GB_Tools.Controls.Add(Me.Button_save_frame)
        Me.GB_Tools.Controls.Add(Me.Panel3)
        Me.GB_Tools.Controls.Add(Me.Panel4)
        Me.GB_Tools.Controls.Add(Me.Panel2)
        Me.GB_Tools.Location = New System.Drawing.Point(1107, 35)
        Me.GB_Tools.Name = "GB_Tools"
        Me.GB_Tools.Size = New System.Drawing.Size(123, 581)
        Me.GB_Tools.TabIndex = 31
        Me.GB_Tools.TabStop = False
        '
        'BT_show_map
        '
        Me.BT_show_map.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.BT_show_map.Location = New System.Drawing.Point(2, 530)
        Me.BT_show_map.Name = "BT_show_map"
        Me.BT_show_map.Size = New System.Drawing.Size(117, 23)
        Me.BT_show_map.TabIndex = 45
        Me.BT_show_map.Text = "Show map"
        Me.BT_show_map.UseVisualStyleBackColor = True
        Me.BT_show_map.Visible = False
        '
        'Button_save_frame
        '
        Me.Button_save_frame.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Button_save_frame.Location = New System.Drawing.Point(2, 555)
        Me.Button_save_frame.Name = "Button_save_frame"
        Me.Button_save_frame.Size = New System.Drawing.Size(117, 23)
        Me.Button_save_frame.TabIndex = 8
        Me.Button_save_frame.Text = "Save frame"
        Me.Button_save_frame.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.BT_onbottom)
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.BT_ontop)
        Me.Panel3.Controls.Add(Me.BT_ondepth)
        Me.Panel3.Location = New System.Drawing.Point(2, 88)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(117, 58)
        Me.Panel3.TabIndex = 38
        '
        'BT_onbottom
        '
        Me.BT_onbottom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_onbottom.Image = CType(resources.GetObject("BT_onbottom.Image"), System.Drawing.Image)
        Me.BT_onbottom.Location = New System.Drawing.Point(77, 19)
        Me.BT_onbottom.Name = "BT_onbottom"
        Me.BT_onbottom.Size = New System.Drawing.Size(36, 36)
        Me.BT_onbottom.TabIndex = 37
        Me.BT_onbottom.TabStop = False
        Me.BT_onbottom.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 16)
        Me.Label11.TabIndex = 36
        Me.Label11.Text = "Draw"
        '
        'BT_ontop
        '
        Me.BT_ontop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_ontop.Image = CType(resources.GetObject("BT_ontop.Image"), System.Drawing.Image)
        Me.BT_ontop.Location = New System.Drawing.Point(1, 19)
        Me.BT_ontop.Name = "BT_ontop"
        Me.BT_ontop.Size = New System.Drawing.Size(36, 36)
        Me.BT_ontop.TabIndex = 34
        Me.BT_ontop.TabStop = False
        Me.BT_ontop.UseVisualStyleBackColor = True
        '
        'BT_ondepth
        '
        Me.BT_ondepth.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_ondepth.Image = CType(resources.GetObject("BT_ondepth.Image"), System.Drawing.Image)
        Me.BT_ondepth.Location = New System.Drawing.Point(39, 19)
        Me.BT_ondepth.Name = "BT_ondepth"
        Me.BT_ondepth.Size = New System.Drawing.Size(36, 36)
        Me.BT_ondepth.TabIndex = 35
        Me.BT_ondepth.TabStop = False
        Me.BT_ondepth.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.CB_edges)
        Me.Panel4.Controls.Add(Me.GrCompound)
        Me.Panel4.Controls.Add(Me.BT_reset_curve)
        Me.Panel4.Controls.Add(Me.BT_reset_loc)
        Me.Panel4.Controls.Add(Me.TB_color3)
        Me.Panel4.Controls.Add(Me.GrTri)
        Me.Panel4.Controls.Add(Me.GrBarrel)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.GrOff)
        Me.Panel4.Controls.Add(Me.GrLine)
        Me.Panel4.Controls.Add(Me.GrCircle)
        Me.Panel4.Controls.Add(Me.Reset_Circle)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.TB_color2)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.TB_color1)
        Me.Panel4.Controls.Add(Me.TB_cy)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Controls.Add(Me.TB_cx)
        Me.Panel4.Controls.Add(Me.TB_step)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Controls.Add(Me.TB_angle)
        Me.Panel4.Controls.Add(Me.Label_curve)
        Me.Panel4.Controls.Add(Me.TrackBar_curve)
        Me.Panel4.Controls.Add(Me.Label_location)
        Me.Panel4.Controls.Add(Me.TrackBar_location)
        Me.Panel4.Controls.Add(Me.BT_reset_edges)
        Me.Panel4.Controls.Add(Me.Label_edges)
        Me.Panel4.Controls.Add(Me.TrackBar_edges)
        Me.Panel4.Location = New System.Drawing.Point(2, 144)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(117, 383)
        Me.Panel4.TabIndex = 39
        '
        'CB_edges
        '
        Me.CB_edges.AutoSize = True
        Me.CB_edges.Location = New System.Drawing.Point(100, 267)
        Me.CB_edges.Name = "CB_edges"
        Me.CB_edges.Size = New System.Drawing.Size(15, 14)
        Me.CB_edges.TabIndex = 49
        Me.CB_edges.UseVisualStyleBackColor = True
        '
        'GrCompound
        '
        Me.GrCompound.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrCompound.Image = CType(resources.GetObject("GrCompound.Image"), System.Drawing.Image)
        Me.GrCompound.Location = New System.Drawing.Point(77, 19)
        Me.GrCompound.Name = "GrCompound"
        Me.GrCompound.Size = New System.Drawing.Size(36, 36)
        Me.GrCompound.TabIndex = 45
        Me.GrCompound.TabStop = False
        Me.GrCompound.UseVisualStyleBackColor = False
        Me.GrCompound.Visible = False
        '
        'BT_reset_curve
        '
        Me.BT_reset_curve.Image = CType(resources.GetObject("BT_reset_curve.Image"), System.Drawing.Image)
        Me.BT_reset_curve.Location = New System.Drawing.Point(93, 131)
        Me.BT_reset_curve.Name = "BT_reset_curve"
        Me.BT_reset_curve.Size = New System.Drawing.Size(22, 22)
        Me.BT_reset_curve.TabIndex = 44
        Me.BT_reset_curve.TabStop = False
        Me.BT_reset_curve.UseVisualStyleBackColor = True
        '
        'BT_reset_loc
        '
        Me.BT_reset_loc.Image = CType(resources.GetObject("BT_reset_loc.Image"), System.Drawing.Image)
        Me.BT_reset_loc.Location = New System.Drawing.Point(92, 93)
        Me.BT_reset_loc.Name = "BT_reset_loc"
        Me.BT_reset_loc.Size = New System.Drawing.Size(22, 22)
        Me.BT_reset_loc.TabIndex = 43
        Me.BT_reset_loc.TabStop = False
        Me.BT_reset_loc.UseVisualStyleBackColor = True
        '
        'TB_color3
        '
        Me.TB_color3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_color3.Location = New System.Drawing.Point(62, 214)
        Me.TB_color3.MaxLength = 3
        Me.TB_color3.Name = "TB_color3"
        Me.TB_color3.Size = New System.Drawing.Size(35, 22)
        Me.TB_color3.TabIndex = 3
        Me.TB_color3.Text = "60"
        '
        'GrTri
        '
        Me.GrTri.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrTri.Image = My.Resources.Resources.GrTri
        Me.GrTri.Location = New System.Drawing.Point(77, 56)
        Me.GrTri.Name = "GrTri"
        Me.GrTri.Size = New System.Drawing.Size(36, 36)
        Me.GrTri.TabIndex = 36
        Me.GrTri.TabStop = False
        Me.GrTri.UseVisualStyleBackColor = True
        '
        'GrBarrel
        '
        Me.GrBarrel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrBarrel.Image = My.Resources.Resources.GrBarrel
        Me.GrBarrel.Location = New System.Drawing.Point(39, 56)
        Me.GrBarrel.Name = "GrBarrel"
        Me.GrBarrel.Size = New System.Drawing.Size(36, 36)
        Me.GrBarrel.TabIndex = 33
        Me.GrBarrel.TabStop = False
        Me.GrBarrel.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 217)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 16)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "Color 3"
        '
        'GrOff
        '
        Me.GrOff.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrOff.Image = CType(resources.GetObject("GrOff.Image"), System.Drawing.Image)
        Me.GrOff.Location = New System.Drawing.Point(1, 19)
        Me.GrOff.Name = "GrOff"
        Me.GrOff.Size = New System.Drawing.Size(36, 36)
        Me.GrOff.TabIndex = 19
        Me.GrOff.TabStop = False
        Me.GrOff.UseVisualStyleBackColor = True
        '
        'GrLine
        '
        Me.GrLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrLine.Image = CType(resources.GetObject("GrLine.Image"), System.Drawing.Image)
        Me.GrLine.Location = New System.Drawing.Point(1, 56)
        Me.GrLine.Name = "GrLine"
        Me.GrLine.Size = New System.Drawing.Size(36, 36)
        Me.GrLine.TabIndex = 20
        Me.GrLine.TabStop = False
        Me.GrLine.UseVisualStyleBackColor = True
        '
        'GrCircle
        '
        Me.GrCircle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GrCircle.Image = CType(resources.GetObject("GrCircle.Image"), System.Drawing.Image)
        Me.GrCircle.Location = New System.Drawing.Point(39, 19)
        Me.GrCircle.Name = "GrCircle"
        Me.GrCircle.Size = New System.Drawing.Size(36, 36)
        Me.GrCircle.TabIndex = 21
        Me.GrCircle.TabStop = False
        Me.GrCircle.UseVisualStyleBackColor = True
        '
        'Reset_Circle
        '
        Me.Reset_Circle.Image = CType(resources.GetObject("Reset_Circle.Image"), System.Drawing.Image)
        Me.Reset_Circle.Location = New System.Drawing.Point(59, 333)
        Me.Reset_Circle.Name = "Reset_Circle"
        Me.Reset_Circle.Size = New System.Drawing.Size(22, 22)
        Me.Reset_Circle.TabIndex = 32
        Me.Reset_Circle.TabStop = False
        Me.Reset_Circle.UseVisualStyleBackColor = True
        '
        'Label_curve
        '
        Me.Label_curve.AutoSize = True
        Me.Label_curve.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_curve.Location = New System.Drawing.Point(2, 129)
        Me.Label_curve.Name = "Label_curve"
        Me.Label_curve.Size = New System.Drawing.Size(43, 16)
        Me.Label_curve.TabIndex = 42
        Me.Label_curve.Text = "Curve"
        '
        'TrackBar_curve
        '
        Me.TrackBar_curve.Location = New System.Drawing.Point(1, 145)
        Me.TrackBar_curve.Maximum = 100
        Me.TrackBar_curve.Minimum = -100
        Me.TrackBar_curve.Name = "TrackBar_curve"
        Me.TrackBar_curve.Size = New System.Drawing.Size(112, 45)
        Me.TrackBar_curve.TabIndex = 41
        Me.TrackBar_curve.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label_location
        '
        Me.Label_location.AutoSize = True
        Me.Label_location.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_location.Location = New System.Drawing.Point(3, 93)
        Me.Label_location.Name = "Label_location"
        Me.Label_location.Size = New System.Drawing.Size(59, 16)
        Me.Label_location.TabIndex = 40
        Me.Label_location.Text = "Location"
        '
        'TrackBar_location
        '
        Me.TrackBar_location.Location = New System.Drawing.Point(2, 109)
        Me.TrackBar_location.Maximum = 100
        Me.TrackBar_location.Name = "TrackBar_location"
        Me.TrackBar_location.Size = New System.Drawing.Size(112, 45)
        Me.TrackBar_location.TabIndex = 39
        Me.TrackBar_location.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar_location.Value = 50
        '
        'BT_reset_edges
        '
        Me.BT_reset_edges.Image = CType(resources.GetObject("BT_reset_edges.Image"), System.Drawing.Image)
        Me.BT_reset_edges.Location = New System.Drawing.Point(93, 240)
        Me.BT_reset_edges.Name = "BT_reset_edges"
        Me.BT_reset_edges.Size = New System.Drawing.Size(22, 22)
        Me.BT_reset_edges.TabIndex = 48
        Me.BT_reset_edges.TabStop = False
        Me.BT_reset_edges.UseVisualStyleBackColor = True
        '
        'Label_edges
        '
        Me.Label_edges.AutoSize = True
        Me.Label_edges.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_edges.Location = New System.Drawing.Point(2, 237)
        Me.Label_edges.Name = "Label_edges"
        Me.Label_edges.Size = New System.Drawing.Size(48, 16)
        Me.Label_edges.TabIndex = 47
        Me.Label_edges.Text = "Edges"
        '
        'TrackBar_edges
        '
        Me.TrackBar_edges.Location = New System.Drawing.Point(1, 253)
        Me.TrackBar_edges.Maximum = 99
        Me.TrackBar_edges.Minimum = 1
        Me.TrackBar_edges.Name = "TrackBar_edges"
        Me.TrackBar_edges.Size = New System.Drawing.Size(112, 45)
        Me.TrackBar_edges.TabIndex = 46
        Me.TrackBar_edges.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar_edges.Value = 10
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label_opacity)
        Me.Panel2.Controls.Add(Me.TrackBar_opacity)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.BT_input)
        Me.Panel2.Controls.Add(Me.BT_mix)
        Me.Panel2.Controls.Add(Me.BT_output)
        Me.Panel2.Location = New System.Drawing.Point(2, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(117, 89)
        Me.Panel2.TabIndex = 37
        '
        'Label_opacity
        '
        Me.Label_opacity.AutoSize = True
        Me.Label_opacity.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_opacity.Location = New System.Drawing.Point(2, 54)
        Me.Label_opacity.Name = "Label_opacity"
        Me.Label_opacity.Size = New System.Drawing.Size(54, 16)
        Me.Label_opacity.TabIndex = 38
        Me.Label_opacity.Text = "Opacity"
        '
        'TrackBar_opacity
        '
        Me.TrackBar_opacity.Location = New System.Drawing.Point(1, 66)
        Me.TrackBar_opacity.Maximum = 255
        Me.TrackBar_opacity.Name = "TrackBar_opacity"
        Me.TrackBar_opacity.Size = New System.Drawing.Size(112, 45)
        Me.TrackBar_opacity.TabIndex = 28
        Me.TrackBar_opacity.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar_opacity.Value = 255
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(2, -1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(37, 16)
        Me.Label5.TabIndex = 27
        Me.Label5.Text = "View"
        '
        'BT_input
        '
        Me.BT_input.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_input.Image = CType(resources.GetObject("BT_input.Image"), System.Drawing.Image)
        Me.BT_input.Location = New System.Drawing.Point(1, 17)
        Me.BT_input.Name = "BT_input"
        Me.BT_input.Size = New System.Drawing.Size(36, 36)
        Me.BT_input.TabIndex = 24
        Me.BT_input.TabStop = False
        Me.BT_input.UseVisualStyleBackColor = False
        '
        'BT_mix
        '
        Me.BT_mix.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_mix.Image = CType(resources.GetObject("BT_mix.Image"), System.Drawing.Image)
        Me.BT_mix.Location = New System.Drawing.Point(39, 17)
        Me.BT_mix.Name = "BT_mix"
        Me.BT_mix.Size = New System.Drawing.Size(36, 36)
        Me.BT_mix.TabIndex = 25
        Me.BT_mix.TabStop = False
        Me.BT_mix.UseVisualStyleBackColor = True
        '
        'BT_output
        '
        Me.BT_output.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_output.Image = CType(resources.GetObject("BT_output.Image"), System.Drawing.Image)
        Me.BT_output.Location = New System.Drawing.Point(77, 17)
        Me.BT_output.Name = "BT_output"
        Me.BT_output.Size = New System.Drawing.Size(36, 36)
        Me.BT_output.TabIndex = 26
        Me.BT_output.TabStop = False
        Me.BT_output.UseVisualStyleBackColor = True
        '
        'LB_scale
        '
        Me.LB_scale.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LB_scale.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LB_scale.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.LB_scale.Location = New System.Drawing.Point(986, 617)
        Me.LB_scale.Name = "LB_scale"
        Me.LB_scale.Size = New System.Drawing.Size(119, 23)
        Me.LB_scale.TabIndex = 44
        '
        'DepthLabel
        '
        Me.DepthLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DepthLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DepthLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.DepthLabel.Location = New System.Drawing.Point(1111, 617)
        Me.DepthLabel.Name = "DepthLabel"
        Me.DepthLabel.Size = New System.Drawing.Size(116, 22)
        Me.DepthLabel.TabIndex = 33
        Me.DepthLabel.Text = "Depth:"
        '
        'Label_Timer1
        '
        Me.Label_Timer1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Timer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Timer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Timer1.Location = New System.Drawing.Point(983, 700)
        Me.Label_Timer1.Name = "Label_Timer1"
        Me.Label_Timer1.Size = New System.Drawing.Size(59, 23)
        Me.Label_Timer1.TabIndex = 41
        '
        'Label_Timer2
        '
        Me.Label_Timer2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_Timer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Timer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_Timer2.Location = New System.Drawing.Point(983, 672)
        Me.Label_Timer2.Name = "Label_Timer2"
        Me.Label_Timer2.Size = New System.Drawing.Size(58, 23)
        Me.Label_Timer2.TabIndex = 43
        '
        'Timer1
        '
        Me.Timer1.Interval = 40
        '
        'Panel_layers
        '
        Me.Panel_layers.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel_layers.AutoScroll = True
        Me.Panel_layers.Location = New System.Drawing.Point(983, 35)
        Me.Panel_layers.Name = "Panel_layers"
        Me.Panel_layers.Size = New System.Drawing.Size(122, 581)
        Me.Panel_layers.TabIndex = 42
        '
        'Label_ind
        '
        Me.Label_ind.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_ind.BackColor = System.Drawing.Color.Transparent
        Me.Label_ind.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_ind.Location = New System.Drawing.Point(991, 0)
        Me.Label_ind.Name = "Label_ind"
        Me.Label_ind.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Label_ind.Size = New System.Drawing.Size(243, 24)
        Me.Label_ind.TabIndex = 45
        Me.Label_ind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SB_bp
        '
        Me.SB_bp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SB_bp.Location = New System.Drawing.Point(1107, 643)
        Me.SB_bp.Maximum = 50
        Me.SB_bp.Minimum = -50
        Me.SB_bp.Name = "SB_bp"
        Me.SB_bp.Size = New System.Drawing.Size(119, 17)
        Me.SB_bp.TabIndex = 47
        '
        'SB_gamma
        '
        Me.SB_gamma.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SB_gamma.Location = New System.Drawing.Point(1107, 671)
        Me.SB_gamma.Maximum = 99
        Me.SB_gamma.Minimum = 1
        Me.SB_gamma.Name = "SB_gamma"
        Me.SB_gamma.Size = New System.Drawing.Size(119, 17)
        Me.SB_gamma.TabIndex = 48
        Me.SB_gamma.Value = 50
        '
        'SB_wp
        '
        Me.SB_wp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SB_wp.Location = New System.Drawing.Point(1107, 699)
        Me.SB_wp.Maximum = 50
        Me.SB_wp.Minimum = -50
        Me.SB_wp.Name = "SB_wp"
        Me.SB_wp.Size = New System.Drawing.Size(119, 17)
        Me.SB_wp.TabIndex = 49
        '
        'TB_SB_bp
        '
        Me.TB_SB_bp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_SB_bp.Enabled = False
        Me.TB_SB_bp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_SB_bp.Location = New System.Drawing.Point(1068, 643)
        Me.TB_SB_bp.Name = "TB_SB_bp"
        Me.TB_SB_bp.Size = New System.Drawing.Size(37, 22)
        Me.TB_SB_bp.TabIndex = 50
        Me.TB_SB_bp.TabStop = False
        Me.TB_SB_bp.Text = "0"
        '
        'TB_SB_gamma
        '
        Me.TB_SB_gamma.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_SB_gamma.Enabled = False
        Me.TB_SB_gamma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_SB_gamma.Location = New System.Drawing.Point(1068, 671)
        Me.TB_SB_gamma.Name = "TB_SB_gamma"
        Me.TB_SB_gamma.Size = New System.Drawing.Size(37, 22)
        Me.TB_SB_gamma.TabIndex = 51
        Me.TB_SB_gamma.TabStop = False
        Me.TB_SB_gamma.Text = "1"
        '
        'TB_SB_wp
        '
        Me.TB_SB_wp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TB_SB_wp.Enabled = False
        Me.TB_SB_wp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.TB_SB_wp.Location = New System.Drawing.Point(1068, 699)
        Me.TB_SB_wp.Name = "TB_SB_wp"
        Me.TB_SB_wp.Size = New System.Drawing.Size(37, 22)
        Me.TB_SB_wp.TabIndex = 52
        Me.TB_SB_wp.TabStop = False
        Me.TB_SB_wp.Text = "0"
        '
        'BT_SB_bp
        '
        Me.BT_SB_bp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_SB_bp.Location = New System.Drawing.Point(1050, 644)
        Me.BT_SB_bp.Name = "BT_SB_bp"
        Me.BT_SB_bp.Size = New System.Drawing.Size(19, 20)
        Me.BT_SB_bp.TabIndex = 53
        Me.BT_SB_bp.TabStop = False
        Me.BT_SB_bp.UseVisualStyleBackColor = True
        '
        'BT_SB_gamma
        '
        Me.BT_SB_gamma.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_SB_gamma.Location = New System.Drawing.Point(1050, 672)
        Me.BT_SB_gamma.Name = "BT_SB_gamma"
        Me.BT_SB_gamma.Size = New System.Drawing.Size(19, 20)
        Me.BT_SB_gamma.TabIndex = 54
        Me.BT_SB_gamma.TabStop = False
        Me.BT_SB_gamma.UseVisualStyleBackColor = True
        '
        'BT_SB_wp
        '
        Me.BT_SB_wp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BT_SB_wp.Location = New System.Drawing.Point(1050, 700)
        Me.BT_SB_wp.Name = "BT_SB_wp"
        Me.BT_SB_wp.Size = New System.Drawing.Size(19, 20)
        Me.BT_SB_wp.TabIndex = 55
        Me.BT_SB_wp.TabStop = False
        Me.BT_SB_wp.UseVisualStyleBackColor = True
        '
        'Label_clicks
        '
        Me.Label_clicks.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label_clicks.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_clicks.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label_clicks.Location = New System.Drawing.Point(983, 644)
        Me.Label_clicks.Name = "Label_clicks"
        Me.Label_clicks.Size = New System.Drawing.Size(58, 23)
        Me.Label_clicks.TabIndex = 44
        '
        'PictureBox_Main
        '
        Me.PictureBox_Main.BackColor = System.Drawing.Color.LimeGreen
        Me.PictureBox_Main.Location = New System.Drawing.Point(10, 35)
        Me.PictureBox_Main.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox_Main.Name = "PictureBox_Main"
        Me.PictureBox_Main.Size = New System.Drawing.Size(960, 540)
        Me.PictureBox_Main.TabIndex = 5
        Me.PictureBox_Main.TabStop = False
        '
        'PictureBox_main_dop
        '
        Me.PictureBox_main_dop.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_main_dop.Location = New System.Drawing.Point(10, 35)
        Me.PictureBox_main_dop.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox_main_dop.Name = "PictureBox_main_dop"
        Me.PictureBox_main_dop.Size = New System.Drawing.Size(960, 540)
        Me.PictureBox_main_dop.TabIndex = 56
        Me.PictureBox_main_dop.TabStop = False
        '
        'Prew_out_
        '
        Me.Prew_out_.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Prew_out_.BackColor = System.Drawing.Color.LimeGreen
        Me.Prew_out_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Prew_out_.Location = New System.Drawing.Point(10, 678)
        Me.Prew_out_.Name = "Prew_out_"
        Me.Prew_out_.Size = New System.Drawing.Size(80, 45)
        Me.Prew_out_.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Prew_out_.TabIndex = 28
        Me.Prew_out_.TabStop = False
        '
        'Prew_
        '
        Me.Prew_.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Prew_.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Prew_.Location = New System.Drawing.Point(10, 627)
        Me.Prew_.Name = "Prew_"
        Me.Prew_.Size = New System.Drawing.Size(80, 45)
        Me.Prew_.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.Prew_.TabIndex = 27
        Me.Prew_.TabStop = False
        '
        'Depthdraw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1234, 728)
        Me.Controls.Add(Me.Prew_out_)
        Me.Controls.Add(Me.PictureBox_main_dop)
        Me.Controls.Add(Me.Prew_)
        Me.Controls.Add(Me.DepthLabel)
        Me.Controls.Add(Me.LB_scale)
        Me.Controls.Add(Me.Label_clicks)
        Me.Controls.Add(Me.BT_SB_wp)
        Me.Controls.Add(Me.Label_Timer1)
        Me.Controls.Add(Me.BT_SB_gamma)
        Me.Controls.Add(Me.Label_Timer2)
        Me.Controls.Add(Me.BT_SB_bp)
        Me.Controls.Add(Me.TB_SB_wp)
        Me.Controls.Add(Me.TB_SB_gamma)
        Me.Controls.Add(Me.TB_SB_bp)
        Me.Controls.Add(Me.SB_wp)
        Me.Controls.Add(Me.SB_gamma)
        Me.Controls.Add(Me.SB_bp)
        Me.Controls.Add(Me.Label_ind)
        Me.Controls.Add(Me.PictureBox_Main)
        Me.Controls.Add(Me.Panel_layers)
        Me.Controls.Add(Me.GB_Tools)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Depthdraw"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "DepthDraw"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GB_Tools.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.TrackBar_curve, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_location, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TrackBar_edges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.TrackBar_opacity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Main, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_main_dop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Prew_out_, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Prew_, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GrMap
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GrMap))
        Me.BT_pos_1_add = New System.Windows.Forms.Button()
        Me.PB_map = New System.Windows.Forms.PictureBox()
        Me.TB_pos_1_x = New System.Windows.Forms.TextBox()
        Me.TB_pos_1_y = New System.Windows.Forms.TextBox()
        Me.TB_pos_1_color = New System.Windows.Forms.TextBox()
        Me.TB_pos_1_opacity = New System.Windows.Forms.TextBox()
        Me.BT_pos_1_del = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BT_pos_2_del = New System.Windows.Forms.Button()
        Me.TB_pos_2_opacity = New System.Windows.Forms.TextBox()
        Me.TB_pos_2_color = New System.Windows.Forms.TextBox()
        Me.TB_pos_2_y = New System.Windows.Forms.TextBox()
        Me.TB_pos_2_x = New System.Windows.Forms.TextBox()
        Me.BT_pos_2_add = New System.Windows.Forms.Button()
        Me.BT_pos_3_del = New System.Windows.Forms.Button()
        Me.TB_pos_3_opacity = New System.Windows.Forms.TextBox()
        Me.TB_pos_3_color = New System.Windows.Forms.TextBox()
        Me.TB_pos_3_y = New System.Windows.Forms.TextBox()
        Me.TB_pos_3_x = New System.Windows.Forms.TextBox()
        Me.BT_pos_3_add = New System.Windows.Forms.Button()
        Me.BT_pos_4_del = New System.Windows.Forms.Button()
        Me.TB_pos_4_opacity = New System.Windows.Forms.TextBox()
        Me.TB_pos_4_color = New System.Windows.Forms.TextBox()
        Me.TB_pos_4_y = New System.Windows.Forms.TextBox()
        Me.TB_pos_4_x = New System.Windows.Forms.TextBox()
        Me.BT_pos_4_add = New System.Windows.Forms.Button()
        Me.BT_pos_5_del = New System.Windows.Forms.Button()
        Me.TB_pos_5_opacity = New System.Windows.Forms.TextBox()
        Me.TB_pos_5_color = New System.Windows.Forms.TextBox()
        Me.TB_pos_5_y = New System.Windows.Forms.TextBox()
        Me.TB_pos_5_x = New System.Windows.Forms.TextBox()
        Me.BT_pos_5_add = New System.Windows.Forms.Button()
        Me.BT_pos_6_del = New System.Windows.Forms.Button()
        Me.TB_pos_6_opacity = New System.Windows.Forms.TextBox()
        Me.TB_pos_6_color = New System.Windows.Forms.TextBox()
        Me.TB_pos_6_y = New System.Windows.Forms.TextBox()
        Me.TB_pos_6_x = New System.Windows.Forms.TextBox()
        Me.BT_pos_6_add = New System.Windows.Forms.Button()
        Me.CB_pos_1 = New System.Windows.Forms.CheckBox()
        Me.CB_pos_2 = New System.Windows.Forms.CheckBox()
        Me.CB_pos_3 = New System.Windows.Forms.CheckBox()
        Me.CB_pos_4 = New System.Windows.Forms.CheckBox()
        Me.CB_pos_5 = New System.Windows.Forms.CheckBox()
        Me.CB_pos_6 = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        CType(Me.PB_map, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BT_pos_1_add
        '
        Me.BT_pos_1_add.Image = My.Resources.Resources.choose
        Me.BT_pos_1_add.Location = New System.Drawing.Point(15, 206)
        Me.BT_pos_1_add.Name = "BT_pos_1_add"
        Me.BT_pos_1_add.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_1_add.TabIndex = 1
        Me.BT_pos_1_add.UseVisualStyleBackColor = True
        '
        'PB_map
        '
        Me.PB_map.BackColor = System.Drawing.Color.Green
        Me.PB_map.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PB_map.Location = New System.Drawing.Point(2, 3)
        Me.PB_map.Name = "PB_map"
        Me.PB_map.Size = New System.Drawing.Size(320, 180)
        Me.PB_map.TabIndex = 0
        Me.PB_map.TabStop = False
        '
        'TB_pos_1_x
        '
        Me.TB_pos_1_x.Location = New System.Drawing.Point(46, 206)
        Me.TB_pos_1_x.Name = "TB_pos_1_x"
        Me.TB_pos_1_x.Size = New System.Drawing.Size(43, 20)
        Me.TB_pos_1_x.TabIndex = 2
        '
        'TB_pos_1_y
        '
        Me.TB_pos_1_y.Location = New System.Drawing.Point(96, 206)
        Me.TB_pos_1_y.Name = "TB_pos_1_y"
        Me.TB_pos_1_y.Size = New System.Drawing.Size(46, 20)
        Me.TB_pos_1_y.TabIndex = 3
        '
        'TB_pos_1_color
        '
        Me.TB_pos_1_color.Location = New System.Drawing.Point(153, 206)
        Me.TB_pos_1_color.Name = "TB_pos_1_color"
        Me.TB_pos_1_color.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_1_color.TabIndex = 4
        '
        'TB_pos_1_opacity
        '
        Me.TB_pos_1_opacity.Location = New System.Drawing.Point(201, 206)
        Me.TB_pos_1_opacity.Name = "TB_pos_1_opacity"
        Me.TB_pos_1_opacity.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_1_opacity.TabIndex = 5
        '
        'BT_pos_1_del
        '
        Me.BT_pos_1_del.Image = My.Resources.Resources.delete3
        Me.BT_pos_1_del.Location = New System.Drawing.Point(290, 203)
        Me.BT_pos_1_del.Name = "BT_pos_1_del"
        Me.BT_pos_1_del.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_1_del.TabIndex = 6
        Me.BT_pos_1_del.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 186)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Add"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.Location = New System.Drawing.Point(60, 186)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "X"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(106, 186)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Y"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(149, 186)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Color"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label5.Location = New System.Drawing.Point(186, 186)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 16)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Opacity"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label6.Location = New System.Drawing.Point(280, 186)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 16)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Reset"
        '
        'BT_pos_2_del
        '
        Me.BT_pos_2_del.Image = My.Resources.Resources.delete3
        Me.BT_pos_2_del.Location = New System.Drawing.Point(290, 229)
        Me.BT_pos_2_del.Name = "BT_pos_2_del"
        Me.BT_pos_2_del.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_2_del.TabIndex = 18
        Me.BT_pos_2_del.UseVisualStyleBackColor = True
        '
        'TB_pos_2_opacity
        '
        Me.TB_pos_2_opacity.Location = New System.Drawing.Point(201, 232)
        Me.TB_pos_2_opacity.Name = "TB_pos_2_opacity"
        Me.TB_pos_2_opacity.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_2_opacity.TabIndex = 17
        '
        'TB_pos_2_color
        '
        Me.TB_pos_2_color.Location = New System.Drawing.Point(153, 232)
        Me.TB_pos_2_color.Name = "TB_pos_2_color"
        Me.TB_pos_2_color.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_2_color.TabIndex = 16
        '
        'TB_pos_2_y
        '
        Me.TB_pos_2_y.Location = New System.Drawing.Point(96, 232)
        Me.TB_pos_2_y.Name = "TB_pos_2_y"
        Me.TB_pos_2_y.Size = New System.Drawing.Size(46, 20)
        Me.TB_pos_2_y.TabIndex = 15
        '
        'TB_pos_2_x
        '
        Me.TB_pos_2_x.Location = New System.Drawing.Point(46, 232)
        Me.TB_pos_2_x.Name = "TB_pos_2_x"
        Me.TB_pos_2_x.Size = New System.Drawing.Size(43, 20)
        Me.TB_pos_2_x.TabIndex = 14
        '
        'BT_pos_2_add
        '
        Me.BT_pos_2_add.Image = My.Resources.Resources.choose
        Me.BT_pos_2_add.Location = New System.Drawing.Point(15, 232)
        Me.BT_pos_2_add.Name = "BT_pos_2_add"
        Me.BT_pos_2_add.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_2_add.TabIndex = 13
        Me.BT_pos_2_add.UseVisualStyleBackColor = True
        '
        'BT_pos_3_del
        '
        Me.BT_pos_3_del.Image = My.Resources.Resources.delete3
        Me.BT_pos_3_del.Location = New System.Drawing.Point(290, 255)
        Me.BT_pos_3_del.Name = "BT_pos_3_del"
        Me.BT_pos_3_del.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_3_del.TabIndex = 24
        Me.BT_pos_3_del.UseVisualStyleBackColor = True
        '
        'TB_pos_3_opacity
        '
        Me.TB_pos_3_opacity.Location = New System.Drawing.Point(201, 258)
        Me.TB_pos_3_opacity.Name = "TB_pos_3_opacity"
        Me.TB_pos_3_opacity.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_3_opacity.TabIndex = 23
        '
        'TB_pos_3_color
        '
        Me.TB_pos_3_color.Location = New System.Drawing.Point(153, 258)
        Me.TB_pos_3_color.Name = "TB_pos_3_color"
        Me.TB_pos_3_color.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_3_color.TabIndex = 22
        '
        'TB_pos_3_y
        '
        Me.TB_pos_3_y.Location = New System.Drawing.Point(96, 258)
        Me.TB_pos_3_y.Name = "TB_pos_3_y"
        Me.TB_pos_3_y.Size = New System.Drawing.Size(46, 20)
        Me.TB_pos_3_y.TabIndex = 21
        '
        'TB_pos_3_x
        '
        Me.TB_pos_3_x.Location = New System.Drawing.Point(46, 258)
        Me.TB_pos_3_x.Name = "TB_pos_3_x"
        Me.TB_pos_3_x.Size = New System.Drawing.Size(43, 20)
        Me.TB_pos_3_x.TabIndex = 20
        '
        'BT_pos_3_add
        '
        Me.BT_pos_3_add.Image = My.Resources.Resources.choose
        Me.BT_pos_3_add.Location = New System.Drawing.Point(15, 258)
        Me.BT_pos_3_add.Name = "BT_pos_3_add"
        Me.BT_pos_3_add.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_3_add.TabIndex = 19
        Me.BT_pos_3_add.UseVisualStyleBackColor = True
        '
        'BT_pos_4_del
        '
        Me.BT_pos_4_del.Image = My.Resources.Resources.delete3
        Me.BT_pos_4_del.Location = New System.Drawing.Point(290, 281)
        Me.BT_pos_4_del.Name = "BT_pos_4_del"
        Me.BT_pos_4_del.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_4_del.TabIndex = 30
        Me.BT_pos_4_del.UseVisualStyleBackColor = True
        '
        'TB_pos_4_opacity
        '
        Me.TB_pos_4_opacity.Location = New System.Drawing.Point(201, 284)
        Me.TB_pos_4_opacity.Name = "TB_pos_4_opacity"
        Me.TB_pos_4_opacity.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_4_opacity.TabIndex = 29
        '
        'TB_pos_4_color
        '
        Me.TB_pos_4_color.Location = New System.Drawing.Point(153, 284)
        Me.TB_pos_4_color.Name = "TB_pos_4_color"
        Me.TB_pos_4_color.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_4_color.TabIndex = 28
        '
        'TB_pos_4_y
        '
        Me.TB_pos_4_y.Location = New System.Drawing.Point(96, 284)
        Me.TB_pos_4_y.Name = "TB_pos_4_y"
        Me.TB_pos_4_y.Size = New System.Drawing.Size(46, 20)
        Me.TB_pos_4_y.TabIndex = 27
        '
        'TB_pos_4_x
        '
        Me.TB_pos_4_x.Location = New System.Drawing.Point(46, 284)
        Me.TB_pos_4_x.Name = "TB_pos_4_x"
        Me.TB_pos_4_x.Size = New System.Drawing.Size(43, 20)
        Me.TB_pos_4_x.TabIndex = 26
        '
        'BT_pos_4_add
        '
        Me.BT_pos_4_add.Image = My.Resources.Resources.choose
        Me.BT_pos_4_add.Location = New System.Drawing.Point(15, 284)
        Me.BT_pos_4_add.Name = "BT_pos_4_add"
        Me.BT_pos_4_add.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_4_add.TabIndex = 25
        Me.BT_pos_4_add.UseVisualStyleBackColor = True
        '
        'BT_pos_5_del
        '
        Me.BT_pos_5_del.Image = My.Resources.Resources.delete3
        Me.BT_pos_5_del.Location = New System.Drawing.Point(290, 307)
        Me.BT_pos_5_del.Name = "BT_pos_5_del"
        Me.BT_pos_5_del.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_5_del.TabIndex = 36
        Me.BT_pos_5_del.UseVisualStyleBackColor = True
        '
        'TB_pos_5_opacity
        '
        Me.TB_pos_5_opacity.Location = New System.Drawing.Point(201, 310)
        Me.TB_pos_5_opacity.Name = "TB_pos_5_opacity"
        Me.TB_pos_5_opacity.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_5_opacity.TabIndex = 35
        '
        'TB_pos_5_color
        '
        Me.TB_pos_5_color.Location = New System.Drawing.Point(153, 310)
        Me.TB_pos_5_color.Name = "TB_pos_5_color"
        Me.TB_pos_5_color.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_5_color.TabIndex = 34
        '
        'TB_pos_5_y
        '
        Me.TB_pos_5_y.Location = New System.Drawing.Point(96, 310)
        Me.TB_pos_5_y.Name = "TB_pos_5_y"
        Me.TB_pos_5_y.Size = New System.Drawing.Size(46, 20)
        Me.TB_pos_5_y.TabIndex = 33
        '
        'TB_pos_5_x
        '
        Me.TB_pos_5_x.Location = New System.Drawing.Point(46, 310)
        Me.TB_pos_5_x.Name = "TB_pos_5_x"
        Me.TB_pos_5_x.Size = New System.Drawing.Size(43, 20)
        Me.TB_pos_5_x.TabIndex = 32
        '
        'BT_pos_5_add
        '
        Me.BT_pos_5_add.Image = My.Resources.Resources.choose
        Me.BT_pos_5_add.Location = New System.Drawing.Point(15, 310)
        Me.BT_pos_5_add.Name = "BT_pos_5_add"
        Me.BT_pos_5_add.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_5_add.TabIndex = 31
        Me.BT_pos_5_add.UseVisualStyleBackColor = True
        '
        'BT_pos_6_del
        '
        Me.BT_pos_6_del.Image = My.Resources.Resources.delete3
        Me.BT_pos_6_del.Location = New System.Drawing.Point(290, 333)
        Me.BT_pos_6_del.Name = "BT_pos_6_del"
        Me.BT_pos_6_del.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_6_del.TabIndex = 42
        Me.BT_pos_6_del.UseVisualStyleBackColor = True
        '
        'TB_pos_6_opacity
        '
        Me.TB_pos_6_opacity.Location = New System.Drawing.Point(201, 336)
        Me.TB_pos_6_opacity.Name = "TB_pos_6_opacity"
        Me.TB_pos_6_opacity.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_6_opacity.TabIndex = 41
        '
        'TB_pos_6_color
        '
        Me.TB_pos_6_color.Location = New System.Drawing.Point(153, 336)
        Me.TB_pos_6_color.Name = "TB_pos_6_color"
        Me.TB_pos_6_color.Size = New System.Drawing.Size(36, 20)
        Me.TB_pos_6_color.TabIndex = 40
        '
        'TB_pos_6_y
        '
        Me.TB_pos_6_y.Location = New System.Drawing.Point(96, 336)
        Me.TB_pos_6_y.Name = "TB_pos_6_y"
        Me.TB_pos_6_y.Size = New System.Drawing.Size(46, 20)
        Me.TB_pos_6_y.TabIndex = 39
        '
        'TB_pos_6_x
        '
        Me.TB_pos_6_x.Location = New System.Drawing.Point(46, 336)
        Me.TB_pos_6_x.Name = "TB_pos_6_x"
        Me.TB_pos_6_x.Size = New System.Drawing.Size(43, 20)
        Me.TB_pos_6_x.TabIndex = 38
        '
        'BT_pos_6_add
        '
        Me.BT_pos_6_add.Image = My.Resources.Resources.choose
        Me.BT_pos_6_add.Location = New System.Drawing.Point(15, 336)
        Me.BT_pos_6_add.Name = "BT_pos_6_add"
        Me.BT_pos_6_add.Size = New System.Drawing.Size(23, 23)
        Me.BT_pos_6_add.TabIndex = 37
        Me.BT_pos_6_add.UseVisualStyleBackColor = True
        '
        'CB_pos_1
        '
        Me.CB_pos_1.AutoSize = True
        Me.CB_pos_1.Location = New System.Drawing.Point(251, 211)
        Me.CB_pos_1.Name = "CB_pos_1"
        Me.CB_pos_1.Size = New System.Drawing.Size(15, 14)
        Me.CB_pos_1.TabIndex = 43
        Me.CB_pos_1.UseVisualStyleBackColor = True
        '
        'CB_pos_2
        '
        Me.CB_pos_2.AutoSize = True
        Me.CB_pos_2.Location = New System.Drawing.Point(251, 235)
        Me.CB_pos_2.Name = "CB_pos_2"
        Me.CB_pos_2.Size = New System.Drawing.Size(15, 14)
        Me.CB_pos_2.TabIndex = 44
        Me.CB_pos_2.UseVisualStyleBackColor = True
        '
        'CB_pos_3
        '
        Me.CB_pos_3.AutoSize = True
        Me.CB_pos_3.Location = New System.Drawing.Point(251, 263)
        Me.CB_pos_3.Name = "CB_pos_3"
        Me.CB_pos_3.Size = New System.Drawing.Size(15, 14)
        Me.CB_pos_3.TabIndex = 45
        Me.CB_pos_3.UseVisualStyleBackColor = True
        '
        'CB_pos_4
        '
        Me.CB_pos_4.AutoSize = True
        Me.CB_pos_4.Location = New System.Drawing.Point(251, 287)
        Me.CB_pos_4.Name = "CB_pos_4"
        Me.CB_pos_4.Size = New System.Drawing.Size(15, 14)
        Me.CB_pos_4.TabIndex = 46
        Me.CB_pos_4.UseVisualStyleBackColor = True
        '
        'CB_pos_5
        '
        Me.CB_pos_5.AutoSize = True
        Me.CB_pos_5.Location = New System.Drawing.Point(251, 313)
        Me.CB_pos_5.Name = "CB_pos_5"
        Me.CB_pos_5.Size = New System.Drawing.Size(15, 14)
        Me.CB_pos_5.TabIndex = 47
        Me.CB_pos_5.UseVisualStyleBackColor = True
        '
        'CB_pos_6
        '
        Me.CB_pos_6.AutoSize = True
        Me.CB_pos_6.Location = New System.Drawing.Point(251, 339)
        Me.CB_pos_6.Name = "CB_pos_6"
        Me.CB_pos_6.Size = New System.Drawing.Size(15, 14)
        Me.CB_pos_6.TabIndex = 48
        Me.CB_pos_6.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.Location = New System.Drawing.Point(235, 187)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 16)
        Me.Label7.TabIndex = 49
        Me.Label7.Text = "Enable"
        '
        'GrMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(324, 372)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.CB_pos_6)
        Me.Controls.Add(Me.CB_pos_5)
        Me.Controls.Add(Me.CB_pos_4)
        Me.Controls.Add(Me.CB_pos_3)
        Me.Controls.Add(Me.CB_pos_2)
        Me.Controls.Add(Me.CB_pos_1)
        Me.Controls.Add(Me.BT_pos_6_del)
        Me.Controls.Add(Me.TB_pos_6_opacity)
        Me.Controls.Add(Me.TB_pos_6_color)
        Me.Controls.Add(Me.TB_pos_6_y)
        Me.Controls.Add(Me.TB_pos_6_x)
        Me.Controls.Add(Me.BT_pos_6_add)
        Me.Controls.Add(Me.BT_pos_5_del)
        Me.Controls.Add(Me.TB_pos_5_opacity)
        Me.Controls.Add(Me.TB_pos_5_color)
        Me.Controls.Add(Me.TB_pos_5_y)
        Me.Controls.Add(Me.TB_pos_5_x)
        Me.Controls.Add(Me.BT_pos_5_add)
        Me.Controls.Add(Me.BT_pos_4_del)
        Me.Controls.Add(Me.TB_pos_4_opacity)
        Me.Controls.Add(Me.TB_pos_4_color)
        Me.Controls.Add(Me.TB_pos_4_y)
        Me.Controls.Add(Me.TB_pos_4_x)
        Me.Controls.Add(Me.BT_pos_4_add)
        Me.Controls.Add(Me.BT_pos_3_del)
        Me.Controls.Add(Me.TB_pos_3_opacity)
        Me.Controls.Add(Me.TB_pos_3_color)
        Me.Controls.Add(Me.TB_pos_3_y)
        Me.Controls.Add(Me.TB_pos_3_x)
        Me.Controls.Add(Me.BT_pos_3_add)
        Me.Controls.Add(Me.BT_pos_2_del)
        Me.Controls.Add(Me.TB_pos_2_opacity)
        Me.Controls.Add(Me.TB_pos_2_color)
        Me.Controls.Add(Me.TB_pos_2_y)
        Me.Controls.Add(Me.TB_pos_2_x)
        Me.Controls.Add(Me.BT_pos_2_add)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BT_pos_1_del)
        Me.Controls.Add(Me.TB_pos_1_opacity)
        Me.Controls.Add(Me.TB_pos_1_color)
        Me.Controls.Add(Me.TB_pos_1_y)
        Me.Controls.Add(Me.TB_pos_1_x)
        Me.Controls.Add(Me.BT_pos_1_add)
        Me.Controls.Add(Me.PB_map)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "GrMap"
        Me.Text = "GrMap"
        CType(Me.PB_map, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PB_map As System.Windows.Forms.PictureBox
    Friend WithEvents BT_pos_1_add As System.Windows.Forms.Button
    Friend WithEvents TB_pos_1_x As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_1_y As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_1_color As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_1_opacity As System.Windows.Forms.TextBox
    Friend WithEvents BT_pos_1_del As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BT_pos_2_del As System.Windows.Forms.Button
    Friend WithEvents TB_pos_2_opacity As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_2_color As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_2_y As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_2_x As System.Windows.Forms.TextBox
    Friend WithEvents BT_pos_2_add As System.Windows.Forms.Button
    Friend WithEvents BT_pos_3_del As System.Windows.Forms.Button
    Friend WithEvents TB_pos_3_opacity As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_3_color As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_3_y As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_3_x As System.Windows.Forms.TextBox
    Friend WithEvents BT_pos_3_add As System.Windows.Forms.Button
    Friend WithEvents BT_pos_4_del As System.Windows.Forms.Button
    Friend WithEvents TB_pos_4_opacity As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_4_color As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_4_y As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_4_x As System.Windows.Forms.TextBox
    Friend WithEvents BT_pos_4_add As System.Windows.Forms.Button
    Friend WithEvents BT_pos_5_del As System.Windows.Forms.Button
    Friend WithEvents TB_pos_5_opacity As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_5_color As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_5_y As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_5_x As System.Windows.Forms.TextBox
    Friend WithEvents BT_pos_5_add As System.Windows.Forms.Button
    Friend WithEvents BT_pos_6_del As System.Windows.Forms.Button
    Friend WithEvents TB_pos_6_opacity As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_6_color As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_6_y As System.Windows.Forms.TextBox
    Friend WithEvents TB_pos_6_x As System.Windows.Forms.TextBox
    Friend WithEvents BT_pos_6_add As System.Windows.Forms.Button
    Friend WithEvents CB_pos_1 As System.Windows.Forms.CheckBox
    Friend WithEvents CB_pos_2 As System.Windows.Forms.CheckBox
    Friend WithEvents CB_pos_3 As System.Windows.Forms.CheckBox
    Friend WithEvents CB_pos_4 As System.Windows.Forms.CheckBox
    Friend WithEvents CB_pos_5 As System.Windows.Forms.CheckBox
    Friend WithEvents CB_pos_6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class

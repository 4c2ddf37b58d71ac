<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Map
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Map))
        Me.PictureBox_map = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox_map, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_map
        '
        Me.PictureBox_map.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox_map.Location = New System.Drawing.Point(7, 9)
        Me.PictureBox_map.Margin = New System.Windows.Forms.Padding(0)
        Me.PictureBox_map.Name = "PictureBox_map"
        Me.PictureBox_map.Size = New System.Drawing.Size(960, 540)
        Me.PictureBox_map.TabIndex = 58
        Me.PictureBox_map.TabStop = False
        '
        'Map
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(975, 555)
        Me.Controls.Add(Me.PictureBox_map)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Map"
        Me.Text = "Map"
        CType(Me.PictureBox_map, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox_map As System.Windows.Forms.PictureBox
End Class

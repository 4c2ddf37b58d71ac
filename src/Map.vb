''' <summary>
''' Draws a small map of the silhouettes held by Depthdraw, one line segment per silhouette. On load
''' it sets a blank bitmap as the box image and computes the factors that shrink main-canvas
''' coordinates and 0–255 color values to map pixels. Every paint walks Depthdraw.sils, highlights
''' the one at index frames_current_sil, and draws a line shaped by its gr_type. Load must run
''' before the first paint, because paint divides by the scale fields.
''' </summary>
Friend Class Map

    Private Pen1 As New Pen(Color.Black, 1)
    Private Pen2 As New Pen(Color.Red, 1)
    Private Pen3 As New Pen(Color.Gray, 1)

    ''' <summary>
    ''' Reassigned for each silhouette during paint, so it holds whichever pen was used last.
    ''' </summary>
    Private pen_cur As Pen = Pen1


    Private ImageEmptyPB As Image

    Private map_im As Image
    Private map_graf As Graphics

    Private canvas_w As Integer
    Private canvas_h As Integer
    Private scale_PB_w As Single
    Private scale_PB_h As Single
    Private cof As Single


    Private Sub Map_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        ' Repaints so the map follows changes made in Depthdraw while this form was unfocused.
        PictureBox_map.Refresh()
    End Sub

    Private Sub Map_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ImageEmptyPB = New Bitmap(PictureBox_map.Width, PictureBox_map.Height)
        PictureBox_map.Image = ImageEmptyPB
        map_im = PictureBox_map.Image

        canvas_w = Depthdraw.PictureBox_main_dop.Width
        canvas_h = Depthdraw.PictureBox_main_dop.Height

        ' Canvas pixels per map pixel, e.g. 1920 / 960 = 2 puts canvas x 100 at 50.
        scale_PB_w = canvas_w / PictureBox_map.Width
        scale_PB_h = canvas_h / PictureBox_map.Height

        ' Map pixels per color level, e.g. a height of 510 gives 2.
        cof = PictureBox_map.Height / 255

    End Sub

    Private Sub PictureBox_map_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox_map.Paint
        map_graf = e.Graphics

        Dim t_cur As Integer = Depthdraw.frames_current_sil

        For i As Integer = 0 To Depthdraw.sils.Count - 1
            ' The current silhouette is red and all others black.
            If t_cur = i Then pen_cur = Pen2 Else pen_cur = Pen1
            Dim sil_1 As Siluet = Depthdraw.sils.Item(i)
            Dim color1 As Integer = sil_1.color1
            Dim color2 As Integer = sil_1.color2
            Dim color3 As Integer = sil_1.color3
            ' For example, rect X 100 and width 50 at scale 2 give x 50 to 75.
            Dim x1 As Integer = CInt(sil_1.rect.X / scale_PB_w)
            Dim x2 As Integer = CInt((sil_1.rect.X + sil_1.rect.Width) / scale_PB_w)
            Dim y1 As Integer = CInt(color1 * cof / scale_PB_h)
            Dim y_w As Integer = CInt(color2 * cof / scale_PB_h - y1)
            ' Vertical midpoint between the two color values.
            Dim y_m As Integer = CInt((color1 + color2) / 2 * cof / scale_PB_h)
            If sil_1.gr_type = 2 Or sil_1.gr_type = 3 Then
                y1 = CInt(Math.Min(color1, color2) * cof / scale_PB_w)
                y_w = CInt(Math.Max(color1, color2) * cof / scale_PB_h - y1)
            End If
            ' Type 0 is flat at color1, type 1 slopes from color1 to color2, and types 2 and 3 are
            ' flat at the midpoint. Any other gr_type draws nothing.
            If sil_1.gr_type = 0 Then map_graf.DrawLine(pen_cur, x1, y1, x2, y1)   ' Depth 1-ый
            If sil_1.gr_type = 1 Then map_graf.DrawLine(pen_cur, x1, y1, x2, y1 + y_w) ' Depth 2-ый
            If sil_1.gr_type = 2 Then map_graf.DrawLine(pen_cur, x1, y_m, x2, y_m)   ' Depth 3-ый
            If sil_1.gr_type = 3 Then map_graf.DrawLine(pen_cur, x1, y_m, x2, y_m)

        Next
    End Sub
End Class

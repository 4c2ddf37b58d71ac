' Keeps one polygon layer of a grey-level depth drawing: points arrive through StartSil and
' EndSil, count_rect derives the bounding boxes and brush center, and fillsil picks one of six
' FillGr methods by gr_type to build a grey brush. Each FillGr method first draws an opaque
' thumbnail through draw_prew, then a copy at opacity op, and passes it to merge, which writes the
' filled polygon into the shared Depthdraw.graf_main_im. Rotation and scaling always pivot on the
' brush center, in the same order in count_rect, ReDraw_Select, merge and draw_prew. The layer
' shares canvas size, pens, flags and images with Depthdraw, and count_rect must run after any
' change to coords, because the brushes and merge's pixel loop read rect and merge_x/y/w/h.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.Drawing.Text

Partial Class Siluet
    ''' <summary>
    ''' Copies a block of pixels between two device contexts, combining source and destination by
    ''' the raster operation dwRop; merge's sort 2 path is the only caller.
    ''' </summary>
    Declare Auto Function BitBlt Lib "GDI32.DLL" ( _
   ByVal hdcDest As IntPtr, _
   ByVal nXDest As Integer, _
   ByVal nYDest As Integer, _
   ByVal nWidth As Integer, _
   ByVal nHeight As Integer, _
   ByVal hdcSrc As IntPtr, _
   ByVal nXSrc As Integer, _
   ByVal nYSrc As Integer, _
   ByVal dwRop As Integer) As Boolean

    ''' <summary>
    ''' Scratch values for the per-pixel loops in merge and FillGrCompound; l is the byte offset of
    ''' the current pixel.
    ''' </summary>
    Dim RedValue1 As Integer
    Dim RedValue2 As Integer
    Dim l As Integer
    ''' <summary>
    ''' Set by count_rect; they bound the pixels merge's sort 1 loop visits.
    ''' </summary>
    Dim merge_x As Integer
    Dim merge_y As Integer
    Dim merge_w As Integer
    Dim merge_h As Integer
    ''' <summary>
    ''' Canvas size in pixels, copied from Depthdraw once, when the layer is built.
    ''' </summary>
    Dim PB_w As Integer
    Dim PB_h As Integer
    ''' <summary>
    ''' Holds bytes per pixel, not bits: every offset is computed as x * 4.
    ''' </summary>
    Dim bitsPerPixel As Integer
    Dim begin_x As Integer
    Dim begin_y As Integer
    Dim pathBrush As PathGradientBrush
    Dim Pen As Pen
    ''' <summary>
    ''' Thumbnail size used by draw_prew.
    ''' </summary>
    Dim w As Integer
    Dim h As Integer
    Dim PB_main_gr As System.Drawing.Graphics
    ''' <summary>
    ''' Standard GDI raster operation codes for BitBlt; merge passes SRCCOPY, SRCPAINT and SRCAND.
    ''' </summary>
    Private SRCCOPY As Integer = &HCC0020 'Скопировать
    Private SRCAND As Integer = &H8800C6 'Объединение
    Private MERGECOPY As Integer = &HC000CA 'Слияние
    Private SRCPAINT As Integer = &HEE0086 'Наложение
    Private SRCINVERT As Integer = &H660046 'Исключающее или
    Dim PB_rect As Rectangle
    ''' <summary>
    ''' Valid entries are 0..kolvo; when empty, kolvo is -1 but coords still holds one placeholder
    ''' point, so coords.Length is 1.
    ''' </summary>
    Public coords As Point()
    Public kolvo As Integer 'количество координат
    Public prew As Bitmap
    ''' <summary>
    ''' Grey levels used as equal R, G and B, so they must lie in 0..255 or Color.FromArgb throws.
    ''' </summary>
    Public color1 As Integer
    Public color2 As Integer
    Public color3 As Integer
    ''' <summary>
    ''' The brushes use angle - 90 as the LinearGradientBrush angle, so 90 runs the gradient left to
    ''' right across rect.
    ''' </summary>
    Public angle As Integer
    ''' <summary>
    ''' Both at -1000 means no center was set; FillGrCircle and FillGrCompound then keep the brush
    ''' center.
    ''' </summary>
    Public center_x As Integer
    Public center_y As Integer
    Public brush_c_x As Integer
    Public brush_c_y As Integer
    ''' <summary>
    ''' fillsil maps 0 to 5 onto the six FillGr methods; any other value draws nothing.
    ''' </summary>
    Public gr_type As Integer
    ''' <summary>
    ''' merge handles 0, 1 and 2; any other value only sets and clears GrafLock.
    ''' </summary>
    Public sort As Integer
    Public enable As Boolean
    Public enable_del As Boolean
    Public rotate As Single
    Public scalex As Single
    Public scaley As Single
    Public prew_ind As Boolean
    ''' <summary>
    ''' Percentages along the gradient axis: loc places the middle stop, and curve pulls the quarter
    ''' stops toward it.
    ''' </summary>
    Public loc As Integer
    Public curve As Integer
    Public color_op As Integer
    ''' <summary>
    ''' Width of the transparent fade in percent, used only when edges_bool is True; in merge's sort
    ''' 1 edges_bool also lays the old image under the fill.
    ''' </summary>
    Public edges As Integer
    Public edges_bool As Boolean
    ''' <summary>
    ''' Six optional gradient points for FillGrCompound, indexed 0..5 in all five arrays; p_num
    ''' counts the enabled ones.
    ''' </summary>
    Public p_enable As Boolean()
    Public p_color As Integer()
    Public p_opacity As Integer()
    Public p_x As Integer()
    Public p_y As Integer()
    Public p_num As Integer
    Public rect As Rectangle
    Public rect2 As Rectangle
    ''' <summary>
    ''' A layer with no point yet (kolvo -1), sized for the form's canvas; the form's drawing
    ''' flags are left alone.
    ''' </summary>
    Sub New()
        ReDim coords(0)
        kolvo = -1
        p_enable = New Boolean(5) {}
        p_color = New Integer(5) {}
        ' New gradient points start fully opaque.
        p_opacity = New Integer() {255, 255, 255, 255, 255, 255}
        p_x = New Integer(5) {}
        p_y = New Integer(5) {}
        PB_w = Depthdraw.PB_w
        PB_h = Depthdraw.PB_h
        ' Thumbnails are 80 px wide with the canvas's aspect ratio, as the layer panel lays them out.
        w = 80
        ' For example, an 800 x 600 canvas gives 600 / 800 * 80 = 60 px.
        h = CInt(PB_h / PB_w * w)
        bitsPerPixel = 4
    End Sub
    ''' <summary>
    ''' Appends a point: by_click is True for a click on the canvas, False for a point read from a
    ''' file.
    ''' </summary>
    Sub StartSil(x As Integer, y As Integer, by_click As Boolean)
        kolvo += 1
        ' ReDim Preserve grows the array by one each call; on the first point kolvo goes from -1
        ' to 0, and the placeholder slot is reused.
        ReDim Preserve coords(kolvo)
        coords(kolvo) = New Point(x, y)
    End Sub
    ''' <summary>
    ''' Closes the outline with a last point, unless it repeats the last one (a reload must not grow
    ''' the outline), counts the enabled gradient points and tells the form that the layer is finished.
    ''' </summary>
    Sub EndSil(x As Integer, y As Integer)
        ' Needs at least one point, or coords(-1) throws; comparing with the last point keeps a
        ' closing point equal to it from being added twice.
        If coords(kolvo).X <> x Or coords(kolvo).Y <> y Then StartSil(x, y, False)
        ' rect, rect2 and merge_* must be refreshed after the last point, before any fill.
        count_rect()
        count_p_num()
        Depthdraw.sil_finish = True
    End Sub
    ''' <summary>
    ''' Counts the enabled entries among the six gradient points.
    ''' </summary>
    Sub count_p_num()
        p_num = 0
        For a = 0 To 5
            If p_enable(a) Then p_num += 1
        Next
    End Sub
    Sub ClearCoords() 'удаление всех координат
        ' Keeps a one-element array, so coords is never Nothing, and clears the form's start and
        ' finish flags so a new outline can begin.
        ReDim coords(0)
        kolvo = -1
        enable_del = True ' разрешаем очиску коорданат при расчете лассо при 3 -ем нажатии мышки
        Depthdraw.sil_finish = False
        Depthdraw.sil_start = False
    End Sub
    Sub DelCoord() 'удаление последней координаты (при нажатии на Del)
        ' Never shrinks below two points: with three points (kolvo 2) one is removed, and with two
        ' nothing happens.
        If kolvo > 1 Then
            kolvo -= 1
            ReDim Preserve coords(kolvo)
        End If

    End Sub
    Sub MoveCoords(x As Integer, y As Integer)
        ' Shifts every element, including the placeholder of an empty layer; for example, a move
        ' of (5, -3) turns (100, 40) into (105, 37), and rect moves with it after count_rect.
        For a = 0 To coords.Length - 1
            coords(a).X = coords(a).X + x
            coords(a).Y = coords(a).Y + y
        Next
        count_rect()
    End Sub
    ''' <summary>
    ''' rect is the bounding box of the points and rect2 the frame ReDraw_Select draws, 10 px
    ''' outside rect and turned and scaled about the brush center as merge draws. merge_x/y/w/h
    ''' bound every pixel the fill can touch, within the canvas.
    ''' </summary>
    Sub count_rect()
        ' The brush is built only to read its default CenterPoint, which becomes the pivot for
        ' rotation and scaling.
        Dim pthGrBrush As New PathGradientBrush(coords)
        brush_c_x = pthGrBrush.CenterPoint.X
        brush_c_y = pthGrBrush.CenterPoint.Y
        pthGrBrush.Dispose()
        Dim fill As New GraphicsPath
        fill.AddPolygon(coords)
        rect = Rectangle.Round(fill.GetBounds())

        ' Matrix calls prepend, so a point is first moved by minus the center, then scaled,
        ' rotated and moved back; with center (100, 50) and scalex 2, point (110, 50) maps to
        ' (120, 50).
        Dim m As New Matrix
        m.Translate(brush_c_x, brush_c_y)
        m.Rotate(rotate)
        m.Scale(scalex, scaley)
        m.Translate(-brush_c_x, -brush_c_y)
        Dim frame As New GraphicsPath
        frame.AddRectangle(Rectangle.Inflate(rect, 10, 10))
        frame.Transform(m)
        rect2 = Rectangle.Round(frame.GetBounds())
        fill.Transform(m)
        ' The transformed fill bounds plus 2 px on each side.
        Dim merge_rect As Rectangle = Rectangle.Inflate(Rectangle.Round(fill.GetBounds()), 2, 2)
        ' Clipping to the canvas keeps merge's loop inside the bitmap; a shape fully off the
        ' canvas leaves an empty rectangle, so the loop does not run.
        merge_rect.Intersect(New Rectangle(0, 0, PB_w, PB_h))
        merge_x = merge_rect.X
        merge_y = merge_rect.Y
        merge_w = merge_rect.Width
        merge_h = merge_rect.Height
    End Sub
    ''' <summary>
    ''' One "x y" line per point; an empty layer still prints its placeholder point.
    ''' </summary>
    Function PrintCoords() As String 'вывод координат силуета
        Dim str As String = ""
        For Each Point In coords
            str = str & Point.X & " " & Point.Y & vbNewLine
        Next
        Return str
    End Function
    ''' <summary>
    ''' Copies the form's current gradient settings from Depthdraw into this layer, so the next
    ''' fillsil draws with them.
    ''' </summary>
    Sub ReDraw(state As Integer, sil_num As Integer, color1 As Integer, color2 As Integer, angle As Integer, cx As Integer, cy As Integer, sort As Integer, gradient As Integer)
        Me.color1 = Depthdraw.color1
        Me.color2 = Depthdraw.color2
        center_x = Depthdraw.c_x
        center_y = Depthdraw.c_y
        Me.angle = Depthdraw.angle
        gr_type = Depthdraw.gradient
        Me.sort = Depthdraw.sort
    End Sub
    ''' <summary>
    ''' Draws the outline while it is being built: each point is mapped from canvas to screen as x *
    ''' scale_PB / scale_PB_zoom + offset, so x 200 with scale 0.5, zoom 2 and offset 10 lands at
    ''' 60.
    ''' </summary>
    Sub ReDraw_Move(gr As Graphics, scale_PB As Single, scale_PB_zoom As Single, scale_PB_zoom_loc As Point)
        ' The clone only supplies an array of the right length to overwrite.
        Dim Points As Point() = coords.Clone()
        For a = 0 To kolvo
            Points(a).X = coords(a).X * scale_PB / scale_PB_zoom + scale_PB_zoom_loc.X
            Points(a).Y = coords(a).Y * scale_PB / scale_PB_zoom + scale_PB_zoom_loc.Y
        Next
        ' Draws the lines between points only while the form has an outline in progress.
        If Depthdraw.sil_start And kolvo > 0 Then
            For q = 1 To kolvo
                gr.DrawLine(Depthdraw.Pen_Line, Points(q - 1), Points(q))
            Next
        End If
        ' Rubber-band line from the last point to the mouse; it needs kolvo >= 0.
        gr.DrawLine(Depthdraw.Pen_Line, Points(kolvo), Depthdraw.mouseloc)
    End Sub
    Sub ReDraw_Select(gr As Graphics, scale_PB As Single, scale_PB_zoom As Single, scale_PB_zoom_loc As Point)
        Dim pthGrBrush As New PathGradientBrush(coords)
        brush_c_x = pthGrBrush.CenterPoint.X
        brush_c_y = pthGrBrush.CenterPoint.Y
        pthGrBrush.Dispose()

        ' Translate, rotate, scale, translate back: rotation and scaling pivot on the brush center
        ' point, mapped to the screen as the frame is, in the same order merge and draw_prew use.
        Dim pivot As New PointF(Me.brush_c_x * scale_PB / scale_PB_zoom + scale_PB_zoom_loc.X, Me.brush_c_y * scale_PB / scale_PB_zoom + scale_PB_zoom_loc.Y)
        gr.TranslateTransform(pivot.X, pivot.Y)
        gr.RotateTransform(Me.rotate)
        gr.ScaleTransform(Me.scalex, Me.scaley)
        gr.TranslateTransform(-pivot.X, -pivot.Y)
        ' The canvas rect mapped to the screen by the same formula as the points, and rounded to
        ' whole pixels.
        Dim rec As New Rectangle(Me.rect.X * scale_PB / scale_PB_zoom + scale_PB_zoom_loc.X, Me.rect.Y * scale_PB / scale_PB_zoom + scale_PB_zoom_loc.Y, Me.rect.Width * scale_PB / scale_PB_zoom, Me.rect.Height * scale_PB / scale_PB_zoom)
        ' The four sides are drawn 10 screen pixels outside rec, under the rotation and scale set
        ' above.
        gr.DrawLine(Depthdraw.Pen_Line, rec.X - 10, rec.Y - 10, rec.X - 10, rec.Height + rec.Y + 10)
        gr.DrawLine(Depthdraw.Pen_Line, rec.X + rec.Width + 10, rec.Height + rec.Y + 10, rec.X + rec.Width + 10, rec.Y - 10)
        gr.DrawLine(Depthdraw.Pen_Line, rec.X - 10, rec.Y - 10, rec.X + rec.Width + 10, rec.Y - 10)
        gr.DrawLine(Depthdraw.Pen_Line, rec.X + rec.Width + 10, rec.Height + rec.Y + 10, rec.X - 10, rec.Height + rec.Y + 10)
        ' Clears the whole transform of gr, including anything the caller had set.
        gr.ResetTransform()
    End Sub
    ''' <summary>
    ''' do_prew refreshes the thumbnail, do_fill writes into the main image, and op (0..255) is the
    ''' opacity of the written fill.
    ''' </summary>
    Sub fillsil(do_prew As Boolean, do_fill As Boolean, op As Integer)
        Select Case gr_type
            Case 0
                FillGrOff(do_prew, do_fill, op)
            Case 1
                FillGrLine(do_prew, do_fill, op)
            Case 2
                FillGrCircle(do_prew, do_fill, op)
            Case 3
                FillGrBarrel(do_prew, do_fill, op)
            Case 4
                FillGrTri(do_prew, do_fill, op)
            Case 5
                FillGrCompound(do_prew, do_fill, op)
        End Select
    End Sub
    Private Sub merge(pBrush As Brush, sort As Integer, rotate As Single, scalex As Single, scaley As Single)
        ' GrafLock stays True while graf_main_im is being replaced, and is cleared at the end.
        Depthdraw.GrafLock = True
        If sort = 0 Then
            ' Sort 0 paints straight over the base: the assignment shares the graf_old_main_im
            ' object without copying it, so the fill lands on both names.
            Depthdraw.graf_main_im = Depthdraw.graf_old_main_im
            Dim imgr As Graphics = Graphics.FromImage(Depthdraw.graf_main_im)
            imgr.TranslateTransform(Me.brush_c_x, Me.brush_c_y)
            imgr.RotateTransform(Me.rotate)
            imgr.ScaleTransform(Me.scalex, Me.scaley)
            imgr.TranslateTransform(-Me.brush_c_x, -Me.brush_c_y)
            imgr.FillPolygon(pBrush, coords)
            imgr.ResetTransform()
            imgr.Dispose()
        ElseIf sort = 2 Then
            ' Sort 2 draws the fill alone on a transparent canvas-sized bitmap, which then becomes
            ' the new main image.
            Dim pic2 As New Bitmap(PB_w, PB_h)
            Dim gr2 As Graphics = Graphics.FromImage(pic2)
            Depthdraw.graf_main_im = Depthdraw.graf_old_main_im
            gr2.TranslateTransform(Me.brush_c_x, Me.brush_c_y)
            gr2.RotateTransform(Me.rotate)
            gr2.ScaleTransform(Me.scalex, Me.scaley)
            gr2.TranslateTransform(-Me.brush_c_x, -Me.brush_c_y)
            gr2.FillPolygon(pBrush, coords)
            gr2.ResetTransform()

            Dim gr3 As Graphics = Graphics.FromImage(Depthdraw.graf_main_im)
            Dim pic3 As New Bitmap(PB_w, PB_h)

            Dim gr4 As Graphics = Graphics.FromImage(pic3)
            Dim hdc_main As IntPtr = gr3.GetHdc()
            Dim hdc_tmp2 As IntPtr = gr2.GetHdc()
            Dim hdc_tmp As IntPtr = gr4.GetHdc()
            ' pic3 gets the fill, is ORed with the main image, then ANDed with it, and the result
            ' is copied back into pic2.
            BitBlt(hdc_tmp, 0, 0, PB_w, PB_h, hdc_tmp2, 0, 0, SRCCOPY)
            BitBlt(hdc_tmp, 0, 0, PB_w, PB_h, hdc_main, 0, 0, SRCPAINT)
            BitBlt(hdc_tmp, 0, 0, PB_w, PB_h, hdc_main, 0, 0, SRCAND)
            BitBlt(hdc_tmp2, 0, 0, PB_w, PB_h, hdc_tmp, 0, 0, SRCCOPY)
            gr3.ReleaseHdc(hdc_main)
            gr2.ReleaseHdc(hdc_tmp2)
            gr4.ReleaseHdc(hdc_tmp)
            gr3.Dispose()
            gr2.Dispose()
            gr4.Dispose()
            pic3.Dispose()

            Depthdraw.graf_main_im = pic2
            gr2.Dispose()
        ElseIf sort = 1 Then
            ' Sort 1 draws the fill on its own bitmap, then merges it pixel by pixel into a copy
            ' of the base image.
            Dim pic As New Bitmap(PB_w, PB_h)
            Dim imgr As Graphics = Graphics.FromImage(pic)
            If edges_bool Then
                imgr.DrawImageUnscaled(Depthdraw.graf_old_main_im, 0, 0)
            End If
            imgr.TranslateTransform(Me.brush_c_x, Me.brush_c_y)
            imgr.RotateTransform(Me.rotate)
            imgr.ScaleTransform(Me.scalex, Me.scaley)
            imgr.TranslateTransform(-Me.brush_c_x, -Me.brush_c_y)
            imgr.FillPolygon(pBrush, coords)
            ' The clone leaves graf_old_main_im unchanged, so later calls can start again from the
            ' same base.
            Depthdraw.graf_main_im = Depthdraw.graf_old_main_im.Clone
            Dim b1 As System.Drawing.Imaging.BitmapData = Depthdraw.graf_main_im.LockBits(Depthdraw.ImageApplyRect, System.Drawing.Imaging.ImageLockMode.ReadWrite, Depthdraw.graf_main_im.PixelFormat)
            ' Both arrays use b1's size, so pic's locked stride is expected to match the main
            ' image's.
            Dim arrSize As Integer = (Math.Abs(b1.Stride) * b1.Height)
            Dim arrCurrent As Byte() = New Byte(arrSize - 1) {}
            Dim b2 As BitmapData = pic.LockBits(Depthdraw.ImageApplyRect, System.Drawing.Imaging.ImageLockMode.ReadWrite, pic.PixelFormat)
            Dim arrCurrent2 As Byte() = New Byte(arrSize - 1) {}
            System.Runtime.InteropServices.Marshal.Copy(b1.Scan0, arrCurrent, 0, arrSize)
            System.Runtime.InteropServices.Marshal.Copy(b2.Scan0, arrCurrent2, 0, arrSize)
            Dim p As Integer = 0
            For y As Integer = merge_y To merge_y + merge_h - 1
                ' Rows and columns are absolute canvas positions, so byte offsets are taken
                ' relative to the locked rectangle's origin.
                p = b2.Stride * y
                For x As Integer = merge_x To merge_x + merge_w - 1
                    l = p + x * bitsPerPixel
                    ' A nonzero alpha byte (offset 3) marks a pixel the fill touched; the Byte
                    ' converts to True when nonzero.
                    If arrCurrent2(l + 3) Then
                        ' Where both images have the pixel, the one with the larger byte at offset
                        ' 1 wins; since the fills are grey, that byte stands for the whole color,
                        ' so a fill value of 200 replaces 120 but not 220.
                        If arrCurrent(l + 3) Then
                            RedValue1 = arrCurrent(l + 1)
                            RedValue2 = arrCurrent2(l + 1)
                            If RedValue1 < RedValue2 Then
                                arrCurrent(l) = arrCurrent2(l)
                                arrCurrent(l + 1) = arrCurrent2(l + 1)
                                arrCurrent(l + 2) = arrCurrent2(l + 2)
                                arrCurrent(l + 3) = arrCurrent2(l + 3)
                            End If
                        Else
                            ' Pixels that are transparent in the base take the fill's four bytes
                            ' as they are, alpha included.
                            arrCurrent(l) = arrCurrent2(l)
                            arrCurrent(l + 1) = arrCurrent2(l + 1)
                            arrCurrent(l + 2) = arrCurrent2(l + 2)
                            arrCurrent(l + 3) = arrCurrent2(l + 3)
                        End If
                    End If
                Next
            Next

            ' Only the merged base array goes back; pic is thrown away.
            System.Runtime.InteropServices.Marshal.Copy(arrCurrent, 0, b1.Scan0, arrSize)
            pic.UnlockBits(b2)
            Depthdraw.graf_main_im.UnlockBits(b1)

            imgr.Dispose()
            pic.Dispose()
        End If
        Depthdraw.GrafLock = False
    End Sub

    Private Sub draw_prew(pBrush As Brush)
        ' Draws on a blank canvas-sized bitmap with the layer's transform, then shrinks it to w x
        ' h, so the thumbnail shows the shape's position on the canvas.
        Dim pic As New Bitmap(Depthdraw.PB_w, Depthdraw.PB_h)
        Dim imgr As Graphics = Graphics.FromImage(pic)
        imgr.TranslateTransform(Me.brush_c_x, Me.brush_c_y)
        imgr.RotateTransform(Me.rotate)
        imgr.ScaleTransform(Me.scalex, Me.scaley)
        imgr.TranslateTransform(-Me.brush_c_x, -Me.brush_c_y)
        imgr.FillPolygon(pBrush, coords)
        imgr.Dispose()
        prew = pic.GetThumbnailImage(w, h, Nothing, Nothing)
        pic.Dispose()
    End Sub
    Private Sub FillGrOff(do_prew As Boolean, do_fill As Boolean, op As Integer)
        Dim pthGrBrush As New PathGradientBrush(coords)
        brush_c_x = pthGrBrush.CenterPoint.X
        brush_c_y = pthGrBrush.CenterPoint.Y
        pthGrBrush.Dispose()

        ' Both ends are color1, so the fill is solid; a LinearGradientBrush is used so the Edges
        ' fade can be added along the gradient axis.
        Dim brush As New LinearGradientBrush(Me.rect, Color.FromArgb(255, Me.color1, Me.color1, Me.color1), Color.FromArgb(255, Me.color1, Me.color1, Me.color1), Me.angle - 90)
        If do_prew Then draw_prew(brush)
        brush = New LinearGradientBrush(Me.rect, Color.FromArgb(op, Me.color1, Me.color1, Me.color1), Color.FromArgb(op, Me.color1, Me.color1, Me.color1), Me.angle - 90)

        If Me.edges_bool Then
            Dim c1 As Color = Color.FromArgb(0, Me.color1, Me.color1, Me.color1)
            Dim c2 As Color = Color.FromArgb(op, Me.color1, Me.color1, Me.color1)
            Dim cb As New ColorBlend()
            cb.Colors = New Color() {c2, c2, c1}
            ' Opaque from the start to (100 - edges)% of the axis, then fading to alpha 0 at the
            ' end; with edges 20 the fade covers the last fifth of rect.
            cb.Positions = New Single() {0.0F, (100 - Me.edges) / 100, 1.0F}
            brush.InterpolationColors = cb
        End If


        If do_fill Then merge(brush, sort, rotate, scalex, scaley)
    End Sub

    Private Sub FillGrLine(do_prew As Boolean, do_fill As Boolean, op As Integer)
        Dim pthGrBrush As New PathGradientBrush(coords)
        brush_c_x = pthGrBrush.CenterPoint.X
        brush_c_y = pthGrBrush.CenterPoint.Y
        pthGrBrush.Dispose()
        ' With loc 40 and curve 0 the stops are 0.2, 0.4 and 0.7; with curve 50 they move to 0.3,
        ' 0.4 and 0.55.
        Dim cur1 As Single = loc / 100
        Dim cur As Single = cur1 / 2 + curve / 100 * (cur1 / 2)
        Dim cur3 As Single = cur1 + (1 - cur1) / 2 - (curve / 100 * ((1 - cur1) / 2))
        ' Factors give the share of color2, so the half-and-half mix sits at loc.
        Dim relFactors As Single() = New Single() {0.0F, 0.25F, 0.5F, 0.75F, 1.0F}
        Dim relPositions As Single() = New Single() {0.0F, cur, cur1, cur3, 1.0F}
        Dim b As Blend = New Blend()
        b.Factors = relFactors
        b.Positions = relPositions

        Dim brush As New LinearGradientBrush(Me.rect, Color.FromArgb(255, Me.color1, Me.color1, Me.color1), Color.FromArgb(255, Me.color2, Me.color2, Me.color2), Me.angle - 90)
        brush.Blend = b
        If do_prew Then draw_prew(brush)
        brush = New LinearGradientBrush(Me.rect, Color.FromArgb(op, Me.color1, Me.color1, Me.color1), Color.FromArgb(op, Me.color2, Me.color2, Me.color2), Me.angle - 90)
        brush.Blend = b

        If Me.edges_bool Then
            ' A mix weighted by edges; with color1 200, color2 100 and edges 30 it gives 60 + 70 =
            ' 130.
            Dim cs As Integer = Me.color1 * Me.edges / 100 + Me.color2 * (100 - Me.edges) / 100
            Dim c1 As Color = Color.FromArgb(op, cs, cs, cs)
            Dim c2 As Color = Color.FromArgb(0, Me.color2, Me.color2, Me.color2)
            Dim c3 As Color = Color.FromArgb(op, Me.color1, Me.color1, Me.color1)

            Dim cb As New ColorBlend()
            cb.Colors = New Color() {c3, c1, c2}
            ' The edges blend runs from opaque color1 through cs at (100 - edges)% to a
            ' transparent color2 at the end.
            cb.Positions = New Single() {0.0F, (100 - Me.edges) / 100, 1.0F}
            brush.InterpolationColors = cb
        End If

        If do_fill Then merge(brush, sort, rotate, scalex, scaley)
    End Sub

    Private Sub FillGrCircle(do_prew As Boolean, do_fill As Boolean, op As Integer)
        Dim pthGrBrush As New PathGradientBrush(coords)
        brush_c_x = pthGrBrush.CenterPoint.X
        brush_c_y = pthGrBrush.CenterPoint.Y
        Dim PathLeft As Integer = pthGrBrush.Rectangle.X
        Dim PathTop As Integer = pthGrBrush.Rectangle.Y
        Dim PathWide As Integer = pthGrBrush.Rectangle.Width
        Dim PathHigh As Integer = pthGrBrush.Rectangle.Height
        pthGrBrush.Dispose()

        ' Adding width / 4.5 on each side makes the ellipse about 1.44 times the box, more than
        ' the square root of 2 (about 1.41) needed to enclose its corners; a width of 90 gives 20
        ' px a side and an ellipse 130 wide.
        Dim Delta_X As Integer = PathWide / 4.5
        Dim Delta_Y As Integer = PathHigh / 4.5

        Dim p As GraphicsPath = New GraphicsPath()
        Dim rec As New Rectangle(New Point(PathLeft - Delta_X, PathTop - Delta_Y), New Size(PathWide + (Delta_X * 2), PathHigh + (Delta_Y * 2)))
        p.AddEllipse(rec)

        Dim brush As New Drawing2D.PathGradientBrush(p)

        Dim c As Color() = New Color() {Color.FromArgb(255, color2, color2, color2)}
        brush.SurroundColors = c
        brush.CenterColor = Color.FromArgb(255, color1, color1, color1)
        ' A center set by the user replaces the ellipse's own center point.
        If Me.center_x <> -1000 Or Me.center_y <> -1000 Then brush.CenterPoint = New PointF(Me.center_x, Me.center_y)

        If do_prew Then draw_prew(brush)
        c = New Color() {Color.FromArgb(op, color2, color2, color2)}
        brush.SurroundColors = c
        brush.CenterColor = Color.FromArgb(op, color1, color1, color1)

        If Me.edges_bool Then
            Dim cs As Integer = Me.color2 * Me.edges / 100 + Me.color1 * (100 - Me.edges) / 100
            Dim c1 As Color = Color.FromArgb(op, cs, cs, cs)
            Dim c2 As Color = Color.FromArgb(0, Me.color2, Me.color2, Me.color2)
            Dim c3 As Color = Color.FromArgb(op, Me.color1, Me.color1, Me.color1)

            Dim cb As New ColorBlend()
            cb.Colors = New Color() {c2, c1, c3}
            ' For a PathGradientBrush position 0 is the ellipse's rim and 1 its center, so the rim
            ' is transparent and the center is color1.
            cb.Positions = New Single() {0.0F, (100 - Me.edges) / 100, 1.0F}
            brush.InterpolationColors = cb
        End If

        If do_fill Then merge(brush, sort, rotate, scalex, scaley)
    End Sub

    Private Sub FillGrBarrel(do_prew As Boolean, do_fill As Boolean, op As Integer)
        Dim pthGrBrush As New PathGradientBrush(coords)
        brush_c_x = pthGrBrush.CenterPoint.X
        brush_c_y = pthGrBrush.CenterPoint.Y
        pthGrBrush.Dispose()
        Dim cur1 As Single = loc / 100
        Dim cur As Single = cur1 / 2 + curve / 100 * (cur1 / 2)
        Dim cur3 As Single = cur1 + (1 - cur1) / 2 - (curve / 100 * ((1 - cur1) / 2))
        ' color2 at both ends, color1 at loc, halfway at the cur and cur3 stops.
        Dim relFactors As Single() = New Single() {0.0F, 0.5F, 1.0F, 0.5F, 0.0F}
        Dim relPositions As Single() = New Single() {0.0F, cur, cur1, cur3, 1.0F}
        Dim b As Blend = New Blend()
        b.Factors = relFactors
        b.Positions = relPositions

        Dim brush As New LinearGradientBrush(Me.rect, Color.FromArgb(255, Me.color2, Me.color2, Me.color2), Color.FromArgb(255, Me.color1, Me.color1, Me.color1), Me.angle - 90)
        brush.Blend = b
        If do_prew Then draw_prew(brush)
        brush = New LinearGradientBrush(Me.rect, Color.FromArgb(op, Me.color2, Me.color2, Me.color2), Color.FromArgb(op, Me.color1, Me.color1, Me.color1), Me.angle - 90)
        brush.Blend = b

        If Me.edges_bool Then
            ' The cs stops lie edges/2 % in from each end, with color1 at the exact middle; for
            ' example, edges 40 gives stops at 0, 0.2, 0.5, 0.8 and 1.
            Dim cs As Integer = Me.color1 * (Me.edges / 2) / 100 + Me.color2 * (100 - Me.edges / 2) / 100
            Dim c1 As Color = Color.FromArgb(op, cs, cs, cs)
            Dim c2 As Color = Color.FromArgb(0, Me.color2, Me.color2, Me.color2)
            Dim c3 As Color = Color.FromArgb(op, Me.color1, Me.color1, Me.color1)

            Dim cb As New ColorBlend()
            cb.Colors = New Color() {c2, c1, c3, c1, c2}
            cb.Positions = New Single() {0.0F, (Me.edges / 2) / 100, 0.5F, (100 - Me.edges / 2) / 100, 1.0F}
            brush.InterpolationColors = cb
        End If

        If do_fill Then merge(brush, sort, rotate, scalex, scaley)
    End Sub
    Private Sub FillGrTri(do_prew As Boolean, do_fill As Boolean, op As Integer)
        Dim pthGrBrush As New PathGradientBrush(coords)
        brush_c_x = pthGrBrush.CenterPoint.X
        brush_c_y = pthGrBrush.CenterPoint.Y
        pthGrBrush.Dispose()

        'по оси
        Dim brush As New LinearGradientBrush(Me.rect, Color.FromArgb(255, Me.color2, Me.color2, Me.color2), Color.FromArgb(255, Me.color1, Me.color1, Me.color1), Me.angle - 90)

        ' Three grey levels along the axis: color3 at the start, color1 in the middle, color2 at
        ' the end; the blend overrides the brush's own end colors.
        Dim cc1 As Color = Color.FromArgb(255, Me.color3, Me.color3, Me.color3)
        Dim cc2 As Color = Color.FromArgb(255, Me.color2, Me.color2, Me.color2)
        Dim cc3 As Color = Color.FromArgb(255, Me.color1, Me.color1, Me.color1)

        Dim cb As New ColorBlend()
        cb.Colors = New Color() {cc1, cc3, cc2}
        cb.Positions = New Single() {0.0F, 0.5F, 1.0F}
        brush.InterpolationColors = cb

        If do_prew Then draw_prew(brush)
        brush = New LinearGradientBrush(Me.rect, Color.FromArgb(op, Me.color2, Me.color2, Me.color2), Color.FromArgb(op, Me.color1, Me.color1, Me.color1), Me.angle - 90)
        ' The fill, with or without Edges (whose blend has cc3 in its middle), takes the opacity op;
        ' the preview above stays opaque.
        cc3 = Color.FromArgb(op, cc3)
        ' cb is reused only after draw_prew has already drawn the preview, so the preview is not
        ' affected.
        cb.Colors = New Color() {Color.FromArgb(op, cc1), cc3, Color.FromArgb(op, cc2)}
        brush.InterpolationColors = cb
        If Me.edges_bool Then
            ' cs and cs2 mix color1 into color3 and color2 by half of edges, for the stops edges/2
            ' % in from each end.
            Dim cs As Integer = Me.color1 * (Me.edges / 2) / 100 + Me.color3 * (100 - Me.edges / 2) / 100
            Dim cs2 As Integer = Me.color1 * (Me.edges / 2) / 100 + Me.color2 * (100 - Me.edges / 2) / 100

            Dim c1 As Color = Color.FromArgb(op, cs2, cs2, cs2)
            Dim c2 As Color = Color.FromArgb(op, cs, cs, cs)

            Dim c3 As Color = Color.FromArgb(0, Me.color3, Me.color3, Me.color3)
            Dim c4 As Color = Color.FromArgb(0, Me.color2, Me.color2, Me.color2)

            Dim cb2 As New ColorBlend()
            cb2.Colors = New Color() {c3, c2, cc3, c1, c4}
            cb2.Positions = New Single() {0.0F, (Me.edges / 100) / 2, 0.5F, (100 - (Me.edges / 2)) / 100, 1.0F}
            brush.InterpolationColors = cb2
        End If

        If do_fill Then merge(brush, sort, rotate, scalex, scaley)
    End Sub

    ''' <summary>
    ''' A gradient through the enabled points p_x/p_y, each in grey p_color at opacity p_opacity,
    ''' with color1 at the center (center_x/center_y unless -1000). fillgrad calls it only with
    ''' three or more enabled points.
    ''' </summary>
    Private Sub FillGrCompound(do_prew As Boolean, do_fill As Boolean, op As Integer)
        Dim pthGrBrush As New PathGradientBrush(coords)
        brush_c_x = pthGrBrush.CenterPoint.X
        brush_c_y = pthGrBrush.CenterPoint.Y
        pthGrBrush.Dispose()

        ' The stops: x, y, grey and opacity of the center and of each enabled point.
        Dim stops As New List(Of Integer())
        ' The center stop uses the user's center when one is set, otherwise the brush center, and
        ' is always opaque color1.
        If Me.center_x <> -1000 Or Me.center_y <> -1000 Then
            stops.Add({Me.center_x, Me.center_y, Me.color1, 255})
        Else
            stops.Add({brush_c_x, brush_c_y, Me.color1, 255})
        End If
        For a = 0 To 5
            If p_enable(a) Then stops.Add({p_x(a), p_y(a), p_color(a), p_opacity(a)})
        Next

        ' Each pixel of the shape's box mixes the stops by inverse squared distance, so every stop
        ' keeps its own grey and the greys blend between them. (A PathGradientBrush with one color a
        ' point would do it, but libgdiplus paints such a brush in its center color alone.) The
        ' fill's copy has the opacity scaled by op.
        Dim pic As New Bitmap(Me.rect.Width + 1, Me.rect.Height + 1, PixelFormat.Format32bppArgb)
        Dim pic_op As New Bitmap(pic.Width, pic.Height, PixelFormat.Format32bppArgb)
        Dim b1 As BitmapData = pic.LockBits(New Rectangle(0, 0, pic.Width, pic.Height), ImageLockMode.WriteOnly, pic.PixelFormat)
        Dim b2 As BitmapData = pic_op.LockBits(New Rectangle(0, 0, pic.Width, pic.Height), ImageLockMode.WriteOnly, pic.PixelFormat)
        Dim arr As Byte() = New Byte(b1.Stride * pic.Height - 1) {}
        Dim arr_op As Byte() = New Byte(arr.Length - 1) {}
        For y As Integer = 0 To pic.Height - 1
            For x As Integer = 0 To pic.Width - 1
                Dim sum_w As Double = 0, sum_c As Double = 0, sum_a As Double = 0
                For Each s As Integer() In stops
                    ' The 1 + keeps the weight finite on a stop itself (weight 1); a pixel 3 and 4
                    ' px from a stop gets 1 / 26.
                    Dim wgt As Double = 1 / (1 + (Me.rect.X + x - s(0)) ^ 2 + (Me.rect.Y + y - s(1)) ^ 2)
                    sum_w += wgt
                    sum_c += wgt * s(2)
                    sum_a += wgt * s(3)
                Next
                l = b1.Stride * y + x * bitsPerPixel
                ' The Double is rounded into the byte; a weighted mean of 0..255 values stays
                ' within the byte range.
                arr(l) = sum_c / sum_w
                arr(l + 1) = arr(l)
                arr(l + 2) = arr(l)
                arr(l + 3) = sum_a / sum_w
                arr_op(l) = arr(l)
                arr_op(l + 1) = arr(l)
                arr_op(l + 2) = arr(l)
                ' Integer division scales the alpha by op: 200 at op 128 gives 25600 \ 255 = 100.
                arr_op(l + 3) = arr(l + 3) * op \ 255
            Next
        Next
        Marshal.Copy(arr, 0, b1.Scan0, arr.Length)
        Marshal.Copy(arr_op, 0, b2.Scan0, arr.Length)
        pic.UnlockBits(b1)
        pic_op.UnlockBits(b2)

        Dim brush As New TextureBrush(pic)
        ' Moves the texture's origin to rect's corner, so the bitmap lines up with the canvas
        ' points it was computed for.
        brush.TranslateTransform(Me.rect.X, Me.rect.Y)
        If do_prew Then draw_prew(brush)
        brush = New TextureBrush(pic_op)
        brush.TranslateTransform(Me.rect.X, Me.rect.Y)

        If do_fill Then merge(brush, sort, rotate, scalex, scaley)
    End Sub
End Class

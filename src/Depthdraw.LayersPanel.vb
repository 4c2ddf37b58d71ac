' Builds and maintains the layers side panel for the silhouettes in sils and loads the images that
' the main view draws. SilLayersReDraw stacks one thumbnail and one narrow status strip per
' silhouette in Panel_layers, naming each pair after its sils index. The drag handlers read those
' names back to reorder sils through move_layer_up or move_layer_down, then rebuild the panel
' because the indexes have changed. prew_num_color loads the source image and its "depth_" PNG
' into bitmaps of PB_w by PB_h and caches them behind input_bool and output_bool. Clearing those
' flags is what forces a reload from disk.
Imports DepthDraw.NumericUpDownDoubleClick

Imports System.Drawing.Imaging
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Security.Permissions


Partial Class Depthdraw
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' ind rebuilds the whole panel. ind_del removes the controls of frames_current_sil. ind_add
    ''' appends a placeholder for frames_current_sil. Controls are found by name: each thumbnail is
    ''' named after its sils index and each strip after "pbl_temp_dop" plus that index, so
    ''' RemoveByKey and the drag handlers depend on that naming.
    ''' </summary>
    Private Sub SilLayersReDraw(ByVal ind As Boolean, ByVal ind_del As Boolean, ByVal ind_add As Boolean)
        Dim thumb_h As Integer
        Dim i As Integer = 0
        ' Resetting prew_ind on every silhouette makes the loop below recreate a thumbnail for
        ' each one that qualifies.
        If ind = True Then
            clear_panel_layers()
            Me.frames_layers_num = 0
            For i = 0 To Me.sils.Count - 1
                Me.sils(i).prew_ind = False
            Next
        End If


        Dim thumb_w As Integer = 80
        ' Thumbnails are 80 px wide and keep the main image's aspect ratio. Example: 800x600 gives
        ' thumb_h = 60.
        thumb_h = CInt(Me.PB_h / Me.PB_w * thumb_w)


        Dim layer_count As Integer = Me.frames_layers_num
        ' Removing a pair leaves a gap, because the controls below it are not moved back up.
        If ind_del = True Then
            Me.Panel_layers.Controls.RemoveByKey(Me.frames_current_sil)
            Me.Panel_layers.Controls.RemoveByKey("pbl_temp_dop" & Me.frames_current_sil)
            layer_count = layer_count - 1
        End If
        For i = 0 To Me.sils.Count - 1
            ' A silhouette qualifies only when kolvo is above 2, it has no thumbnail yet and
            ' enable_del is False. Each new pair pushes every existing control down one row, so
            ' higher indexes end up on top. Example: sils 0, 1 and 2 appear from top to bottom as
            ' 2, 1, 0.
            If Me.sils(i).kolvo > 2 And Me.sils(i).prew_ind = False And Me.sils(i).enable_del = False Then
                Dim pictureBox As System.Windows.Forms.PictureBox = New System.Windows.Forms.PictureBox
                Dim pictureBox2 As System.Windows.Forms.PictureBox = New System.Windows.Forms.PictureBox
                pictureBox.Name = i
                pictureBox2.Name = "pbl_temp_dop" & i

                For c As Integer = 0 To Me.Panel_layers.Controls.Count - 1
                    Me.Panel_layers.Controls.Item(c).Location = New System.Drawing.Point(Me.Panel_layers.Controls.Item(c).Location.X, Me.Panel_layers.Controls.Item(c).Location.Y + thumb_h + 10)
                Next
                ' In a scrolled panel, client Y = -VerticalScroll.Value is the top of the content,
                ' so the new pair lands at the logical top even when the panel is scrolled.
                pictureBox.Location = New System.Drawing.Size(15, -Me.Panel_layers.VerticalScroll.Value)
                pictureBox2.Location = New System.Drawing.Size(0, -Me.Panel_layers.VerticalScroll.Value)
                pictureBox.Height = thumb_h
                pictureBox.Width = thumb_w
                pictureBox.BackColor = Color.LimeGreen
                pictureBox2.Height = thumb_h
                pictureBox2.Width = 13
                ' The strip's colour shows whether the silhouette is enabled: green when enabled,
                ' grey when not.
                If Me.sils(i).enable = True Then
                    pictureBox2.BackColor = Color.LimeGreen
                Else
                    pictureBox2.BackColor = Color.Gray
                End If
                pictureBox.BorderStyle = BorderStyle.FixedSingle
                pictureBox.BackgroundImage = Me.sils(i).prew
                ' A click on the strip goes to ClickLayer_dop. Mouse down and mouse up on the
                ' thumbnail drive the drag-reorder, and a click on it goes to ClickLayer.
                AddHandler pictureBox2.MouseClick, New System.Windows.Forms.MouseEventHandler(AddressOf ClickLayer_dop)
                AddHandler pictureBox.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf ClickLayer_startdrag)
                AddHandler pictureBox.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf ClickLayer_stopdrag)
                AddHandler pictureBox.MouseClick, New System.Windows.Forms.MouseEventHandler(AddressOf ClickLayer)
                Me.Panel_layers.Controls.Add(pictureBox)
                Me.Panel_layers.Controls.Add(pictureBox2)
                layer_count = layer_count + 1
                Me.frames_layers_num = layer_count
                Me.sils(i).prew_ind = True
            End If
        Next


        ' The red placeholder has no preview image and is not shifted against the existing rows.
        ' prew_ind stays False for it, so a later incremental pass can still add a thumbnail for
        ' that silhouette.
        If ind_add = True Then
            Dim pictureBox As System.Windows.Forms.PictureBox = New System.Windows.Forms.PictureBox
            Dim pictureBox2 As System.Windows.Forms.PictureBox = New System.Windows.Forms.PictureBox
            pictureBox.Name = Me.frames_current_sil
            pictureBox2.Name = "pbl_temp_dop" & Me.frames_current_sil
            pictureBox.Location = New System.Drawing.Size(15, -Me.Panel_layers.VerticalScroll.Value)
            pictureBox2.Location = New System.Drawing.Size(0, -Me.Panel_layers.VerticalScroll.Value)
            pictureBox.Height = thumb_h
            pictureBox.Width = thumb_w
            pictureBox.BackColor = Color.Red
            pictureBox2.Height = thumb_h
            pictureBox2.Width = 13
            pictureBox2.BackColor = Color.LimeGreen
            pictureBox.BorderStyle = BorderStyle.FixedSingle
            AddHandler pictureBox2.MouseClick, New System.Windows.Forms.MouseEventHandler(AddressOf ClickLayer_dop)
            AddHandler pictureBox.MouseDown, New System.Windows.Forms.MouseEventHandler(AddressOf ClickLayer_startdrag)
            AddHandler pictureBox.MouseUp, New System.Windows.Forms.MouseEventHandler(AddressOf ClickLayer_stopdrag)
            AddHandler pictureBox.MouseClick, New System.Windows.Forms.MouseEventHandler(AddressOf ClickLayer)
            Me.Panel_layers.Controls.Add(pictureBox)
            Me.Panel_layers.Controls.Add(pictureBox2)
            layer_count = layer_count + 1
            Me.frames_layers_num = layer_count

        End If
    End Sub

    ''' <summary>
    ''' The thumbnail's Name is a string and is converted through late binding into the Integer
    ''' index kept in layer_drag_s.
    ''' </summary>
    Private Sub ClickLayer_startdrag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.layer_drag_ind = True
        Me.layer_drag_s = sender.name
    End Sub

    Private Sub ClickLayer_stopdrag(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If Me.layer_drag_ind = True Then
            Dim thumb_w As Integer = 80
            Dim thumb_h As Integer = CInt(Me.PB_h / Me.PB_w * thumb_w)
            ' e.Location is relative to the dragged thumbnail and rows are thumb_h + 10 apart, so this
            ' counts whole rows moved. Example: thumb_h = 60, drop at Y = -80 gives Floor(-75 / 70) =
            ' -2. Negative rows mean upward, toward higher indexes.
            Dim rows As Integer = Math.Floor((e.Location.Y + 5) / (thumb_h + 10))
            ' last_sil bounds both the range check and the size of the reorder buffer in the move
            ' routines.
            Dim last_sil As Integer = Me.sils.Count - 1

            If rows <> 0 Then

                ' These checks keep the target index layer_drag_s - rows within 0 to Count - 1. A
                ' drop outside that range is ignored.
                If rows < 0 And (Me.layer_drag_s - rows) <= last_sil Then
                    ' A full rebuild is needed here because reordering changes which index, and
                    ' therefore which control name, each silhouette has.
                    move_layer_up(last_sil, rows)
                    SilLayersReDraw(True, False, False)
                    cur_layer_color(Color.Red, True)
                ElseIf rows > 0 And (Me.layer_drag_s - rows) >= 0 Then
                    move_layer_down(last_sil, rows)
                    SilLayersReDraw(True, False, False)
                    cur_layer_color(Color.Red, True)
                End If

            End If

          
            ' -1 marks that no drag is in progress.
            Me.layer_drag_ind = False
            Me.layer_drag_s = -1
        End If
    End Sub


    ''' <summary>
    ''' Moves sils(layer_drag_s) to index layer_drag_s - n, with n negative, and shifts the items in
    ''' between down by one. Example: layer_drag_s = 1, n = -2, j = 4 turns [a,b,c,d,e] into
    ''' [a,c,d,b,e]. The copy back writes into the existing sils one slot at a time.
    ''' </summary>
    Private Sub move_layer_up(ByVal j As Integer, ByVal n As Integer)
        Dim reordered(j) As Siluet

        For k = 0 To Me.layer_drag_s - 1
            reordered(k) = sils(k)
        Next
        For k = Me.layer_drag_s To Me.layer_drag_s - n - 1
            reordered(k) = sils((k + 1))
        Next
        reordered(Me.layer_drag_s - n) = sils(Me.layer_drag_s)
        For k = Me.layer_drag_s - n + 1 To j
            reordered(k) = sils(k)
        Next
        For k = 0 To j
            sils(k) = reordered(k)
        Next
        ' The current silhouette follows the dragged layer to its new index.
        Me.frames_current_sil = Me.layer_drag_s - n
    End Sub

    ''' <summary>
    ''' Moves sils(layer_drag_s) down to index layer_drag_s - n, with n positive, and shifts the
    ''' items in between up by one. Example: layer_drag_s = 3, n = 2, j = 4 turns [a,b,c,d,e] into
    ''' [a,d,b,c,e].
    ''' </summary>
    Private Sub move_layer_down(ByVal j As Integer, ByVal n As Integer)
        Dim reordered(j) As Siluet

        For k = 0 To Me.layer_drag_s - n - 1
            reordered(k) = sils(k)
        Next
        reordered(Me.layer_drag_s - n) = sils(Me.layer_drag_s)
        For k = Me.layer_drag_s - n + 1 To Me.layer_drag_s
            reordered(k) = sils((k - 1))
        Next
        For k = Me.layer_drag_s + 1 To j
            reordered(k) = sils(k)
        Next
        For k = 0 To j
            sils(k) = reordered(k)
        Next
        Me.frames_current_sil = Me.layer_drag_s - n
    End Sub

    ''' <summary>
    ''' While a silhouette has been started but not finished, the cursor is confined to the main
    ''' picture box's screen rectangle. Otherwise the clip becomes allDesktopRect.
    ''' </summary>
    Private Sub CursorClip()
        If Me.sil_start = True And Me.sil_finish = False Then
            Cursor.Clip = Me.RectangleToScreen(New Rectangle(Me.PictureBox_Main.Location, Me.PictureBox_Main.Size))
        Else
            Cursor.Clip = Me.allDesktopRect
        End If
    End Sub

    ''' <summary>
    ''' When sil_finish is set, the work is saved first. For num 1 or 2, the thumbnails are then
    ''' updated incrementally (ind False), so only silhouettes without a preview are added, and a
    ''' new silhouette is begun.
    ''' </summary>
    Private Sub create_sil_after_finish(ByVal num As Integer)

        If Me.sil_finish Then
            save_dd(False)
            If num = 1 Or num = 2 Then
                SilLayersReDraw(False, False, False)
                add_sil(True, Nothing)
                Me.sil_finish = False
            End If
        End If
        ' num 3 starts a new silhouette even when nothing was finished, and it also clears
        ' sil_start.
        If num = 3 Then
            SilLayersReDraw(False, False, False)
            add_sil(True, Nothing)
            Me.sil_start = False
            Me.sil_finish = False
        End If
    End Sub
    Private Sub prew_num_color_pos()
        prew_num_color()
    End Sub

    ''' <summary>
    ''' Runs the load so that frames_done is updated, then swaps in ImageEmptyPB and clears both
    ''' flags, so the next prew_num_color call reads both files from disk again.
    ''' </summary>
    Private Sub prew_num_color2()
        prew_num_color()

        Me.input = Me.ImageEmptyPB
        Me.input_orig = Me.ImageEmptyPB
        Me.output = Me.ImageEmptyPB
        Me.input_bool = False
        Me.output_bool = False

    End Sub
    ''' <summary>
    ''' Each image is loaded only while its flag is False. The file bytes go into memory and the
    ''' stream is closed before decoding, so the file on disk is not held open by the images.
    ''' </summary>
    Private Sub prew_num_color()


        If Not Me.input_bool Then

            ' FileShare.ReadWrite lets the file be read while another handle still has it open for
            ' writing.
            Dim Stream As New FileStream(Me.input_file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim data(Stream.Length) As Byte
            Stream.Read(data, 0, data.Length)
            Stream.Close()
            Dim mm As New System.IO.MemoryStream(data)
            ' When scale_PB is not 1, the image is drawn into PNG_Rect on new PB_w by PB_h
            ' bitmaps. The two Graphics passes make input and input_orig separate bitmaps.
            If Me.scale_PB <> 1 Then
                Dim u_img As Bitmap = Bitmap.FromStream(mm)
                u_img.SetResolution(Me.hDpi, Me.vDpi)
                Me.input = New Bitmap(Me.PB_w, Me.PB_h)
                Me.input_orig = New Bitmap(Me.PB_w, Me.PB_h)
                Dim m_Graphics As Graphics = Graphics.FromImage(Me.input)
                m_Graphics.DrawImage(u_img, Me.PNG_Rect)
                m_Graphics.Dispose()

                Dim m_Graphics2 As Graphics = Graphics.FromImage(Me.input_orig)
                m_Graphics2.DrawImage(u_img, Me.PNG_Rect)
                m_Graphics2.Dispose()
                u_img.Dispose()
            Else
                ' Two separate decodes, each from its own stream, keep input and input_orig as
                ' distinct objects, so edits to input leave input_orig unchanged.
                Me.input = Image.FromStream(mm)
                Me.input_orig = Image.FromStream(New System.IO.MemoryStream(data))
            End If
            Me.input_bool = True
        End If
        If Not Me.output_bool Then
            Try
                ' The depth map is expected next to the source as "depth_" plus image_name plus
                ' ".png", and it is scaled the same way as the input.
                Dim Stream As New FileStream(Path.Combine(Me.image_path, "depth_" + Me.image_name + ".png"), FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Dim data(Stream.Length) As Byte
                Stream.Read(data, 0, data.Length)
                Stream.Close()
                Dim mm As New System.IO.MemoryStream(data)
                Dim u_img As Bitmap = Bitmap.FromStream(mm)
                u_img.SetResolution(Me.hDpi, Me.vDpi)
                Me.output = New Bitmap(Me.PB_w, Me.PB_h)
                Dim m_Graphics As Graphics = Graphics.FromImage(Me.output)
                m_Graphics.DrawImage(u_img, Me.PNG_Rect)
                ' This check only runs after the open succeeded, so it normally sets frames_done
                ' to True.
                If IO.File.Exists(Path.Combine(Me.image_path, "depth_" + Me.image_name + ".png")) = True Then
                    Me.frames_done = True
                Else
                    Me.frames_done = False
                End If
                m_Graphics.Dispose()
                u_img.Dispose()
                Me.output_bool = True
            Catch ex As Exception
                Me.output = Me.ImageEmptyPB
            End Try
        End If


    End Sub

    ''' <summary>
    ''' Returns the first installed GDI+ encoder whose FormatDescription exactly equals type, such
    ''' as "PNG" or "JPEG", or Nothing when none matches. The comparison is case-sensitive.
    ''' </summary>
    Private Function getCodecForstring(ByVal type As String) As ImageCodecInfo
        Dim j As Integer
        Dim encoders As ImageCodecInfo()
        encoders = ImageCodecInfo.GetImageEncoders()
        For j = 0 To encoders.Length - 1
            If (encoders(j).FormatDescription.Equals(type)) Then
                Return encoders(j)
            End If
        Next j
        Return Nothing
    End Function

End Class

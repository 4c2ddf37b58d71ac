' Loads the current image's saved layers from a tab-separated .dd7 file, and creates new layers
' either from the form's current drawing settings or as copies of an existing layer. read_dd turns
' each valid row into a Siluet in the shared sils list. It feeds the row's points through StartSil
' and endSil, then calls fillgrad. add_sil builds one layer and hands copying to sil_copy_func.
' Both append to sils and leave frames_current_sil on the last layer added.
Imports System.IO
Partial Friend Class Depthdraw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows a wait state and rebuilds layers from the file if it exists. It then sets read_dd_bool
    ''' and calls ListPrew_posle, whether or not the file was found or parsed, and only after that
    ''' resets the label and cursor.
    ''' </summary>
    Private Sub read_dd()
        Label_ind.Text = "Please, wait"
        Label_ind.ForeColor = Color.DarkRed
        Me.Cursor = Cursors.WaitCursor
        ' Refresh repaints the label at once, because the loading below runs on the UI thread and
        ' the text would otherwise not appear until the method returns.
        Label_ind.Refresh()

        Dim i As Integer
        Dim data As String = ""
        i = 0
        ' Any exception inside, such as a missing field or a non-numeric value, ends the load
        ' silently. Layers already appended to sils stay, and the code after End Try still runs.
        Try
            Dim paramfilename As String
            Dim param As String()
            ' Both factors stay 1 when the file has no Size line, so points are used as stored.
            Dim koefx As Single = 1
            Dim koefy As Single = 1
            Dim startfor As Integer
            Dim endfor As Integer
            Dim v_size As String()
            Dim data_row As String()

            ' For an image_name of "a" the file looked for is depth_a.dd7 inside image_path.
            paramfilename = Path.Combine(image_path, "depth_" & image_name & ".dd7")

            param = {}

            If File.Exists(paramfilename) Then

                data = File.ReadAllText(paramfilename)
                startfor = 0
                Dim fo As Integer = data.IndexOf(";")
                Dim list1 As String = data.Substring(0, 12)
                Dim list2 As String = data.Substring(13)
                If fo = 15 Or fo = 14 Or fo = 13 Then
                    list2 = data.Substring(12)
                End If

                ' Splitting on carriage return and then trimming each piece also removes the line
                ' feed of CRLF line endings.
                param = data.Split(ControlChars.Cr) 'Open file and take settings in part 1


                For i = 0 To param.Length - 1
                    ' Trim also strips tabs, so empty fields at either end of a row are lost
                    ' before the tab split below.
                    param(i) = param(i).Trim()
                Next
                ' endfor is one below the old upper bound, so ReDim Preserve discards the final
                ' piece. A file with no carriage return ends up as an empty array here, and the
                ' next index throws, ending the load.
                endfor = param.Length - 2
                ReDim Preserve param(endfor)
                'Last line is "End"
                Dim paramlen As Integer = param.Length - 1

                ' Only the last remaining line is checked for "Size;W;H", the picture size at save
                ' time. Each factor is the current size divided by the saved one: PB_w 800 and a
                ' saved width of 400 give koefx 2, so a stored x of 10 loads at 20. Lowering
                ' paramlen keeps this line from being read as a layer.
                If param(paramlen).StartsWith("Size;") Then
                    v_size = param(paramlen).Split(";"c)
                    koefx = PB_w / v_size(1)
                    koefy = PB_h / v_size(2)
                    paramlen -= 1
                End If
                For i1 = startfor To paramlen
                    data_row = param(i1).Split(ControlChars.Tab)
                    ' Rows with twelve or fewer tab fields are skipped, which passes over blank
                    ' lines.
                    If data_row.Length > 11 Then
                        sils.Add(New Siluet)
                        frames_current_sil = sils.Count - 1

                        ' Fields 0 to 7 are common to every format: enable, color1, color2, angle
                        ' (3), center x and y (4, 5), gradient type (6) and sort (7).
                        sils(frames_current_sil).enable = CBool(data_row(0))
                        sils(frames_current_sil).enable_del = False
                        sils(frames_current_sil).color1 = CInt(data_row(1))
                        sils(frames_current_sil).color2 = CInt(data_row(2))

                        sils(frames_current_sil).center_x = Int(data_row(4))
                        sils(frames_current_sil).center_y = CInt(data_row(5))

                        sils(frames_current_sil).angle = CInt(data_row(3))
                        sils(frames_current_sil).gr_type = CInt(data_row(6))
                        sils(frames_current_sil).sort = CInt(data_row(7))
                        sils(frames_current_sil).prew_ind = False


                        ' Field 8 holds the version tag, tested by substring in the order ver2,
                        ' ver3, ver4. Each version puts its fixed fields first, so point pairs
                        ' start at field 12, 15 or 48, or at 8 for untagged rows.
                        If data_row(8).Contains("ver2") Then
                            sils(frames_current_sil).rotate = CSng(data_row(9))
                            sils(frames_current_sil).scalex = CSng(data_row(10))
                            sils(frames_current_sil).scaley = CSng(data_row(11))
                            ' Points are read as x,y pairs scaled by koefx and koefy. Stopping at
                            ' Length-2 means an odd leftover field is never paired inside the
                            ' loop.
                            For i = 12 To data_row.Length - 2 Step 2
                                sils(frames_current_sil).StartSil(CDbl(data_row(i)) * koefx, CDbl(data_row(i + 1)) * koefy, False)
                            Next
                        ElseIf data_row(8).Contains("ver3") Then
                            sils(frames_current_sil).rotate = CSng(data_row(9))
                            sils(frames_current_sil).scalex = CSng(data_row(10))
                            sils(frames_current_sil).scaley = CSng(data_row(11))
                            sils(frames_current_sil).loc = CInt(data_row(12))
                            sils(frames_current_sil).color3 = CInt(data_row(13))
                            sils(frames_current_sil).curve = CInt(data_row(14))

                            For i = 15 To data_row.Length - 2 Step 2
                                sils(frames_current_sil).StartSil(CDbl(data_row(i)) * koefx, CDbl(data_row(i + 1)) * koefy, False)
                            Next
                        ElseIf data_row(8).Contains("ver4") Then
                            sils(frames_current_sil).rotate = CSng(data_row(9))
                            sils(frames_current_sil).scalex = CSng(data_row(10))
                            sils(frames_current_sil).scaley = CSng(data_row(11))
                            sils(frames_current_sil).loc = CInt(data_row(12))
                            sils(frames_current_sil).color3 = CInt(data_row(13))
                            sils(frames_current_sil).curve = CInt(data_row(14))
                            ' ver4 adds five six-entry arrays in consecutive blocks: p_enable
                            ' 15–20, p_color 21–26, p_opacity 27–32, p_x 33–38 and p_y 39–44.
                            ' color_op, edges and edges_bool follow at 45–47, and a shorter row
                            ' throws and ends the load.
                            sils(frames_current_sil).p_enable(0) = CBool(data_row(15))
                            sils(frames_current_sil).p_enable(1) = CBool(data_row(16))
                            sils(frames_current_sil).p_enable(2) = CBool(data_row(17))
                            sils(frames_current_sil).p_enable(3) = CBool(data_row(18))
                            sils(frames_current_sil).p_enable(4) = CBool(data_row(19))
                            sils(frames_current_sil).p_enable(5) = CBool(data_row(20))
                            sils(frames_current_sil).p_color(0) = CInt(data_row(21))
                            sils(frames_current_sil).p_color(1) = CInt(data_row(22))
                            sils(frames_current_sil).p_color(2) = CInt(data_row(23))
                            sils(frames_current_sil).p_color(3) = CInt(data_row(24))
                            sils(frames_current_sil).p_color(4) = CInt(data_row(25))
                            sils(frames_current_sil).p_color(5) = CInt(data_row(26))
                            sils(frames_current_sil).p_opacity(0) = CInt(data_row(27))
                            sils(frames_current_sil).p_opacity(1) = CInt(data_row(28))
                            sils(frames_current_sil).p_opacity(2) = CInt(data_row(29))
                            sils(frames_current_sil).p_opacity(3) = CInt(data_row(30))
                            sils(frames_current_sil).p_opacity(4) = CInt(data_row(31))
                            sils(frames_current_sil).p_opacity(5) = CInt(data_row(32))
                            sils(frames_current_sil).p_x(0) = CInt(data_row(33))
                            sils(frames_current_sil).p_x(1) = CInt(data_row(34))
                            sils(frames_current_sil).p_x(2) = CInt(data_row(35))
                            sils(frames_current_sil).p_x(3) = CInt(data_row(36))
                            sils(frames_current_sil).p_x(4) = CInt(data_row(37))
                            sils(frames_current_sil).p_x(5) = CInt(data_row(38))
                            sils(frames_current_sil).p_y(0) = CInt(data_row(39))
                            sils(frames_current_sil).p_y(1) = CInt(data_row(40))
                            sils(frames_current_sil).p_y(2) = CInt(data_row(41))
                            sils(frames_current_sil).p_y(3) = CInt(data_row(42))
                            sils(frames_current_sil).p_y(4) = CInt(data_row(43))
                            sils(frames_current_sil).p_y(5) = CInt(data_row(44))
                            sils(frames_current_sil).color_op = CInt(data_row(45))
                            sils(frames_current_sil).edges = CInt(data_row(46))
                            sils(frames_current_sil).edges_bool = CBool(data_row(47))

                            For i = 48 To data_row.Length - 2 Step 2
                                sils(frames_current_sil).StartSil(CDbl(data_row(i)) * koefx, CDbl(data_row(i + 1)) * koefy, False)
                            Next

                        Else 'ver1
                            ' Untagged rows get no rotation and unit scale, and their points begin
                            ' right at field 8.
                            sils(frames_current_sil).rotate = 0
                            sils(frames_current_sil).scalex = 1
                            sils(frames_current_sil).scaley = 1

                            For i = 8 To data_row.Length - 2 Step 2
                                sils(frames_current_sil).StartSil(CDbl(data_row(i)) * koefx, CDbl(data_row(i + 1)) * koefy, False)
                            Next
                        End If
                        ' endSil always takes the last two fields. When the pairs divide evenly
                        ' from the start offset, that pair has already gone to StartSil too: a
                        ' 12-field untagged row sends (8,9) and (10,11) to StartSil, then (10,11)
                        ' to endSil.
                        i = data_row.Length - 2
                        sils(frames_current_sil).endSil(CDbl(data_row(i)) * koefx, CDbl(data_row(i + 1)) * koefy)

                        ' The gradient fill is computed for each layer as soon as its points are
                        ' complete, using the new layer's index.
                        fillgrad(frames_current_sil, True, False)
                    End If
                Next

                ' After loading, these flags record that no shape is being started and the last
                ' one is finished.
                sil_start = False
                sil_finish = True

            End If
        Catch es As Exception
        End Try

        ' This is set even when the file is missing or reading failed.
        read_dd_bool = True
        ListPrew_posle()

        Label_ind.Text = ""
        Label_ind.ForeColor = Color.DarkGreen
        Me.Cursor = Cursors.Default
        Label_ind.Refresh()
    End Sub

    ''' <summary>
    ''' Appends one layer built from the form's current settings, such as colors, center c_x/c_y,
    ''' angle, gradient, sort, loc, curve and edges. With ifnew True, sil_copy is never read, so it
    ''' may be Nothing.
    ''' </summary>
    Private Sub add_sil(ByVal ifnew As Boolean, ByVal sil_copy As Siluet)
        Dim layer As New Siluet
        layer.enable = True
        layer.enable_del = False
        layer.color1 = color1
        layer.color2 = color2
        layer.color3 = color3
        layer.loc = loc
        layer.curve = curve
        layer.color_op = color_op
        layer.edges = edges
        layer.edges_bool = edges_bool

        layer.center_x = c_x
        layer.center_y = c_y

        layer.angle = angle
        layer.gr_type = gradient
        layer.sort = sort
        layer.prew_ind = False

        ' New layers start unrotated at unit scale, the same defaults read_dd gives untagged rows.
        layer.rotate = 0
        layer.scalex = 1
        layer.scaley = 1
        ' The copy runs after the defaults are set, so anything it writes into layer takes
        ' precedence over them.
        If ifnew = False Then
            sil_copy_func(sil_copy, layer)
        End If
        ' After Add the new layer's index is Count-1, so it becomes the current layer.
        sils.Add(layer)
        frames_current_sil = sils.Count - 1

        addsil_ind = True
    End Sub

    ''' <summary>
    ''' Copies the points and every parameter of source into target; the arrays are copied, not
    ''' shared, so a later edit of one layer leaves the other alone.
    ''' </summary>
    Private Sub sil_copy_func(ByVal source As Siluet, ByVal target As Siluet)
        target.coords = source.coords.Clone()
        target.kolvo = source.kolvo
        target.prew = source.prew
        target.enable = source.enable
        target.enable_del = source.enable_del
        target.color1 = source.color1
        target.color2 = source.color2
        target.color3 = source.color3
        target.angle = source.angle
        target.center_x = source.center_x
        target.center_y = source.center_y
        target.gr_type = source.gr_type
        target.sort = source.sort
        target.rotate = source.rotate
        target.scalex = source.scalex
        target.scaley = source.scaley
        target.loc = source.loc
        target.curve = source.curve
        target.color_op = source.color_op
        target.edges = source.edges
        target.edges_bool = source.edges_bool
        ' Clone returns Object, so these assignments rely on implicit conversion back to the array
        ' types.
        target.p_enable = source.p_enable.Clone()
        target.p_color = source.p_color.Clone()
        target.p_opacity = source.p_opacity.Clone()
        target.p_x = source.p_x.Clone()
        target.p_y = source.p_y.Clone()
        target.p_num = source.p_num
        target.rect = source.rect
        target.rect2 = source.rect2
    End Sub

End Class

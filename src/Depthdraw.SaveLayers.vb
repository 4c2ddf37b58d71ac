' Writes the layer list held in sils to a tab-separated text file beside the image, one line per
' kept entry plus a final size line. Each kept entry contributes its properties in a fixed column
' order, then its coordinate pairs. The same text can also be written to a second file. A write
' failure is reported in Label_ind.
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Management

Partial Friend Class Depthdraw
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When ind is True, the same text is also written to a .dd8 file.
    ''' </summary>
    Private Sub save_dd(ByVal ind As Boolean)
        Dim str_out As String = ""
        For i = 0 To sils.Count - 1
            ' Entries with kolvo of 2 or less, or with enable_del set, are skipped and leave no
            ' line.
            If sils(i).kolvo > 2 And sils(i).enable_del = False Then
                str_out += sils(i).enable & vbTab
                str_out += sils(i).color1 & vbTab
                str_out += sils(i).color2 & vbTab
                str_out += sils(i).angle & vbTab
                str_out += sils(i).center_x & vbTab
                str_out += sils(i).center_y & vbTab
                str_out += sils(i).gr_type & vbTab
                str_out += sils(i).sort & vbTab
                ' The literal ver4 column sits between sort and rotate, so readers must expect it
                ' at that position.
                str_out += "ver4" & vbTab

                str_out += sils(i).rotate & vbTab
                str_out += sils(i).scalex & vbTab
                str_out += sils(i).scaley & vbTab

                str_out += sils(i).loc & vbTab

                str_out += sils(i).color3 & vbTab
                str_out += sils(i).curve & vbTab

                ' The six-slot arrays are written index 0 to 5, in groups of six columns per
                ' array.
                str_out += sils(i).p_enable(0) & vbTab
                str_out += sils(i).p_enable(1) & vbTab
                str_out += sils(i).p_enable(2) & vbTab
                str_out += sils(i).p_enable(3) & vbTab
                str_out += sils(i).p_enable(4) & vbTab
                str_out += sils(i).p_enable(5) & vbTab

                str_out += sils(i).p_color(0) & vbTab
                str_out += sils(i).p_color(1) & vbTab
                str_out += sils(i).p_color(2) & vbTab
                str_out += sils(i).p_color(3) & vbTab
                str_out += sils(i).p_color(4) & vbTab
                str_out += sils(i).p_color(5) & vbTab

                str_out += sils(i).p_opacity(0) & vbTab
                str_out += sils(i).p_opacity(1) & vbTab
                str_out += sils(i).p_opacity(2) & vbTab
                str_out += sils(i).p_opacity(3) & vbTab
                str_out += sils(i).p_opacity(4) & vbTab
                str_out += sils(i).p_opacity(5) & vbTab

                str_out += sils(i).p_x(0) & vbTab
                str_out += sils(i).p_x(1) & vbTab
                str_out += sils(i).p_x(2) & vbTab
                str_out += sils(i).p_x(3) & vbTab
                str_out += sils(i).p_x(4) & vbTab
                str_out += sils(i).p_x(5) & vbTab

                str_out += sils(i).p_y(0) & vbTab
                str_out += sils(i).p_y(1) & vbTab
                str_out += sils(i).p_y(2) & vbTab
                str_out += sils(i).p_y(3) & vbTab
                str_out += sils(i).p_y(4) & vbTab
                str_out += sils(i).p_y(5) & vbTab

                str_out += sils(i).color_op & vbTab
                str_out += sils(i).edges & vbTab
                str_out += sils(i).edges_bool & vbTab

                ' The coordinates come after edges_bool as alternating X and Y columns, so the
                ' line length varies: three points add six columns.
                For Each coord In sils(i).coords
                    str_out = str_out & coord.X & vbTab & coord.Y & vbTab
                Next
                str_out += vbNewLine
            End If
        Next
        ' The last line uses semicolons, not tabs, for example Size;800;600 when PB_w is 800 and
        ' PB_h is 600.
        str_out += "Size;" & PB_w & ";" & PB_h & vbNewLine
        Dim name_file As String
        Try
            ' For image_name pic this gives depth_pic.dd7 inside image_path, and WriteAllText
            ' replaces any existing file.
            name_file = System.IO.Path.Combine(image_path, "depth_" & image_name & ".dd7")
            IO.File.WriteAllText(name_file, str_out)

            If ind Then
                name_file = System.IO.Path.Combine(image_path, "depth_" & image_name & ".dd8")
                IO.File.WriteAllText(name_file, str_out)
            End If

        Catch ex As Exception
            ' Any exception from either write lands here, and Refresh repaints the label at once.
            Label_ind.ForeColor = Color.DarkRed
            Label_ind.Text = "Cannot save layers"
            Label_ind.Refresh()
        End Try
    End Sub

End Class

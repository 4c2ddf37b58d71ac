' Holds the designer-generated half of the Depthdraw form: its Dispose override, the controls
' declared WithEvents, Win32 imports for reading pixel colours through a device context, and the
' mutable state fields shared by the rest of the partial class. Every field lives on the single
' form instance, so any method of the class can read or change it. Dispose first releases the
' designer's component container and then hands over to the base form.
Imports System.Threading
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Depthdraw
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the component container
        ' throws, so the form's own resources are still released.
        Try
            ' Components are disposed only on an explicit Dispose call, when disposing is True,
            ' and only if the container was ever created; a form with no designer components
            ' leaves it Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the partial class attach through Handles clauses, and
    ''' assigning a new control to one of these fields moves those handlers to it.
    ''' </summary>
    Friend WithEvents PictureBox_main_dop As System.Windows.Forms.PictureBox
    Friend WithEvents Menu_restore As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BT_show_map As System.Windows.Forms.Button
    Friend WithEvents GrCompound As System.Windows.Forms.Button
    Friend WithEvents BT_reset_edges As System.Windows.Forms.Button
    Friend WithEvents Label_edges As System.Windows.Forms.Label
    Friend WithEvents TrackBar_edges As System.Windows.Forms.TrackBar
    Friend WithEvents CB_edges As System.Windows.Forms.CheckBox
    Friend WithEvents Prew_out_ As System.Windows.Forms.PictureBox
    Friend WithEvents Prew_ As System.Windows.Forms.PictureBox
    Friend WithEvents Menu_open As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' A device context obtained from GetDC has to be handed back through ReleaseDC with the same
    ''' window handle; passing IntPtr.Zero as hWnd returns the context of the whole screen.
    ''' </summary>
    Private Declare Function GetDC Lib "user32" (ByVal hWnd As IntPtr) As IntPtr
    Private Declare Function ReleaseDC Lib "user32" (ByVal hWnd As IntPtr, ByVal hdc As IntPtr) As Integer

    ''' <summary>
    ''' GetPixel returns the colour as a COLORREF with red in the low byte, then green, then blue,
    ''' and returns CLR_INVALID when the point lies outside the clipping region.
    ''' </summary>
    Private Declare Function GetPixel Lib "gdi32" (ByVal hdc As Integer, ByVal x As Integer, ByVal y As Integer) As Integer

    Private ver As String
    Private frames As Integer
    Private frames_done As Boolean
    Private frames_cleared As Boolean
    Private frames_layers_num As Integer
    Friend frames_current_sil As Integer
    Private input_file As String
    Private input As Image
    Private input_orig As Image
    Private output As Image
    Private input_bool As Boolean
    Private output_bool As Boolean
    Friend read_dd_bool As Boolean
    ''' <summary>
    ''' Declared without an As clause, so these two fields are Object and late-bound; they are
    ''' separate from the Prew_ and Prew_out_ picture boxes.
    ''' </summary>
    Private Prew
	Private Prew_out

    Friend state As Integer
    Friend gradient As Integer
    Friend sort As Integer
    Friend angle As Integer
    Friend c_x As Integer
    Friend c_y As Integer
    Friend color1 As Integer
    Friend color2 As Integer
    Friend color3 As Integer
    Private color_step As Integer
    Friend sil_finish As Boolean

    Friend sil_start As Boolean
    ''' <summary>
    ''' ArrayList stores its entries as Object, so each one read back must be cast to its real type.
    ''' </summary>
    Friend sils As New ArrayList
    Friend LoadedProject As Boolean
    Private init_main_w, init_main_h, init_PB_w, init_PB_h As Integer
    Friend PB_w As Integer
    Friend PB_h As Integer
    Private PB_size As Size
    Friend pb_x_cor As Integer
    Friend pb_y_cor As Integer
    Friend press_x As Boolean
    Friend press_x_ind As Boolean
    Friend press_z As Boolean
    Friend press_c As Boolean
    Friend press_shift As Boolean
    Friend press_ctrl As Boolean
    Friend press_alt As Boolean
    Private angle_x1, angle_x2, angle_y1, angle_y2 As Integer
    Private siluet_ind As Boolean
    Private title As String
    Private start_date As Date
    Private start_date_shot As Date
    Friend ImageApplyRect As Rectangle
    Private ImageEmptyPB As Image
    Private ImageEmptyPrew As Image
    Friend mouseloc As Point
    Private cursor_x As Integer
    Private cursor_y As Integer
    Private cursor_x_old As Integer
    Private cursor_y_old As Integer
    Private allDesktopRect As Rectangle
    Private color1_pen As Color
    Private color2_pen As Color
    Friend Brush_Line As Brush 'Brush
    ''' <summary>
    ''' Created together with the form, so the pen is ready to use before any colour is chosen,
    ''' while Brush_Line starts as Nothing.
    ''' </summary>
    Friend Pen_Line As New Pen(Color.Black) 'Pen
    Private copy_sil As Siluet
    Private copy_sils As ArrayList
    Private id As String
    Private res As String
    Private hDpi, vDpi As Integer
    Friend scale_PB As Single
    Private scale_PB_zoom As Single
    Private scale_PB_zoom_loc As Point
    Private scale_PB_zoom_changed As Boolean
    Friend input_w As Integer
    Friend input_h As Integer
    Private PB_zoom_input As Bitmap
    Private PB_zoom_input_gr As Graphics

    Friend graf_main_im As Bitmap
    Friend graf_old_main_im As Bitmap
    Friend graf_temp_main_im As Bitmap


    Private addsil_ind As Boolean
    Friend val_changed As Boolean
    Private val_after_changed As Boolean
    Private PB_zoom_w, PB_zoom_h As Integer


    ''' <summary>
    ''' For example, a 90-pixel Ctrl drag gives 90 * 0.5 = 45 degrees of rotation.
    ''' </summary>
    Private rotate_cof As Single = 0.5 'degrees a canvas pixel of a Ctrl drag turns a layer
    ''' <summary>
    ''' For example, a 200-pixel Shift drag gives 200 * 0.005 = 1.0 added to the scale.
    ''' </summary>
    Private scale_cof As Single = 0.005 'scale a picture pixel of a Shift drag adds to a side

    Friend watch As Stopwatch
    Friend pal As Imaging.ColorPalette

    Friend buffered As Boolean

    Private layer_drag_ind As Boolean
    Private layer_drag_s As Integer

    Private op As Integer
    Private loc As Integer
    Private curve As Integer
    Private color_op As Integer
    Private edges As Integer
    Private edges_bool As Boolean

    Private PNG_Rect As Rectangle

    Private mouse_click As Point
    Private mouse_click_ind As Boolean
    Private mouse_click_ind2 As Boolean
    Private mouse_click_type As Integer

    Friend GrafLock, PBLock As Boolean

    Friend color_left As Color
    Friend color_top As Color
    Friend color_right As Color
    Friend color_bottom As Color

    Friend style_left As ButtonBorderStyle
    Friend style_top As ButtonBorderStyle
    Friend style_right As ButtonBorderStyle
    Friend style_bottom As ButtonBorderStyle
    Private glob_ind, read_ind As Boolean
    Private count As Integer
    Private need_redraw As Boolean
    Friend date_now As Date
    Private image_path, image_name As String

End Class

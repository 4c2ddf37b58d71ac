Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test code on one UI thread for the whole run: the program's default forms (My.Forms)
''' belong to the thread that first asks for them, and Siluet reads the main one. The other
''' members reach the form's own handlers, as the events join them.
''' </summary>
Friend Module Ui
    Private context As SynchronizationContext

    Sub Run(ByVal action As Action)
        If context Is Nothing Then
            Dim ready As New ManualResetEvent(False)
            Dim thread As New Thread(Sub()
                                         context = New WindowsFormsSynchronizationContext()
                                         ready.Set()
                                         Application.Run()
                                     End Sub)
            thread.SetApartmentState(ApartmentState.STA)
            thread.IsBackground = True
            thread.Start()
            ready.WaitOne()
            ' Before the test domain unloads, the UI thread leaves its loop (its windows close and the
            ' timer stops) and ends, so the unload aborts it nowhere, not in the middle of a paint.
            AddHandler AppDomain.CurrentDomain.DomainUnload, Sub()
                                                                 context.Send(Sub() Application.ExitThread(), Nothing)
                                                                 thread.Join()
                                                             End Sub
        End If
        Dim failure As Exception = Nothing
        context.Send(Sub()
                         Try
                             action()
                         Catch ex As Exception
                             failure = ex
                         End Try
                     End Sub, Nothing)
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' The program's main window, shown as the start shows it.
    ''' </summary>
    Function MainForm() As Global.DepthDraw.Depthdraw
        Dim form As Global.DepthDraw.Depthdraw = Global.DepthDraw.My.MyProject.Forms.Depthdraw
        If Not form.Visible Then form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Calls a handler or other member of the form that is not reachable by name.
    ''' </summary>
    Function Invoke(ByVal target As Object, ByVal name As String, ParamArray args() As Object) As Object
        Try
            Return target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(target, args)
        Catch ex As TargetInvocationException
            ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            Return Nothing
        End Try
    End Function

    Function Field(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    ''' <summary>
    ''' A new folder holding a picture of one colour, saved as name (.png or .jpg).
    ''' </summary>
    Function Picture(ByVal name As String, ByVal width As Integer, ByVal height As Integer, ByVal fill As Color) As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "depthdraw-tests", Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name)
        Using bitmap As New Bitmap(width, height)
            Using gr As Graphics = Graphics.FromImage(bitmap)
                gr.Clear(fill)
            End Using
            bitmap.Save(file, If(name.EndsWith(".jpg"), ImageFormat.Jpeg, ImageFormat.Png))
        End Using
        Return file
    End Function

    ''' <summary>
    ''' Picks file in the open dialog, with the start values in the fields: the settings', no
    ''' gradient, on top, full opacity.
    ''' </summary>
    Function Open(ByVal file As String) As Global.DepthDraw.Depthdraw
        Dim main = MainForm()
        main.loadsettings()
        main.GrOff.PerformClick()
        main.BT_ontop.PerformClick()
        main.TrackBar_opacity.Value = 255
        main.OpenFileDialog1.FileName = file
        Invoke(main, "OpenFileDialog1_FileOk", main.OpenFileDialog1, New CancelEventArgs())
        Return main
    End Function

    Sub ClickCanvas(ByVal main As Global.DepthDraw.Depthdraw, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Invoke(main, "PictureBox_Main_dop_MouseClick", main.PictureBox_main_dop, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ''' <summary>
    ''' Left clicks at the first points, then a right click at the last one.
    ''' </summary>
    Sub DrawShape(ByVal main As Global.DepthDraw.Depthdraw, ParamArray points() As Point)
        For i As Integer = 0 To points.Length - 2
            ClickCanvas(main, points(i).X, points(i).Y)
        Next
        ClickCanvas(main, points(points.Length - 1).X, points(points.Length - 1).Y, MouseButtons.Right)
    End Sub

    Function Square(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer) As Point()
        Return {New Point(left, top), New Point(right, top), New Point(right, bottom), New Point(left, bottom)}
    End Function

    Sub Tick(ByVal main As Global.DepthDraw.Depthdraw)
        Invoke(main, "Timer1_Tick", main.Timer1, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The grey level (red byte) of a pixel.
    ''' </summary>
    Function Grey(ByVal image As Image, ByVal x As Integer, ByVal y As Integer) As Integer
        Return DirectCast(image, Bitmap).GetPixel(x, y).R
    End Function
End Module

Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs test code on one UI thread for the whole run: the program's default forms (My.Forms)
''' belong to the thread that first asks for them, and Siluet reads the main one.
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
End Module

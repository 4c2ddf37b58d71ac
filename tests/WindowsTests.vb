''' <summary>
''' The start and the Settings, Help and About windows, opened from the main menu.
''' </summary>
Public Class WindowsTests

    <Fact>
    Public Sub Start_ShowsTitleAndSettingsStartValues()
        ' Each test body runs on the shared UI thread through Ui.Run, so My.Forms returns the same
        ' main window every test uses, and an assertion failing inside is rethrown to the test
        ' runner.
        Ui.Run(Sub()
                   Dim main = Ui.MainForm()
                   Dim settings = Global.DepthDraw.My.Settings
                   ' Other tests share the window: the start is run again over changed fields.
                   main.Text = ""
                   ' The changed fields get values the load has to overwrite, so each assertion
                   ' below shows that DepthDraw_Load wrote that field.
                   main.TB_color1.Text = "1"
                   main.TB_angle.Text = "1"
                   main.TrackBar_location.Value = 1
                   ' The load handler is not reachable by name, so Ui.Invoke calls it by
                   ' reflection, and an exception it throws surfaces as itself rather than
                   ' wrapped.
                   Ui.Invoke(main, "DepthDraw_Load", main, EventArgs.Empty)
                   Assert.Equal("DepthDraw(DC v1.0.0.0)", main.Text)
                   Assert.Equal(CStr(settings.color1), main.TB_color1.Text)
                   Assert.Equal(CStr(settings.color2), main.TB_color2.Text)
                   Assert.Equal(CStr(settings.color3), main.TB_color3.Text)
                   Assert.Equal(CStr(settings.angle), main.TB_angle.Text)
                   Assert.Equal(settings.loc, main.TrackBar_location.Value)
                   Assert.Equal("-1000", main.TB_cx.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Settings_SavedValuesReachMainWindowOnClose_RevertRestoresStored()
        Ui.Run(Sub()
                   Dim main = Ui.MainForm()
                   Dim settings = Global.DepthDraw.My.Settings
                   ' The three settings this test changes are kept here and put back in Finally,
                   ' then loadsettings copies them into the main window, since later tests read
                   ' both.
                   Dim stored = New Object() {settings.color1, settings.color1_pen_int, settings.pen_width}
                   Try
                       main.Menu_settings.PerformClick()
                       Dim window = Global.DepthDraw.My.MyProject.Forms.SettingsWindow_DD
                       Assert.Equal(CStr(settings.color1), window.TB_color1.Text)
                       window.TB_color1.Text = "123"
                       ' The colour is an ARGB number: &HFF00FF00 is alpha FF, red 00, green FF,
                       ' blue 00, which the hatch brush check below expects as opaque green.
                       window.TB_line_color_1.Text = "&HFF00FF00"
                       window.TB_pen_width.Text = "5"
                       window.BT_save.PerformClick()
                       window.TB_color1.Text = "7"
                       ' Revert is expected to restore what Save stored, so the unsaved 7 gives
                       ' way to 123.
                       window.BT_revert.PerformClick()
                       Assert.Equal("123", window.TB_color1.Text)
                       window.Close()
                       ' The main window is checked after Close, where the saved text, pen width
                       ' and brush colour are expected to arrive.
                       Assert.Equal("123", main.TB_color1.Text)
                       Assert.Equal(5.0F, main.Pen_Line.Width)
                       Dim brush = DirectCast(main.Brush_Line, Drawing2D.HatchBrush)
                       Assert.Equal(Color.FromArgb(255, 0, 255, 0).ToArgb(), brush.ForegroundColor.ToArgb())
                   Finally
                       settings.color1 = stored(0)
                       settings.color1_pen_int = stored(1)
                       settings.pen_width = stored(2)
                       main.loadsettings()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub Help_ShowsHelpText()
        Ui.Run(Sub()
                   Ui.MainForm().Menu_help.PerformClick()
                   Dim window = Global.DepthDraw.My.MyProject.Forms.HelpWindows_DD
                   Assert.True(window.Visible)
                   ' Fragments of the help text are checked rather than the whole text, so its
                   ' wording can change around them.
                   Assert.Contains("Save depth", window.Label1.Text)
                   Assert.Contains("X + two clicks", window.Label1.Text)
                   Assert.Contains("depth_<name>.dd8", window.Label1.Text)
                   window.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsNameAndVersion()
        Ui.Run(Sub()
                   Ui.MainForm().Menu_about.PerformClick()
                   Dim window = Global.DepthDraw.My.MyProject.Forms.About_DD
                   Assert.Equal("DepthDraw", window.Label_title.Text)
                   Assert.Equal("Version 1.0.0.0", window.Label_version.Text)
                   window.Close()
               End Sub)
    End Sub

End Class

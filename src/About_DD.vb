''' <summary>
''' On load, shows the executing assembly's title and version, the version prefixed with "Version ",
''' in two labels.
''' </summary>
Friend Class About_DD
    Private Sub About_DD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim info As New ApplicationServices.AssemblyInfo(Reflection.Assembly.GetExecutingAssembly())
        Label_title.Text = info.Title
        Label_version.Text = "Version " & info.Version.ToString
    End Sub
End Class

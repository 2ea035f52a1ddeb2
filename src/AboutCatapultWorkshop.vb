''' <summary>
''' The About box: title, version and copyright come from the assembly information.
''' </summary>
Public Class AboutCatapultWorkshop

    Private Sub AboutCatapultWorkshop_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Info As New ApplicationServices.AssemblyInfo(GetType(AboutCatapultWorkshop).Assembly)
        Me.Text = "About " & Info.Title
        Label1.Text = Info.Title
        Label2.Text = "Version " & Info.Version.ToString
        Label3.Text = Info.Copyright
    End Sub
End Class

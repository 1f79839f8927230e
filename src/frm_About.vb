''' <summary>
''' About box showing the application's product name and version.
''' </summary>
Public Class frm_About

    Public Sub New()
        InitializeComponent()
        lblProduct.Text = Application.ProductName
        lblVersion.Text = "Version " & Application.ProductVersion
    End Sub
End Class

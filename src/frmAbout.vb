Public Class frmAbout

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        lblName.Text = Application.ProductName + " " + Application.ProductVersion
    End Sub

End Class

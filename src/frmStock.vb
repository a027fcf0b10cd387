Public Class frmStock

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Read by the caller after ShowDialog returns.
    ''' </summary>
    Public Accept As Boolean

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' An empty symbol is refused. The dialog stays open and Accept is left unchanged.
        If Me.txtSymbol.Text = "" Then
            MessageBox.Show(Me, "Please enter symbol name", "Symbol", _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Accept = True
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Accept = False
        Me.Close()
    End Sub

End Class

''' <summary>
''' Dialog for editing an ordered list of ticker symbols. Symbols2 holds SymbolData objects and List
''' shows their text. Every add, delete, edit and move changes both at the same index, so entry i of
''' one matches entry i of the other. Adding and editing reuse one frmStock shown modally, and its
''' Accept flag and text are read after it closes. This form's own Accept reports whether OK was
''' pressed.
''' </summary>
Public Class frmSymbols

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Symbols2 As New ArrayList
    Public Accept As Boolean
    Private frmStock As New frmStock

    Private Sub frmSymbols_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Calling the handler directly sets the buttons for the initial selection; with nothing
        ' selected (-1) all four are disabled.
        List_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Symbols2 is changed first, because removing the List item alters SelectedIndex and would
        ' leave the wrong index for Symbols2.
        Symbols2.RemoveAt(List.SelectedIndex)
        List.Items.RemoveAt(List.SelectedIndex)
    End Sub

    Private Sub List_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles List.SelectedIndexChanged
        Dim enab As Boolean = (List.SelectedIndex >= 0)
        btnDelete.Enabled = enab
        btnEdit.Enabled = enab
        btnUp.Enabled = (List.SelectedIndex > 0)
        ' Example with 3 items: index 2 enables Up but not Down (2 < 2 is false), and index 0
        ' enables Down but not Up.
        btnDown.Enabled = (List.SelectedIndex < List.Items.Count - 1) And (List.SelectedIndex >= 0)
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        ' Only reachable when SelectedIndex > 0, so the entry above always exists.
        Dim tmp As Object = Symbols2.Item(List.SelectedIndex - 1)
        Symbols2.Item(List.SelectedIndex - 1) = Symbols2.Item(List.SelectedIndex)
        Symbols2.Item(List.SelectedIndex) = tmp
        tmp = List.Items.Item(List.SelectedIndex - 1)
        List.Items.Item(List.SelectedIndex - 1) = List.Items.Item(List.SelectedIndex)
        List.Items.Item(List.SelectedIndex) = tmp
        ' Moving the selection with the item raises SelectedIndexChanged, which updates the button
        ' states.
        List.SelectedIndex -= 1
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Dim tmp As Object = Symbols2.Item(List.SelectedIndex + 1)
        Symbols2.Item(List.SelectedIndex + 1) = Symbols2.Item(List.SelectedIndex)
        Symbols2.Item(List.SelectedIndex) = tmp
        tmp = List.Items.Item(List.SelectedIndex + 1)
        List.Items.Item(List.SelectedIndex + 1) = List.Items.Item(List.SelectedIndex)
        List.Items.Item(List.SelectedIndex) = tmp
        List.SelectedIndex += 1
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Accept = False
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.Accept = True
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        With Me.frmStock
            Dim s As Main.SymbolData
            ' Accept is reset because frmStock sets it only in its buttons, so closing that window
            ' any other way adds nothing.
            .txtSymbol.Text = ""
            .Accept = False
            .ShowDialog(Me)
            If .Accept Then
                s = New Main.SymbolData(.txtSymbol.Text)
                Symbols2.Add(s)
                List.Items.Add(.txtSymbol.Text)
            End If
        End With
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        With Me.frmStock
            ' The dialog is prefilled with the selected symbol; Edit is enabled only when an entry
            ' is selected.
            .txtSymbol.Text = CType(Symbols2.Item(List.SelectedIndex), Main.SymbolData).Symbol
            .Accept = False
            .ShowDialog(Me)
            If .Accept Then
                ' Symbols2 is a shallow copy of the main list, so a new SymbolData is stored
                ' instead of changing the one both lists hold.
                Symbols2.Item(List.SelectedIndex) = New Main.SymbolData(.txtSymbol.Text)
                List.Items.Item(List.SelectedIndex) = .txtSymbol.Text
            End If
        End With
    End Sub

End Class

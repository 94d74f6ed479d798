Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls

Partial Class MainPage
    Friend WithEvents addButton As Button
    Friend WithEvents deleteButton As Button
    Friend WithEvents ListBox1 As ListBox
    Private Sub InitializeComponent()
        Application.LoadComponent(Me, New Uri("ms-appx:///MainPage.xaml"))
        addButton = FindName("addButton")
        deleteButton = FindName("deleteButton")
        ListBox1 = FindName("ListBox1")
    End Sub
End Class

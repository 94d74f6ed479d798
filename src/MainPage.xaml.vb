' Lists the images named in Tile.xml and lets the user pin the selected one to the Start screen as
' a secondary tile, or unpin it. Navigation fills the list, and a selection stores the image URI
' and enables adding. A successful pin enables deleting, and both buttons derive the tile ID from
' the selected row's position.
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls
Imports Windows.UI.Xaml.Navigation

''' <summary>
''' 独自のページを指定するための Page
''' </summary>
Public NotInheritable Class MainPage
    Inherits Page
    ''' <summary>
    ''' Set only on selection change; holds the selected image's ms-appx URI, or Nothing when
    ''' nothing is selected.
    ''' </summary>
    Dim myUri As String
    Dim xmldoc As XElement
    Public Sub New()
        InitializeComponent()
    End Sub
    Protected Overrides Sub OnNavigatedTo(e As NavigationEventArgs)
        xmldoc = XElement.Load("Tile.xml")
        ' Every ImageName element at any depth becomes one list row, in document order.
        Dim pics = From pic In xmldoc.Descendants("ImageName")
                  Select pic
        Dim uris = New List(Of ImageInfo)
        'uriリストを作る
        For Each pic In pics
            uris.Add(New ImageInfo() _
        With {.ImageName = "ms-appx:///Images/" + pic.Value})
        Next
        ListBox1.ItemsSource = uris
    End Sub

    Private Sub ListBox1_SelectionChanged(sender As Object, e As SelectionChangedEventArgs) Handles ListBox1.SelectionChanged
        ' The null-conditional gives Nothing when the selection is cleared, which disables adding.
        myUri = DirectCast(ListBox1.SelectedItem, ImageInfo)?.ImageName
        addButton.IsEnabled = myUri IsNot Nothing
    End Sub

    Private Async Sub addButton_Click(sender As Object, e As RoutedEventArgs) Handles addButton.Click
        'UriとURIの違いに注意
        Dim uri As New Uri(myUri)
        Dim currentTime As Date = DateTime.Now
        Dim args = "タイルを追加した時刻=" & currentTime
        Dim tile As Windows.UI.StartScreen.SecondaryTile
        ' Tile ID, short name, display name, arguments,
        ' TileOptions, logo uri
        tile = New Windows.UI.StartScreen.SecondaryTile(
            "SecondaryTile." & (ListBox1.SelectedIndex + 1).ToString("00"),
            "タイルの名前",
            "SecondaryTile Sample",
            args,
            Windows.UI.StartScreen.TileOptions.ShowNameOnWideLogo,
            uri)
        tile.ForegroundText = Windows.UI.StartScreen.ForegroundText.Dark
        tile.WideLogo = uri
        Dim ret = Await tile.RequestCreateAsync()
        If ret Then
            deleteButton.IsEnabled = True
        Else
            deleteButton.IsEnabled = False
        End If

    End Sub

    Private Async Sub deleteButton_Click(sender As Object, e As RoutedEventArgs) Handles deleteButton.Click
        ' The ID is rebuilt from the current selection, so the third row (index 2) targets
        ' SecondaryTile.03.
        Dim tile = New Windows.UI.StartScreen.SecondaryTile("SecondaryTile." & (ListBox1.SelectedIndex + 1).ToString("00"))
        Dim ret = Await tile.RequestDeleteAsync()
        If ret Then
            Dim messageDialog = New Windows.UI.Popups.MessageDialog("ピンを外しました。")
            Await messageDialog.ShowAsync()
        Else
            Dim messageDialog = New Windows.UI.Popups.MessageDialog("ピンを外せません。")
            Await messageDialog.ShowAsync()
        End If
    End Sub
End Class

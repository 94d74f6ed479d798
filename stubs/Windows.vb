' A plain stand-in for Windows, the host of the app: what the app calls, run on the console.
Imports <xmlns:x="http://schemas.microsoft.com/winfx/2006/xaml">

Namespace Windows.ApplicationModel.Activation
    Public Class LaunchActivatedEventArgs
    End Class
End Namespace

Namespace Windows.UI.Xaml
    Public Class RoutedEventArgs
    End Class

    Public Class Application
        Public Shared Sub Start(callback As Func(Of Object, Application))
            Environment.CurrentDirectory = AppContext.BaseDirectory
            ' Unlike UWP, no message loop runs here: the app is built and OnLaunched is called
            ' once, with null arguments.
            callback(Nothing).OnLaunched(Nothing)
        End Sub
        Protected Overridable Sub OnLaunched(args As ApplicationModel.Activation.LaunchActivatedEventArgs)
        End Sub
        Public Shared Sub LoadComponent(page As Controls.Page, uri As Uri)
            For Each element In XElement.Load(uri.AbsolutePath.TrimStart("/"c)).Descendants()
                If element.@x:Name Is Nothing Then Continue For
                Dim control As Controls.Control = Activator.CreateInstance(Type.GetType("Windows.UI.Xaml.Controls." & element.Name.LocalName))
                control.IsEnabled = element.@IsEnabled <> "False"
                page.Names(element.@x:Name) = control
            Next
        End Sub
    End Class

    Public Class Window
        Public Shared ReadOnly Property Current As New Window
        Public Property Content As Controls.Frame
        Public Sub Activate()
            ' Unlike UWP, Activate shows nothing; it reads console lines until an empty one, each
            ' naming a control and then an argument.
            Dim line = Console.ReadLine()
            Do Until String.IsNullOrEmpty(line)
                Dim touch = line.Split(" "c)
                Dim control As Controls.Control = Content.Content.FindName(touch(0))
                If control.IsEnabled Then control.Touch(touch)
                line = Console.ReadLine()
            Loop
        End Sub
    End Class
End Namespace

Namespace Windows.UI.Xaml.Navigation
    Public Class NavigationEventArgs
    End Class
End Namespace

Namespace Windows.UI.Xaml.Controls
    Public Class SelectionChangedEventArgs
    End Class

    Public Class Page
        Friend ReadOnly Names As New Dictionary(Of String, Object)
        Public Function FindName(name As String) As Object
            ' An unknown name throws here, whereas UWP FindName returns null.
            Return Names(name)
        End Function
        Protected Friend Overridable Sub OnNavigatedTo(e As Navigation.NavigationEventArgs)
        End Sub
    End Class

    Public Class Frame
        Public Property Content As Page
        Public Sub Navigate(pageType As Type)
            Content = Activator.CreateInstance(pageType)
            Content.OnNavigatedTo(Nothing)
        End Sub
    End Class

    Public MustInherit Class Control
        Public Property IsEnabled As Boolean
        Friend MustOverride Sub Touch(touch As String())
    End Class

    Public Class Button
        Inherits Control
        Public Event Click(sender As Object, e As RoutedEventArgs)
        Friend Overrides Sub Touch(touch As String())
            RaiseEvent Click(Me, Nothing)
        End Sub
    End Class

    Public Class ListBox
        Inherits Control
        Public Property ItemsSource As Object
        Public Property SelectedIndex As Integer = -1
        Public Property SelectedItem As Object
        Public Event SelectionChanged(sender As Object, e As SelectionChangedEventArgs)
        Friend Overrides Sub Touch(touch As String())
            SelectedIndex = touch(1)
            SelectedItem = If(SelectedIndex < 0, Nothing, ItemsSource(SelectedIndex))
            RaiseEvent SelectionChanged(Me, Nothing)
        End Sub
    End Class
End Namespace

Namespace Windows.UI.StartScreen
    Public Enum TileOptions
        ShowNameOnWideLogo
    End Enum

    Public Enum ForegroundText
        Dark
    End Enum

    Public Class SecondaryTile
        Shared ReadOnly Pinned As New HashSet(Of String)
        Dim Id As String
        Dim Details As Object()
        Public Property ForegroundText As ForegroundText
        Public Property WideLogo As Uri
        Public Sub New(tileId As String, ParamArray details As Object())
            Id = tileId
            Me.Details = details
        End Sub
        Public Function RequestCreateAsync() As Task(Of Boolean)
            ' No confirmation prompt is shown, unlike UWP, and an id that is already pinned gives
            ' False at once.
            If Not Pinned.Add(Id) Then Return Task.FromResult(False)
            Console.WriteLine("Start: " & String.Join(" | ", Details.Prepend(Id).Append(WideLogo).Append(ForegroundText)))
            Return Task.FromResult(True)
        End Function
        Public Function RequestDeleteAsync() As Task(Of Boolean)
            Return Task.FromResult(Pinned.Remove(Id))
        End Function
    End Class
End Namespace

Namespace Windows.UI.Popups
    Public Class MessageDialog
        Dim Content As String
        Public Sub New(content As String)
            Me.Content = content
        End Sub
        Public Function ShowAsync() As Task
            ' Writes the text to the console instead of showing a dialog.
            Console.WriteLine(Content)
            Return Task.CompletedTask
        End Function
    End Class
End Namespace

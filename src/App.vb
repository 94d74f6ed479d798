Imports Windows.ApplicationModel.Activation
Imports Windows.UI.Xaml
Imports Windows.UI.Xaml.Controls

Public NotInheritable Class App
    Inherits Application
    Public Shared Sub Main()
        Application.Start(Function(p) New App())
    End Sub
    ''' <summary>
    ''' Builds a frame showing MainPage and makes it the window content; Content is assigned before
    ''' Activate so the activated window shows the page.
    ''' </summary>
    Protected Overrides Sub OnLaunched(e As LaunchActivatedEventArgs)
        Dim rootFrame As New Frame()
        rootFrame.Navigate(GetType(MainPage))
        Window.Current.Content = rootFrame
        Window.Current.Activate()
    End Sub
End Class

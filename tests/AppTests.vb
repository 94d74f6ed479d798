Imports Xunit

Public Class AppTests
    ''' <summary>
    ''' Feeds the touches to the app as console lines, runs it until the input ends, and returns the
    ''' non-blank output lines.
    ''' </summary>
    Private Shared Function Run(ParamArray touches As String()) As String()
        Dim output As New IO.StringWriter()
        Console.SetIn(New IO.StringReader(String.Join(vbLf, touches)))
        Console.SetOut(output)
        App.Main()
        Return output.ToString().Split(vbLf, StringSplitOptions.RemoveEmptyEntries)
    End Function

    <Fact>
    Public Sub AddPinsTheSelectedPictureOnce()
        Dim lines = Run("addButton", "ListBox1 2", "addButton", "addButton", "ListBox1 -1", "addButton", "deleteButton")
        ' Exactly one Start line is expected, so every touch except one add prints nothing.
        Assert.True(Assert.Single(lines) Like "Start: SecondaryTile.03 | タイルの名前 | SecondaryTile Sample | タイルを追加した時刻=* | ShowNameOnWideLogo | ms-appx:///Images/Sea.png | ms-appx:///Images/Sea.png | Dark")
    End Sub

    <Fact>
    Public Sub DeleteUnpinsOnlyAPinnedPicture()
        Dim lines = Run("ListBox1 1", "addButton", "ListBox1 0", "deleteButton", "ListBox1 1", "deleteButton")
        ' The skipped first line is the Start line from pinning index 1.
        Assert.Equal({"ピンを外せません。", "ピンを外しました。"}, lines.Skip(1))
    End Sub
End Class

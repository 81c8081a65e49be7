<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real Form1, shown under Xvfb and started in a folder pics/ that each test makes:
''' a.jpg (40 x 30), c.png and sub/ with b.jpg.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Const Up As String = "↑1つ上のディレクトリへ"
    ReadOnly top As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ReadOnly pics As String = Path.Combine(top, "pics")
    ReadOnly form As Form1

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(pics, "sub"))
        Picture("a.jpg", 40, 30)
        Picture("c.png", 20, 20)
        Picture(Path.Combine("sub", "b.jpg"), 10, 10)
        Directory.SetCurrentDirectory(pics)
        form = New Form1
        form.Show()
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(top, True)
    End Sub

    Private Sub Picture(ByVal name As String, ByVal width As Integer, ByVal height As Integer)
        Using b As New Bitmap(width, height)
            b.Save(Path.Combine(pics, name), If(name.EndsWith(".png"), Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg))
        End Using
    End Sub

    Private Function Listed() As String()
        Return form.lbFF.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub StartListsTheStartFolderAndSelectsItsDrive()
        Assert.True(form.Visible)
        Assert.Equal({Up, "a.jpg", "+ sub"}, Listed())
        Assert.Equal(pics.Split(Path.DirectorySeparatorChar)(0), form.lbDrive.SelectedItem)
        Assert.Equal(New Size(128, 183), form.pb2.Image.Size)
    End Sub

    <Fact>
    Public Sub EndClosesTheForm()
        form.btnEnd.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub
End Class

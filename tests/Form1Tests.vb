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

    ' The status bar's text as shown: while it shows panels, its own text is not drawn.
    Private Function Status() As String
        Return If(form.sb1.ShowPanels, "", form.sb1.Text.Replace("【現在表示中のディレクトリ】 ", ""))
    End Function

    ' Runs act and closes the message box that it shows; gives that box's text, or Nothing.
    Private Function Message(ByVal act As Action) As String
        Dim text As String = Nothing
        Using closer As New Timer With {.Interval = 50}
            AddHandler closer.Tick,
                Sub()
                    Dim box As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                    If box Is Nothing Then Return
                    text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)
                    box.Close()
                End Sub
            closer.Start()
            act()
        End Using
        Return text
    End Function

    ' A folder that the test made stands for a drive, so that its root listing is known.
    Private Sub ChoosePicsAsDrive()
        form.lbDrive.Items.Add(pics)
        form.lbDrive.SelectedIndex = form.lbDrive.Items.Count - 1
    End Sub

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

    <Fact>
    Public Sub ChoosingADriveListsItsRootOrFallsBackToTheStartFolder()
        ChoosePicsAsDrive()
        Assert.Equal({"a.jpg", "+ sub"}, Listed())
        Assert.Equal(pics & Path.DirectorySeparatorChar, Status())

        form.lbDrive.Items.Add(Path.Combine(top, "none"))
        Assert.Equal("有効なメディアが存在しません。", Message(Sub() form.lbDrive.SelectedIndex = form.lbDrive.Items.Count - 1))
        Assert.Equal({Up, "a.jpg", "+ sub"}, Listed())
        Assert.Equal(pics, Status())
    End Sub

    <Fact>
    Public Sub OpeningAFolderListsItAndUpGoesBackToTheDriveRoot()
        form.lbFF.SelectedItem = "+ sub"
        Assert.Equal({Up, "b.jpg"}, Listed())
        Assert.Equal(Path.Combine(pics, "sub"), Status())
        form.lbFF.SelectedIndex = 0
        Assert.Equal({Up, "a.jpg", "+ sub"}, Listed())
        Assert.Equal(pics, Status())

        ChoosePicsAsDrive()
        form.lbFF.SelectedItem = "+ sub"
        form.lbFF.SelectedIndex = 0
        Assert.Equal({"a.jpg", "+ sub"}, Listed())
        Assert.Equal(pics, Status())
    End Sub

    <Fact>
    Public Sub ChoosingATypeRelistsTheFolderAndClearsThePicture()
        form.lbFF.SelectedItem = "a.jpg"
        form.cmbFtype.SelectedItem = "PNG"
        Assert.Equal({Up, "c.png", "+ sub"}, Listed())
        Assert.Null(form.pb1.Image)
        Assert.Equal("", form.tbImageW.Text)

        ChoosePicsAsDrive()
        form.cmbFtype.SelectedItem = "JPG"
        Assert.Equal({"a.jpg", "+ sub"}, Listed())
    End Sub

    <Fact>
    Public Sub AnUnreadableFolderReloadsTheDriveRoot()
        ChoosePicsAsDrive()
        Directory.Delete(Path.Combine(pics, "sub"), True)
        Assert.Equal("アクセスできません。", Message(Sub() form.lbFF.SelectedItem = "+ sub"))
        Assert.Equal({"a.jpg"}, Listed())
        Assert.Equal(pics & Path.DirectorySeparatorChar, Status())
    End Sub
End Class

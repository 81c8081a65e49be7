<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real Form1, shown under Xvfb and started in a folder pics/ that each test makes:
''' a.jpg (40 x 30, red), c.png and sub/ with b.jpg.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Const Up As String = "↑1つ上のディレクトリへ"
    ''' <summary>
    ''' Tests compare whole lists, so this text must match exactly the entry Form1 puts first
    ''' whenever the listed folder lies below a drive root; selecting index 0 goes up.
    ''' </summary>
    ReadOnly top As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ReadOnly pics As String = Path.Combine(top, "pics")
    ReadOnly form As Form1

    ''' <summary>
    ''' The pictures must exist and the current directory must be pics before New Form1, because the
    ''' form lists the current directory when it starts; DoEvents lets the messages queued by Show
    ''' run before a test asserts.
    ''' </summary>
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
        ' The current directory is moved off top before it is deleted, so later tests do not start
        ' inside a removed folder.
        Directory.SetCurrentDirectory(Path.GetTempPath())
        Directory.Delete(top, True)
    End Sub

    Private Sub Picture(ByVal name As String, ByVal width As Integer, ByVal height As Integer)
        ' The name may hold a subfolder, which must already exist; only names ending in .png are
        ' saved as PNG, all others as JPEG.
        Using b As New Bitmap(width, height), g As Graphics = Graphics.FromImage(b)
            g.Clear(Color.Red)
            b.Save(Path.Combine(pics, name), If(name.EndsWith(".png"), Imaging.ImageFormat.Png, Imaging.ImageFormat.Jpeg))
        End Using
    End Sub

    Private Function Listed() As String()
        Return form.lbFF.Items.Cast(Of String)().ToArray()
    End Function

    ' The status bar's text as shown: while it shows panels, its own text is not drawn.
    Private Function Status() As String
        ' The label prefix is removed so that assertions compare only the shown path.
        Return If(form.sb1.ShowPanels, "", form.sb1.Text.Replace("【現在表示中のディレクトリ】 ", ""))
    End Function

    ' Runs act and closes the message box that it shows; gives that box's text, or Nothing.
    Private Function Message(ByVal act As Action) As String
        Dim text As String = Nothing
        ' The timer ticks on the UI thread, and the modal message box pumps messages while act
        ' waits on it, so a tick can find the box and close it. Ticks before any box appears just
        ' return, and if act shows no box, text stays Nothing when the timer is disposed.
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

    ' Lists the folder again, as choosing another type and then JPG does.
    Private Sub Relist()
        ' Setting JPG while JPG is already selected raises no change, so PNG is chosen first to
        ' make the form list again.
        form.cmbFtype.SelectedItem = "PNG"
        form.cmbFtype.SelectedItem = "JPG"
    End Sub

    ' A folder that the test made stands for a drive, so that its root listing is known.
    Private Sub ChoosePicsAsDrive()
        form.lbDrive.Items.Add(pics)
        ' After this, the form treats pics as a drive root: the list has no Up entry, and the
        ' status shows pics ending in a separator.
        form.lbDrive.SelectedIndex = form.lbDrive.Items.Count - 1
    End Sub

    <Fact>
    Public Sub StartListsTheStartFolderAndSelectsItsDrive()
        Assert.True(form.Visible)
        Assert.Equal({Up, "a.jpg", "+ sub"}, Listed())
        ' The expected drive is the text before the first separator of pics.
        Assert.Equal(pics.Split(Path.DirectorySeparatorChar)(0), form.lbDrive.SelectedItem)
        Assert.Equal(New Size(128, 183), form.pb2.Image.Size)

        ' A second form started at the root shows no Up entry and lists the root's folder that
        ' leads to pics, prefixed with "+ ".
        Directory.SetCurrentDirectory(Path.GetPathRoot(pics))
        Using atRoot As New Form1
            atRoot.Show()
            Dim items = atRoot.lbFF.Items.Cast(Of String)()
            Assert.DoesNotContain(Up, items)
            Assert.Contains("+ " & pics.Split(Path.DirectorySeparatorChar)(1), items)
        End Using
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

        ' This folder never exists, so choosing it gives a message, and the form falls back to the
        ' start folder, whose status has no trailing separator.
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

        ' With pics as the drive, going up from sub lands on the root listing, which has no Up
        ' entry.
        ChoosePicsAsDrive()
        form.lbFF.SelectedItem = "+ sub"
        form.lbFF.SelectedIndex = 0
        Assert.Equal({"a.jpg", "+ sub"}, Listed())
        Assert.Equal(pics, Status())

        ' A folder name containing " + " checks that only the leading "+ " is taken off; Null
        ' means that no message appeared.
        Directory.CreateDirectory(Path.Combine(pics, "p + q"))
        Relist()
        Assert.Null(Message(Sub() form.lbFF.SelectedItem = "+ p + q"))
        Assert.Equal(Path.Combine(pics, "p + q"), Status())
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
        ' The folder is still listed but gone, so opening it fails, and the reloaded root now
        ' holds a.jpg alone.
        Directory.Delete(Path.Combine(pics, "sub"), True)
        Assert.Equal("アクセスできません。", Message(Sub() form.lbFF.SelectedItem = "+ sub"))
        Assert.Equal({"a.jpg"}, Listed())
        Assert.Equal(pics & Path.DirectorySeparatorChar, Status())
    End Sub

    <Fact>
    Public Sub ChoosingAPictureShowsItBesideTheListWithItsOwnSize()
        form.lbFF.SelectedItem = "a.jpg"
        ' Messages are pumped for about half a second so that the picture is drawn before the
        ' screen is sampled.
        For i = 1 To 10
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Next
        Assert.Equal("40", form.tbImageW.Text)
        Assert.Equal("30", form.tbImageH.Text)
        Assert.True(form.Panel1.Left >= form.lbFF.Right AndAlso form.Panel1.Right <= form.ClientSize.Width)
        Using screen As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(screen)
            ' Point (20, 15) lies inside the 40 x 30 picture; the loose colour bounds allow for
            ' JPEG loss.
            g.CopyFromScreen(form.pb1.PointToScreen(New Point(20, 15)), Point.Empty, screen.Size)
            Assert.True(screen.GetPixel(0, 0).R > 200 AndAlso screen.GetPixel(0, 0).G < 50)
        End Using
    End Sub

    <Fact>
    Public Sub AFileThatIsNoPictureGivesAMessageAndTheListStaysUsable()
        ' A text file with a .jpg name is listed like a picture but cannot be loaded; Relist makes
        ' it appear.
        File.WriteAllText(Path.Combine(pics, "bad.jpg"), "no picture")
        Relist()
        Assert.Equal("ファイル読み込みに失敗しました。", Message(Sub() form.lbFF.SelectedItem = "bad.jpg"))
        Assert.Equal("", form.tbImageW.Text)
        form.lbFF.SelectedItem = "a.jpg"
        Assert.Equal("40", form.tbImageW.Text)
    End Sub

    <Fact>
    Public Sub CopyTakesAShownPictureOfAtMost5000PixelsASide()
        Assert.Equal("コピーすべき画像がありません。", Message(Sub() form.btnClip.PerformClick()))
        form.lbFF.SelectedItem = "a.jpg"
        Assert.Null(Message(Sub() form.btnClip.PerformClick()))
        ' 6000 exceeds the 5000 pixel limit in width only, so a shown picture is still refused.
        Picture("wide.jpg", 6000, 20)
        Relist()
        form.lbFF.SelectedItem = "wide.jpg"
        Assert.Equal("クリップボードにコピーできるサイズはタテヨコ各5000ピクセルまでです。", Message(Sub() form.btnClip.PerformClick()))
    End Sub
End Class

' Runs a small picture browser with a drive list, a list of the current folder's matching files
' and subfolders, and a picture box for the chosen file. The current path is held in fRoot up to
' index fLevel, and every listing rebuilds its path string from those entries. Choosing a list
' item calls ffGet. It either descends into a "+ " folder, goes up on the first entry, or opens a
' file through imageGet, which undoes the depth step ffGet took. init runs with drvChgEnb False so
' that selecting the startup drive does not re-list through the drive handler.
Imports Microsoft.VisualBasic.ControlChars

Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1)
    End Sub

    ''' <summary>
    ''' Depth of the shown folder: 0 at the drive root, and n when fRoot(1) to fRoot(n) name the
    ''' folders below it.
    ''' </summary>
    Dim fLevel As Integer
    ''' <summary>
    ''' fRoot(0) holds the drive such as "C:" with no trailing separator, and fRoot(1) to
    ''' fRoot(fLevel) hold the folder names below it. The array has 101 slots.
    ''' </summary>
    Dim fRoot(100) As String
    Dim dirSep As String = System.IO.Path.DirectorySeparatorChar
    ''' <summary>
    ''' ffGet descends or opens a file when this is "next" and moves up one level for any other
    ''' value; lbFF_SelectedIndexChanged sets "back" only for the first entry below the root.
    ''' </summary>
    Dim searchD As String
    Dim fileType As String
    Dim tree As String
    ''' <summary>
    ''' Blocks lbDrive_SelectedIndexChanged while init selects the startup drive, so that selection
    ''' does not reset fLevel to 0 and re-list the root.
    ''' </summary>
    Dim drvChgEnb As Boolean = False

    Private Sub sbInfo(ByVal info As String)
        sb1.Text = "【現在表示中のディレクトリ】 " & info
    End Sub

    'ファイラーコントロール
    Private Sub ffGet()
        Dim i As Integer
        Dim FD As String
        Dim FT As String
        Dim F As String

        Try
            ' fLevel is raised before the item is known to be a folder; for a file, imageGet
            ' builds the path from the entries below fLevel and lowers it again.
            If searchD = "next" Then

                FD = lbFF.SelectedItem
                fLevel += 1
                If Strings.Left(FD, 2) = "+ " Then
                    fRoot(fLevel) = Mid(FD, 3)

                    FT = fRoot(0)
                    For i = 1 To fLevel
                        FT = FT & dirSep & fRoot(i)
                    Next
                    lbFF.Items.Clear()
                    lbFF.Items.Add("↑1つ上のディレクトリへ")
                    For Each F In System.IO.Directory.GetFiles(FT, fileType)
                        ' Stripping the folder prefix leaves bare names, e.g. "C:\a\x.jpg" listed
                        ' under "C:\a" becomes "x.jpg"; folders get "+ " so a later click can tell
                        ' them from files.
                        lbFF.Items.Add(F.Replace(FT & dirSep, ""))
                    Next
                    For Each F In System.IO.Directory.GetDirectories(FT)
                        lbFF.Items.Add("+ " & F.Replace(FT & dirSep, ""))
                    Next
                Else
                    imageGet(FD)
                End If
            Else '前のデータに戻る処理
                lbFF.Items.Clear()
                fLevel -= 1
                FT = fRoot(0)
                If fLevel > 0 Then
                    For i = 1 To fLevel
                        FT = FT & dirSep & fRoot(i)
                    Next
                    lbFF.Items.Add("↑1つ上のディレクトリへ")
                Else
                    ' At the drive root the path is "C:\", so the prefix to strip already ends in
                    ' the separator and no "up" entry is added.
                    FT = FT & dirSep
                End If
                For Each F In System.IO.Directory.GetFiles(FT, fileType)
                    If fLevel > 0 Then
                        lbFF.Items.Add(F.Replace(FT & dirSep, ""))
                    Else
                        lbFF.Items.Add(F.Replace(FT, ""))
                    End If
                Next
                For Each F In System.IO.Directory.GetDirectories(FT)
                    If fLevel > 0 Then
                        lbFF.Items.Add("+ " & F.Replace(FT & dirSep, ""))
                    Else
                        lbFF.Items.Add("+ " & F.Replace(FT, ""))
                    End If
                Next
            End If

            ' Builds the status text, e.g. fRoot "C:" and "a" with fLevel 1 give "C:\a"; at the
            ' root it is just "C:".
            tree = fRoot(0)
            If fLevel > 0 Then
                For i = 1 To fLevel
                    tree = tree & dirSep & fRoot(i)
                Next
            End If
            sbInfo(tree)
        Catch
            MessageBox.Show("アクセスできません。", "エラー", MessageBoxButtons.OK)
            ' Reloads the last good drive's root listing, as choosing that drive does.
            lbDrive_SelectedIndexChanged(lbDrive, EventArgs.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Re-lists the folder named by fRoot(0) to fRoot(fLevel) without changing fLevel; init and the
    ''' file-type combo use it. Appending dirSep makes the root path "C:\" rather than the bare
    ''' drive name.
    ''' </summary>
    Private Sub ffGet2()
        Dim i As Integer
        Dim FT As String
        Dim F As String

        FT = fRoot(0)
        For i = 1 To fLevel
            FT = FT & dirSep & fRoot(i)
        Next
        lbFF.Items.Clear()
        ' At the drive root, FT is the drive with no separator, and lbFF has no "up" entry.
        If fLevel > 0 Then lbFF.Items.Add("↑1つ上のディレクトリへ")
        For Each F In System.IO.Directory.GetFiles(FT & dirSep, fileType)
            lbFF.Items.Add(F.Replace(FT & dirSep, ""))
        Next
        For Each F In System.IO.Directory.GetDirectories(FT & dirSep)
            lbFF.Items.Add("+ " & F.Replace(FT & dirSep, ""))
        Next
    End Sub

    ''' <summary>
    ''' Clears the shown picture and its size boxes so a stale image does not stay beside a new
    ''' listing.
    ''' </summary>
    Private Sub eraceData()
        pb1.Image = Nothing
        tbImageW.Text = ""
        tbImageH.Text = ""
    End Sub

    Private Sub imageGet(ByVal fName2 As String)
        Dim fName As String
        Dim i As Integer
        ' fLevel already counts the item ffGet just stepped into, so only fRoot(1) to fRoot(fLevel
        ' - 1) form the file's folder; e.g. in "C:\a" fLevel is 2 here and fName becomes "C:\a\"
        ' plus the item name.
        fName = fRoot(0) & dirSep
        If fLevel > 1 Then
            For i = 1 To fLevel - 1
                fName = fName & fRoot(i) & dirSep
            Next
        End If
        fName = fName & fName2

        Try
            ' A 32-bit copy: libgdiplus paints no 24-bit picture in a box of its own size.
            pb1.Image = New Bitmap(Image.FromFile(fName))
            tbImageW.Text = pb1.Size.Width
            tbImageH.Text = pb1.Size.Height
        Catch
            MessageBox.Show("ファイル読み込みに失敗しました。", "エラー", MessageBoxButtons.OK)
        End Try
        ' Returns fLevel to the depth it had before ffGet raised it, also when loading failed.
        fLevel -= 1
    End Sub

    Private Sub btnClip_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClip.Click
        Try
            ' Val turns the size text into a number and empty text gives 0, so with no picture the
            ' check passes, SetDataObject on Nothing throws, and the Catch reports that there is
            ' no image.
            If Val(tbImageW.Text) <= 5000 And Val(tbImageH.Text) <= 5000 Then
                Clipboard.SetDataObject(pb1.Image)
            Else
                MessageBox.Show("クリップボードにコピーできるサイズはタテヨコ各5000ピクセルまでです。", "確認", MessageBoxButtons.OK)
            End If
        Catch
            MessageBox.Show("コピーすべき画像がありません。", "エラー", MessageBoxButtons.OK)
        End Try
    End Sub

    Private Sub currentF()
        Dim cDirec As String
        Dim fSplit() As String
        Dim i As Integer
        Dim lbCount As Integer
        cDirec = System.IO.Directory.GetCurrentDirectory

        ' "C:\a\b" splits into "C:", "a" and "b", which gives fLevel 2; a root such as "C:\" gives fLevel 0.
        fSplit = Split(cDirec.TrimEnd(dirSep), dirSep)
        lbCount = fSplit.Length

        If lbCount > 0 Then
            For i = 0 To lbCount - 1
                fRoot(i) = fSplit(i)
            Next
        End If
        fLevel = lbCount - 1

        lbCount = lbDrive.Items.Count
        ' SetSelected raises lbDrive_SelectedIndexChanged, which does nothing here because init
        ' has set drvChgEnb False.
        For i = 0 To lbCount - 1
            ' Drive items have no trailing separator, so they match fRoot(0) from the split.
            If fRoot(0) = lbDrive.Items(i) Then lbDrive.SetSelected(i, True)
        Next

        sbInfo(cDirec)
    End Sub

    Private Sub driveGet()
        Dim drive As String
        Dim dList() As String = System.IO.Directory.GetLogicalDrives
        lbDrive.Items.Clear()

        For Each drive In dList
            ' Trimming the separator turns "C:\" into "C:", the form fRoot(0) keeps.
            lbDrive.Items.Add(drive.TrimEnd(dirSep))
        Next
    End Sub

    Private Sub btnEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub

    Private Sub init()
        searchD = "next"
        drvChgEnb = False
        driveGet()
        currentF()
        ffGet2()
        drvChgEnb = True
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        fileType = "*.jpg"
        init()
    End Sub

    Private Sub lbDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbDrive.SelectedIndexChanged
        Dim rootPath As String
        If drvChgEnb = True Then
            eraceData()
            Try
                ' Choosing a drive always restarts at its root; deeper fRoot entries are ignored
                ' once fLevel is 0.
                fLevel = 0
                rootPath = lbDrive.SelectedItem
                fRoot(fLevel) = rootPath

                sbInfo(fRoot(0) & dirSep)
                lbFF.Items.Clear()
                For Each F As String In System.IO.Directory.GetFiles(rootPath & dirSep, fileType)
                    lbFF.Items.Add(F.Replace(fRoot(fLevel) & dirSep, ""))
                Next
                For Each F As String In System.IO.Directory.GetDirectories(rootPath & dirSep)
                    lbFF.Items.Add("+ " & F.Replace(fRoot(fLevel) & dirSep, ""))
                Next
            Catch
                MessageBox.Show("有効なメディアが存在しません。", "確認", MessageBoxButtons.OK)
                ' An unreadable drive leads back to the current directory's listing; init disables
                ' this handler while it reselects the drive, which stops it from coming back here.
                init()
            End Try
        End If
    End Sub

    Private Sub lbFF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbFF.SelectedIndexChanged
        eraceData()
        ' At the root there is no "up" entry, so every item descends or opens; below the root,
        ' index 0 is the "up" entry.
        If fLevel = 0 Then
            searchD = "next"
            ffGet()
        Else
            If fLevel > 0 And lbFF.SelectedIndex = 0 Then
                searchD = "back"
            Else
                searchD = "next"
            End If
            ffGet()
        End If
    End Sub

    Private Sub cmbFtype_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFtype.SelectedIndexChanged
        Dim Index As Integer = cmbFtype.SelectedIndex
        Dim fileTypeBk As String = fileType

        ' Indexes outside 0 to 4 leave the pattern unchanged.
        Select Case Index
            Case 0 : fileType = "*.jpg"
            Case 1 : fileType = "*.bmp"
            Case 2 : fileType = "*.gif"
            Case 3 : fileType = "*.png"
            Case 4 : fileType = "*.ico"
        End Select
        ' The picture is cleared only when the pattern changed; the list is rebuilt in either
        ' case.
        If fileTypeBk <> fileType Then
            eraceData()
        End If
        ' Setting the type in InitializeComponent comes here before Form1_Load has found a folder.
        If Not IsNothing(fRoot(0)) Then ffGet2()
    End Sub
End Class

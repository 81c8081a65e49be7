Partial Class Form1
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents tbImageH As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbFtype As System.Windows.Forms.ComboBox
    Friend WithEvents pb2 As System.Windows.Forms.PictureBox
    Friend WithEvents lbFF As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pb1 As System.Windows.Forms.PictureBox
    Friend WithEvents lbDrive As System.Windows.Forms.ListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents sb1 As System.Windows.Forms.StatusBar
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClip As System.Windows.Forms.Button
    Friend WithEvents tbImageW As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.btnClip = New System.Windows.Forms.Button()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.sb1 = New System.Windows.Forms.StatusBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lbDrive = New System.Windows.Forms.ListBox()
        Me.lbFF = New System.Windows.Forms.ListBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.tbImageW = New System.Windows.Forms.TextBox()
        Me.pb1 = New System.Windows.Forms.PictureBox()
        Me.tbImageH = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmbFtype = New System.Windows.Forms.ComboBox()
        Me.pb2 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnClip
        '
        Me.btnClip.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnClip.Location = New System.Drawing.Point(48, 277)
        Me.btnClip.Name = "btnClip"
        Me.btnClip.Size = New System.Drawing.Size(93, 47)
        Me.btnClip.TabIndex = 15
        Me.btnClip.Text = "クリップボード" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "へコピー"
        Me.ToolTip1.SetToolTip(Me.btnClip, "画像をクリップボードにコピー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（5000×5000 ピクセルまで）")
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.MistyRose
        Me.btnEnd.Location = New System.Drawing.Point(329, 0)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(86, 23)
        Me.btnEnd.TabIndex = 14
        Me.btnEnd.Text = "終了"
        '
        'sb1
        '
        Me.sb1.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb1.Location = New System.Drawing.Point(0, 0)
        Me.sb1.Name = "sb1"
        Me.sb1.Size = New System.Drawing.Size(417, 26)
        Me.sb1.SizingGrip = False
        Me.sb1.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Arial Narrow", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(3, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 24)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "---- ドライブ ----"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbDrive
        '
        Me.lbDrive.BackColor = System.Drawing.Color.Honeydew
        Me.lbDrive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbDrive.ItemHeight = 12
        Me.lbDrive.Location = New System.Drawing.Point(3, 212)
        Me.lbDrive.Name = "lbDrive"
        Me.lbDrive.Size = New System.Drawing.Size(128, 46)
        Me.lbDrive.TabIndex = 1
        '
        'lbFF
        '
        Me.lbFF.BackColor = System.Drawing.Color.Honeydew
        Me.lbFF.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbFF.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbFF.ItemHeight = 12
        Me.lbFF.Location = New System.Drawing.Point(153, 52)
        Me.lbFF.Name = "lbFF"
        Me.lbFF.Size = New System.Drawing.Size(196, 602)
        Me.lbFF.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(3, 414)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(128, 15)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "※ドライブ選択可"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Arial Narrow", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(156, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(190, 19)
        Me.Label4.TabIndex = 42
        Me.Label4.Text = "---- ファイル ----"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(157, 657)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(191, 15)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "※縦/横 5000 ピクセルを越えるサイズは表示できません"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tbImageW
        '
        Me.tbImageW.BackColor = System.Drawing.Color.Azure
        Me.tbImageW.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.tbImageW.Location = New System.Drawing.Point(194, 677)
        Me.tbImageW.Name = "tbImageW"
        Me.tbImageW.ReadOnly = True
        Me.tbImageW.Size = New System.Drawing.Size(50, 16)
        Me.tbImageW.TabIndex = 46
        Me.tbImageW.Text = ""
        Me.tbImageW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pb1
        '
        Me.pb1.Location = New System.Drawing.Point(0, 0)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(415, 332)
        Me.pb1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb1.TabIndex = 18
        Me.pb1.TabStop = False
        '
        'tbImageH
        '
        Me.tbImageH.BackColor = System.Drawing.Color.Azure
        Me.tbImageH.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.tbImageH.Location = New System.Drawing.Point(262, 677)
        Me.tbImageH.Name = "tbImageH"
        Me.tbImageH.ReadOnly = True
        Me.tbImageH.Size = New System.Drawing.Size(50, 16)
        Me.tbImageH.TabIndex = 46
        Me.tbImageH.Text = ""
        Me.tbImageH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbFtype
        '
        Me.cmbFtype.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.cmbFtype.Items.AddRange(New Object() {"JPG", "BMP", "GIF", "PNG", "ICO"})
        Me.cmbFtype.Location = New System.Drawing.Point(38, 29)
        Me.cmbFtype.Name = "cmbFtype"
        Me.cmbFtype.Size = New System.Drawing.Size(63, 20)
        Me.cmbFtype.TabIndex = 2
        Me.cmbFtype.Text = "JPG"
        '
        'pb2
        '
        Me.pb2.Image = CType(resources.GetObject("pb2.Image"), System.Drawing.Image)
        Me.pb2.Location = New System.Drawing.Point(3, 465)
        Me.pb2.Name = "pb2"
        Me.pb2.Size = New System.Drawing.Size(128, 183)
        Me.pb2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pb2.TabIndex = 15
        Me.pb2.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.pb1)
        Me.Panel1.Location = New System.Drawing.Point(352, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(416, 602)
        Me.Panel1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(3, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 17)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "TYPE >"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial Narrow", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(3, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(106, 20)
        Me.Label2.TabIndex = 45
        Me.Label2.Text = "---- 形式設定 ----"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(774, 709)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnClip)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.sb1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lbDrive)
        Me.Controls.Add(Me.lbFF)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.tbImageW)
        Me.Controls.Add(Me.tbImageH)
        Me.Controls.Add(Me.cmbFtype)
        Me.Controls.Add(Me.pb2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Active Pic Getter"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSortMethod = New System.Windows.Forms.ComboBox
        Me.cmbSort = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblCount = New System.Windows.Forms.Label
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdSearchExe = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbSearchOwner = New System.Windows.Forms.ComboBox
        Me.lsvDateGroup = New System.Windows.Forms.ListView
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbSearchMonth = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbSearchYear = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtSearchKeyword = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.mnu = New System.Windows.Forms.MenuStrip
        Me.mnuProgram = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLogin = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLogout = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuEnd = New System.Windows.Forms.ToolStripMenuItem
        Me.グループ操作GToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuInputPrintCnt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPdf = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMakePrev = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeletePrev = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGroupJoin = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeleteGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.データDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAllDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMente = New System.Windows.Forms.ToolStripMenuItem
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdLogin = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkHidden = New System.Windows.Forms.CheckBox
        Me.chkPrivate = New System.Windows.Forms.CheckBox
        Me.txtOwnerName = New System.Windows.Forms.TextBox
        Me.cmbOwner = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtDate = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtGroupId = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdMoveB5 = New System.Windows.Forms.Button
        Me.cmdMoveB1 = New System.Windows.Forms.Button
        Me.cmdMoveN1 = New System.Windows.Forms.Button
        Me.cmdMoveN5 = New System.Windows.Forms.Button
        Me.pic1 = New System.Windows.Forms.PictureBox
        Me.cmnu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuPathCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.lbl1 = New System.Windows.Forms.Label
        Me.txtComment1 = New System.Windows.Forms.TextBox
        Me.cmbDispMethod1 = New System.Windows.Forms.ComboBox
        Me.lblHyouzi1 = New System.Windows.Forms.Label
        Me.cmbAngle1 = New System.Windows.Forms.ComboBox
        Me.lblInsatu1 = New System.Windows.Forms.Label
        Me.nudPrintCnt1 = New System.Windows.Forms.NumericUpDown
        Me.hsb = New System.Windows.Forms.HScrollBar
        Me.stb = New System.Windows.Forms.StatusStrip
        Me.stbPanel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.stbPanel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.stbPanel3 = New System.Windows.Forms.ToolStripStatusLabel
        Me.stbPanel4 = New System.Windows.Forms.ToolStripStatusLabel
        Me.nudPrintCnt2 = New System.Windows.Forms.NumericUpDown
        Me.lblInsatu2 = New System.Windows.Forms.Label
        Me.cmbAngle2 = New System.Windows.Forms.ComboBox
        Me.lblHyouzi2 = New System.Windows.Forms.Label
        Me.cmbDispMethod2 = New System.Windows.Forms.ComboBox
        Me.txtComment2 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.pic2 = New System.Windows.Forms.PictureBox
        Me.nudPrintCnt3 = New System.Windows.Forms.NumericUpDown
        Me.lblInsatu3 = New System.Windows.Forms.Label
        Me.cmbAngle3 = New System.Windows.Forms.ComboBox
        Me.lblHyouzi3 = New System.Windows.Forms.Label
        Me.cmbDispMethod3 = New System.Windows.Forms.ComboBox
        Me.txtComment3 = New System.Windows.Forms.TextBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.pic3 = New System.Windows.Forms.PictureBox
        Me.nudPrintCnt4 = New System.Windows.Forms.NumericUpDown
        Me.lblInsatu4 = New System.Windows.Forms.Label
        Me.cmbAngle4 = New System.Windows.Forms.ComboBox
        Me.lblHyouzi4 = New System.Windows.Forms.Label
        Me.cmbDispMethod4 = New System.Windows.Forms.ComboBox
        Me.txtComment4 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.pic4 = New System.Windows.Forms.PictureBox
        Me.nudPrintCnt5 = New System.Windows.Forms.NumericUpDown
        Me.lblInsatu5 = New System.Windows.Forms.Label
        Me.cmbAngle5 = New System.Windows.Forms.ComboBox
        Me.lblHyouzi5 = New System.Windows.Forms.Label
        Me.cmbDispMethod5 = New System.Windows.Forms.ComboBox
        Me.txtComment5 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.pic5 = New System.Windows.Forms.PictureBox
        Me.cmdGroupUpdate = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdPdf = New System.Windows.Forms.Button
        Me.lblOwner = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkHighSpeed = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cmbPictureSort = New System.Windows.Forms.ComboBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.mnuOpenFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1.SuspendLayout()
        Me.mnu.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnu.SuspendLayout()
        CType(Me.nudPrintCnt1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stb.SuspendLayout()
        CType(Me.nudPrintCnt2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrintCnt3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrintCnt4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrintCnt5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbSortMethod)
        Me.GroupBox1.Controls.Add(Me.cmbSort)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblCount)
        Me.GroupBox1.Controls.Add(Me.cmdClear)
        Me.GroupBox1.Controls.Add(Me.cmdSearchExe)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbSearchOwner)
        Me.GroupBox1.Controls.Add(Me.lsvDateGroup)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmbSearchMonth)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbSearchYear)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtSearchKeyword)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 62)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(968, 217)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "写真グループ検索"
        '
        'cmbSortMethod
        '
        Me.cmbSortMethod.FormattingEnabled = True
        Me.cmbSortMethod.Location = New System.Drawing.Point(184, 133)
        Me.cmbSortMethod.Name = "cmbSortMethod"
        Me.cmbSortMethod.Size = New System.Drawing.Size(64, 20)
        Me.cmbSortMethod.TabIndex = 22
        '
        'cmbSort
        '
        Me.cmbSort.FormattingEnabled = True
        Me.cmbSort.Location = New System.Drawing.Point(69, 133)
        Me.cmbSort.Name = "cmbSort"
        Me.cmbSort.Size = New System.Drawing.Size(109, 20)
        Me.cmbSort.TabIndex = 21
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 136)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 12)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "並び順"
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(865, 15)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(35, 12)
        Me.lblCount.TabIndex = 26
        Me.lblCount.Text = "件数："
        '
        'cmdClear
        '
        Me.cmdClear.Location = New System.Drawing.Point(104, 174)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(90, 25)
        Me.cmdClear.TabIndex = 24
        Me.cmdClear.Text = "条件クリア(&C)"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'cmdSearchExe
        '
        Me.cmdSearchExe.Location = New System.Drawing.Point(8, 174)
        Me.cmdSearchExe.Name = "cmdSearchExe"
        Me.cmdSearchExe.Size = New System.Drawing.Size(90, 25)
        Me.cmdSearchExe.TabIndex = 23
        Me.cmdSearchExe.Text = "検索(&S)"
        Me.cmdSearchExe.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "所有者"
        '
        'cmbSearchOwner
        '
        Me.cmbSearchOwner.FormattingEnabled = True
        Me.cmbSearchOwner.Location = New System.Drawing.Point(69, 74)
        Me.cmbSearchOwner.Name = "cmbSearchOwner"
        Me.cmbSearchOwner.Size = New System.Drawing.Size(82, 20)
        Me.cmbSearchOwner.TabIndex = 19
        '
        'lsvDateGroup
        '
        Me.lsvDateGroup.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lsvDateGroup.Location = New System.Drawing.Point(264, 36)
        Me.lsvDateGroup.Name = "lsvDateGroup"
        Me.lsvDateGroup.Size = New System.Drawing.Size(686, 175)
        Me.lsvDateGroup.TabIndex = 25
        Me.lsvDateGroup.UseCompatibleStateImageBehavior = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(222, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "月"
        '
        'cmbSearchMonth
        '
        Me.cmbSearchMonth.FormattingEnabled = True
        Me.cmbSearchMonth.Location = New System.Drawing.Point(168, 47)
        Me.cmbSearchMonth.Name = "cmbSearchMonth"
        Me.cmbSearchMonth.Size = New System.Drawing.Size(48, 20)
        Me.cmbSearchMonth.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(145, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "年"
        '
        'cmbSearchYear
        '
        Me.cmbSearchYear.FormattingEnabled = True
        Me.cmbSearchYear.Location = New System.Drawing.Point(69, 47)
        Me.cmbSearchYear.Name = "cmbSearchYear"
        Me.cmbSearchYear.Size = New System.Drawing.Size(70, 20)
        Me.cmbSearchYear.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "日付"
        '
        'txtSearchKeyword
        '
        Me.txtSearchKeyword.Location = New System.Drawing.Point(69, 21)
        Me.txtSearchKeyword.Name = "txtSearchKeyword"
        Me.txtSearchKeyword.Size = New System.Drawing.Size(170, 19)
        Me.txtSearchKeyword.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "キーワード"
        '
        'mnu
        '
        Me.mnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuProgram, Me.グループ操作GToolStripMenuItem, Me.データDToolStripMenuItem, Me.ヘルプHToolStripMenuItem})
        Me.mnu.Location = New System.Drawing.Point(0, 0)
        Me.mnu.Name = "mnu"
        Me.mnu.Size = New System.Drawing.Size(992, 26)
        Me.mnu.TabIndex = 1
        Me.mnu.Text = "MenuStrip1"
        '
        'mnuProgram
        '
        Me.mnuProgram.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLogin, Me.mnuLogout, Me.mnuEnd})
        Me.mnuProgram.Name = "mnuProgram"
        Me.mnuProgram.Size = New System.Drawing.Size(97, 22)
        Me.mnuProgram.Text = "プログラム(&P)"
        '
        'mnuLogin
        '
        Me.mnuLogin.Name = "mnuLogin"
        Me.mnuLogin.Size = New System.Drawing.Size(177, 22)
        Me.mnuLogin.Text = "ログイン(&L)"
        '
        'mnuLogout
        '
        Me.mnuLogout.Name = "mnuLogout"
        Me.mnuLogout.Size = New System.Drawing.Size(177, 22)
        Me.mnuLogout.Text = "ログアウト(&O)"
        '
        'mnuEnd
        '
        Me.mnuEnd.Name = "mnuEnd"
        Me.mnuEnd.Size = New System.Drawing.Size(177, 22)
        Me.mnuEnd.Text = "プログラム終了(&E)"
        '
        'グループ操作GToolStripMenuItem
        '
        Me.グループ操作GToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInputPrintCnt, Me.mnuPrint, Me.mnuPdf, Me.mnuMakePrev, Me.mnuDeletePrev, Me.mnuGroupJoin, Me.mnuDeleteGroup, Me.mnuOpenFolder})
        Me.グループ操作GToolStripMenuItem.Name = "グループ操作GToolStripMenuItem"
        Me.グループ操作GToolStripMenuItem.Size = New System.Drawing.Size(111, 22)
        Me.グループ操作GToolStripMenuItem.Text = "グループ操作(&G)"
        '
        'mnuInputPrintCnt
        '
        Me.mnuInputPrintCnt.Name = "mnuInputPrintCnt"
        Me.mnuInputPrintCnt.Size = New System.Drawing.Size(204, 22)
        Me.mnuInputPrintCnt.Text = "印刷枚数一括指定(&A)"
        '
        'mnuPrint
        '
        Me.mnuPrint.Name = "mnuPrint"
        Me.mnuPrint.Size = New System.Drawing.Size(204, 22)
        Me.mnuPrint.Text = "印刷(&P)"
        '
        'mnuPdf
        '
        Me.mnuPdf.Name = "mnuPdf"
        Me.mnuPdf.Size = New System.Drawing.Size(204, 22)
        Me.mnuPdf.Text = "PDF出力(&Q)"
        '
        'mnuMakePrev
        '
        Me.mnuMakePrev.Name = "mnuMakePrev"
        Me.mnuMakePrev.Size = New System.Drawing.Size(204, 22)
        Me.mnuMakePrev.Text = "プレビュー画像作成(&M)"
        '
        'mnuDeletePrev
        '
        Me.mnuDeletePrev.Name = "mnuDeletePrev"
        Me.mnuDeletePrev.Size = New System.Drawing.Size(204, 22)
        Me.mnuDeletePrev.Text = "プレビュー画像削除(&C)"
        '
        'mnuGroupJoin
        '
        Me.mnuGroupJoin.Name = "mnuGroupJoin"
        Me.mnuGroupJoin.Size = New System.Drawing.Size(204, 22)
        Me.mnuGroupJoin.Text = "他グループ結合（J)"
        '
        'mnuDeleteGroup
        '
        Me.mnuDeleteGroup.Name = "mnuDeleteGroup"
        Me.mnuDeleteGroup.Size = New System.Drawing.Size(204, 22)
        Me.mnuDeleteGroup.Text = "グループ削除(&D)"
        '
        'データDToolStripMenuItem
        '
        Me.データDToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuImport, Me.mnuAllDelete, Me.mnuMente})
        Me.データDToolStripMenuItem.Name = "データDToolStripMenuItem"
        Me.データDToolStripMenuItem.Size = New System.Drawing.Size(76, 22)
        Me.データDToolStripMenuItem.Text = "データ(&M)"
        '
        'mnuImport
        '
        Me.mnuImport.Name = "mnuImport"
        Me.mnuImport.Size = New System.Drawing.Size(204, 22)
        Me.mnuImport.Text = "取込(&I)"
        '
        'mnuAllDelete
        '
        Me.mnuAllDelete.Name = "mnuAllDelete"
        Me.mnuAllDelete.Size = New System.Drawing.Size(204, 22)
        Me.mnuAllDelete.Text = "初期化(&A)"
        '
        'mnuMente
        '
        Me.mnuMente.Name = "mnuMente"
        Me.mnuMente.Size = New System.Drawing.Size(204, 22)
        Me.mnuMente.Text = "データメンテナンス(&M)"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuHelp})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(75, 22)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'mnuHelp
        '
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(227, 22)
        Me.mnuHelp.Text = "ヘルプドキュメント表示(&D)"
        '
        'cmdLogin
        '
        Me.cmdLogin.Location = New System.Drawing.Point(10, 30)
        Me.cmdLogin.Name = "cmdLogin"
        Me.cmdLogin.Size = New System.Drawing.Size(80, 25)
        Me.cmdLogin.TabIndex = 1
        Me.cmdLogin.Text = "ログイン(&L)"
        Me.cmdLogin.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(96, 30)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(80, 25)
        Me.cmdImport.TabIndex = 2
        Me.cmdImport.Text = "取込(&I)"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkHidden)
        Me.GroupBox2.Controls.Add(Me.chkPrivate)
        Me.GroupBox2.Controls.Add(Me.txtOwnerName)
        Me.GroupBox2.Controls.Add(Me.cmbOwner)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtDate)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtGroupId)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtGroupName)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 286)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(778, 77)
        Me.GroupBox2.TabIndex = 50
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "グループ情報"
        '
        'chkHidden
        '
        Me.chkHidden.AutoSize = True
        Me.chkHidden.Location = New System.Drawing.Point(527, 51)
        Me.chkHidden.Name = "chkHidden"
        Me.chkHidden.Size = New System.Drawing.Size(60, 16)
        Me.chkHidden.TabIndex = 60
        Me.chkHidden.Text = "非表示"
        Me.chkHidden.UseVisualStyleBackColor = True
        '
        'chkPrivate
        '
        Me.chkPrivate.AutoSize = True
        Me.chkPrivate.Location = New System.Drawing.Point(428, 52)
        Me.chkPrivate.Name = "chkPrivate"
        Me.chkPrivate.Size = New System.Drawing.Size(84, 16)
        Me.chkPrivate.TabIndex = 59
        Me.chkPrivate.Text = "他人非表示"
        Me.chkPrivate.UseVisualStyleBackColor = True
        '
        'txtOwnerName
        '
        Me.txtOwnerName.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtOwnerName.Location = New System.Drawing.Point(328, 50)
        Me.txtOwnerName.Name = "txtOwnerName"
        Me.txtOwnerName.ReadOnly = True
        Me.txtOwnerName.Size = New System.Drawing.Size(54, 12)
        Me.txtOwnerName.TabIndex = 18
        '
        'cmbOwner
        '
        Me.cmbOwner.FormattingEnabled = True
        Me.cmbOwner.Location = New System.Drawing.Point(222, 47)
        Me.cmbOwner.Name = "cmbOwner"
        Me.cmbOwner.Size = New System.Drawing.Size(100, 20)
        Me.cmbOwner.TabIndex = 58
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(175, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "所有者"
        '
        'txtDate
        '
        Me.txtDate.Location = New System.Drawing.Point(69, 47)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(80, 19)
        Me.txtDate.TabIndex = 56
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 55
        Me.Label8.Text = "日付"
        '
        'txtGroupId
        '
        Me.txtGroupId.Location = New System.Drawing.Point(498, 22)
        Me.txtGroupId.Name = "txtGroupId"
        Me.txtGroupId.ReadOnly = True
        Me.txtGroupId.Size = New System.Drawing.Size(54, 19)
        Me.txtGroupId.TabIndex = 54
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(426, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 12)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "（グループID）"
        '
        'txtGroupName
        '
        Me.txtGroupName.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtGroupName.Location = New System.Drawing.Point(69, 18)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(351, 23)
        Me.txtGroupName.TabIndex = 52
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 12)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "グループ名"
        '
        'cmdMoveB5
        '
        Me.cmdMoveB5.Location = New System.Drawing.Point(279, 367)
        Me.cmdMoveB5.Name = "cmdMoveB5"
        Me.cmdMoveB5.Size = New System.Drawing.Size(80, 25)
        Me.cmdMoveB5.TabIndex = 80
        Me.cmdMoveB5.Text = "<<"
        Me.cmdMoveB5.UseVisualStyleBackColor = True
        '
        'cmdMoveB1
        '
        Me.cmdMoveB1.Location = New System.Drawing.Point(386, 367)
        Me.cmdMoveB1.Name = "cmdMoveB1"
        Me.cmdMoveB1.Size = New System.Drawing.Size(80, 25)
        Me.cmdMoveB1.TabIndex = 81
        Me.cmdMoveB1.Text = "<"
        Me.cmdMoveB1.UseVisualStyleBackColor = True
        '
        'cmdMoveN1
        '
        Me.cmdMoveN1.Location = New System.Drawing.Point(555, 367)
        Me.cmdMoveN1.Name = "cmdMoveN1"
        Me.cmdMoveN1.Size = New System.Drawing.Size(80, 25)
        Me.cmdMoveN1.TabIndex = 82
        Me.cmdMoveN1.Text = ">"
        Me.cmdMoveN1.UseVisualStyleBackColor = True
        '
        'cmdMoveN5
        '
        Me.cmdMoveN5.Location = New System.Drawing.Point(661, 367)
        Me.cmdMoveN5.Name = "cmdMoveN5"
        Me.cmdMoveN5.Size = New System.Drawing.Size(80, 25)
        Me.cmdMoveN5.TabIndex = 83
        Me.cmdMoveN5.Text = ">>"
        Me.cmdMoveN5.UseVisualStyleBackColor = True
        '
        'pic1
        '
        Me.pic1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.pic1.ContextMenuStrip = Me.cmnu
        Me.pic1.Location = New System.Drawing.Point(40, 395)
        Me.pic1.Name = "pic1"
        Me.pic1.Size = New System.Drawing.Size(180, 135)
        Me.pic1.TabIndex = 9
        Me.pic1.TabStop = False
        '
        'cmnu
        '
        Me.cmnu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuCopy, Me.cmnuPathCopy})
        Me.cmnu.Name = "cmnu"
        Me.cmnu.Size = New System.Drawing.Size(149, 48)
        '
        'cmnuCopy
        '
        Me.cmnuCopy.Name = "cmnuCopy"
        Me.cmnuCopy.Size = New System.Drawing.Size(148, 22)
        Me.cmnuCopy.Text = "画像をコピー"
        '
        'cmnuPathCopy
        '
        Me.cmnuPathCopy.Name = "cmnuPathCopy"
        Me.cmnuPathCopy.Size = New System.Drawing.Size(148, 22)
        Me.cmnuPathCopy.Text = "パスをコピー"
        '
        'lbl1
        '
        Me.lbl1.BackColor = System.Drawing.Color.AliceBlue
        Me.lbl1.Location = New System.Drawing.Point(40, 530)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(180, 40)
        Me.lbl1.TabIndex = 100
        '
        'txtComment1
        '
        Me.txtComment1.Location = New System.Drawing.Point(40, 570)
        Me.txtComment1.Multiline = True
        Me.txtComment1.Name = "txtComment1"
        Me.txtComment1.Size = New System.Drawing.Size(180, 42)
        Me.txtComment1.TabIndex = 101
        '
        'cmbDispMethod1
        '
        Me.cmbDispMethod1.FormattingEnabled = True
        Me.cmbDispMethod1.Location = New System.Drawing.Point(75, 615)
        Me.cmbDispMethod1.Name = "cmbDispMethod1"
        Me.cmbDispMethod1.Size = New System.Drawing.Size(90, 20)
        Me.cmbDispMethod1.TabIndex = 103
        '
        'lblHyouzi1
        '
        Me.lblHyouzi1.Location = New System.Drawing.Point(40, 615)
        Me.lblHyouzi1.Name = "lblHyouzi1"
        Me.lblHyouzi1.Size = New System.Drawing.Size(30, 12)
        Me.lblHyouzi1.TabIndex = 102
        Me.lblHyouzi1.Text = "表示"
        '
        'cmbAngle1
        '
        Me.cmbAngle1.FormattingEnabled = True
        Me.cmbAngle1.Location = New System.Drawing.Point(170, 615)
        Me.cmbAngle1.Name = "cmbAngle1"
        Me.cmbAngle1.Size = New System.Drawing.Size(50, 20)
        Me.cmbAngle1.TabIndex = 104
        '
        'lblInsatu1
        '
        Me.lblInsatu1.Location = New System.Drawing.Point(40, 638)
        Me.lblInsatu1.Name = "lblInsatu1"
        Me.lblInsatu1.Size = New System.Drawing.Size(30, 12)
        Me.lblInsatu1.TabIndex = 105
        Me.lblInsatu1.Text = "印刷"
        '
        'nudPrintCnt1
        '
        Me.nudPrintCnt1.Location = New System.Drawing.Point(75, 638)
        Me.nudPrintCnt1.Name = "nudPrintCnt1"
        Me.nudPrintCnt1.Size = New System.Drawing.Size(40, 19)
        Me.nudPrintCnt1.TabIndex = 106
        '
        'hsb
        '
        Me.hsb.LargeChange = 1
        Me.hsb.Location = New System.Drawing.Point(40, 658)
        Me.hsb.Maximum = 0
        Me.hsb.Name = "hsb"
        Me.hsb.Size = New System.Drawing.Size(940, 19)
        Me.hsb.TabIndex = 150
        '
        'stb
        '
        Me.stb.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbPanel1, Me.stbPanel2, Me.stbPanel3, Me.stbPanel4})
        Me.stb.Location = New System.Drawing.Point(0, 680)
        Me.stb.Name = "stb"
        Me.stb.Size = New System.Drawing.Size(992, 22)
        Me.stb.TabIndex = 18
        Me.stb.Text = "StatusStrip1"
        '
        'stbPanel1
        '
        Me.stbPanel1.AutoSize = False
        Me.stbPanel1.BorderStyle = System.Windows.Forms.Border3DStyle.Bump
        Me.stbPanel1.Name = "stbPanel1"
        Me.stbPanel1.Size = New System.Drawing.Size(100, 17)
        '
        'stbPanel2
        '
        Me.stbPanel2.AutoSize = False
        Me.stbPanel2.Name = "stbPanel2"
        Me.stbPanel2.Size = New System.Drawing.Size(100, 17)
        '
        'stbPanel3
        '
        Me.stbPanel3.AutoSize = False
        Me.stbPanel3.Name = "stbPanel3"
        Me.stbPanel3.Size = New System.Drawing.Size(255, 17)
        '
        'stbPanel4
        '
        Me.stbPanel4.AutoSize = False
        Me.stbPanel4.Name = "stbPanel4"
        Me.stbPanel4.Size = New System.Drawing.Size(255, 17)
        '
        'nudPrintCnt2
        '
        Me.nudPrintCnt2.Location = New System.Drawing.Point(265, 638)
        Me.nudPrintCnt2.Name = "nudPrintCnt2"
        Me.nudPrintCnt2.Size = New System.Drawing.Size(40, 19)
        Me.nudPrintCnt2.TabIndex = 116
        '
        'lblInsatu2
        '
        Me.lblInsatu2.Location = New System.Drawing.Point(230, 638)
        Me.lblInsatu2.Name = "lblInsatu2"
        Me.lblInsatu2.Size = New System.Drawing.Size(30, 12)
        Me.lblInsatu2.TabIndex = 115
        Me.lblInsatu2.Text = "印刷"
        '
        'cmbAngle2
        '
        Me.cmbAngle2.FormattingEnabled = True
        Me.cmbAngle2.Location = New System.Drawing.Point(358, 615)
        Me.cmbAngle2.Name = "cmbAngle2"
        Me.cmbAngle2.Size = New System.Drawing.Size(50, 20)
        Me.cmbAngle2.TabIndex = 114
        '
        'lblHyouzi2
        '
        Me.lblHyouzi2.Location = New System.Drawing.Point(230, 615)
        Me.lblHyouzi2.Name = "lblHyouzi2"
        Me.lblHyouzi2.Size = New System.Drawing.Size(30, 12)
        Me.lblHyouzi2.TabIndex = 112
        Me.lblHyouzi2.Text = "表示"
        '
        'cmbDispMethod2
        '
        Me.cmbDispMethod2.FormattingEnabled = True
        Me.cmbDispMethod2.Location = New System.Drawing.Point(264, 615)
        Me.cmbDispMethod2.Name = "cmbDispMethod2"
        Me.cmbDispMethod2.Size = New System.Drawing.Size(90, 20)
        Me.cmbDispMethod2.TabIndex = 113
        '
        'txtComment2
        '
        Me.txtComment2.Location = New System.Drawing.Point(230, 570)
        Me.txtComment2.Multiline = True
        Me.txtComment2.Name = "txtComment2"
        Me.txtComment2.Size = New System.Drawing.Size(180, 42)
        Me.txtComment2.TabIndex = 111
        '
        'lbl2
        '
        Me.lbl2.BackColor = System.Drawing.Color.AliceBlue
        Me.lbl2.Location = New System.Drawing.Point(230, 530)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(180, 40)
        Me.lbl2.TabIndex = 110
        '
        'pic2
        '
        Me.pic2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.pic2.ContextMenuStrip = Me.cmnu
        Me.pic2.Location = New System.Drawing.Point(230, 395)
        Me.pic2.Name = "pic2"
        Me.pic2.Size = New System.Drawing.Size(180, 135)
        Me.pic2.TabIndex = 19
        Me.pic2.TabStop = False
        '
        'nudPrintCnt3
        '
        Me.nudPrintCnt3.Location = New System.Drawing.Point(455, 638)
        Me.nudPrintCnt3.Name = "nudPrintCnt3"
        Me.nudPrintCnt3.Size = New System.Drawing.Size(40, 19)
        Me.nudPrintCnt3.TabIndex = 126
        '
        'lblInsatu3
        '
        Me.lblInsatu3.Location = New System.Drawing.Point(420, 638)
        Me.lblInsatu3.Name = "lblInsatu3"
        Me.lblInsatu3.Size = New System.Drawing.Size(30, 12)
        Me.lblInsatu3.TabIndex = 125
        Me.lblInsatu3.Text = "印刷"
        '
        'cmbAngle3
        '
        Me.cmbAngle3.FormattingEnabled = True
        Me.cmbAngle3.Location = New System.Drawing.Point(548, 615)
        Me.cmbAngle3.Name = "cmbAngle3"
        Me.cmbAngle3.Size = New System.Drawing.Size(50, 20)
        Me.cmbAngle3.TabIndex = 124
        '
        'lblHyouzi3
        '
        Me.lblHyouzi3.Location = New System.Drawing.Point(420, 615)
        Me.lblHyouzi3.Name = "lblHyouzi3"
        Me.lblHyouzi3.Size = New System.Drawing.Size(30, 12)
        Me.lblHyouzi3.TabIndex = 122
        Me.lblHyouzi3.Text = "表示"
        '
        'cmbDispMethod3
        '
        Me.cmbDispMethod3.FormattingEnabled = True
        Me.cmbDispMethod3.Location = New System.Drawing.Point(453, 615)
        Me.cmbDispMethod3.Name = "cmbDispMethod3"
        Me.cmbDispMethod3.Size = New System.Drawing.Size(90, 20)
        Me.cmbDispMethod3.TabIndex = 123
        '
        'txtComment3
        '
        Me.txtComment3.Location = New System.Drawing.Point(420, 570)
        Me.txtComment3.Multiline = True
        Me.txtComment3.Name = "txtComment3"
        Me.txtComment3.Size = New System.Drawing.Size(180, 42)
        Me.txtComment3.TabIndex = 121
        '
        'lbl3
        '
        Me.lbl3.BackColor = System.Drawing.Color.AliceBlue
        Me.lbl3.Location = New System.Drawing.Point(420, 530)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(180, 40)
        Me.lbl3.TabIndex = 120
        '
        'pic3
        '
        Me.pic3.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.pic3.ContextMenuStrip = Me.cmnu
        Me.pic3.Location = New System.Drawing.Point(420, 395)
        Me.pic3.Name = "pic3"
        Me.pic3.Size = New System.Drawing.Size(180, 135)
        Me.pic3.TabIndex = 28
        Me.pic3.TabStop = False
        '
        'nudPrintCnt4
        '
        Me.nudPrintCnt4.Location = New System.Drawing.Point(645, 638)
        Me.nudPrintCnt4.Name = "nudPrintCnt4"
        Me.nudPrintCnt4.Size = New System.Drawing.Size(40, 19)
        Me.nudPrintCnt4.TabIndex = 136
        '
        'lblInsatu4
        '
        Me.lblInsatu4.Location = New System.Drawing.Point(610, 638)
        Me.lblInsatu4.Name = "lblInsatu4"
        Me.lblInsatu4.Size = New System.Drawing.Size(30, 12)
        Me.lblInsatu4.TabIndex = 135
        Me.lblInsatu4.Text = "印刷"
        '
        'cmbAngle4
        '
        Me.cmbAngle4.FormattingEnabled = True
        Me.cmbAngle4.Location = New System.Drawing.Point(737, 615)
        Me.cmbAngle4.Name = "cmbAngle4"
        Me.cmbAngle4.Size = New System.Drawing.Size(50, 20)
        Me.cmbAngle4.TabIndex = 134
        '
        'lblHyouzi4
        '
        Me.lblHyouzi4.Location = New System.Drawing.Point(610, 615)
        Me.lblHyouzi4.Name = "lblHyouzi4"
        Me.lblHyouzi4.Size = New System.Drawing.Size(30, 12)
        Me.lblHyouzi4.TabIndex = 132
        Me.lblHyouzi4.Text = "表示"
        '
        'cmbDispMethod4
        '
        Me.cmbDispMethod4.FormattingEnabled = True
        Me.cmbDispMethod4.Location = New System.Drawing.Point(643, 615)
        Me.cmbDispMethod4.Name = "cmbDispMethod4"
        Me.cmbDispMethod4.Size = New System.Drawing.Size(90, 20)
        Me.cmbDispMethod4.TabIndex = 133
        '
        'txtComment4
        '
        Me.txtComment4.Location = New System.Drawing.Point(610, 570)
        Me.txtComment4.Multiline = True
        Me.txtComment4.Name = "txtComment4"
        Me.txtComment4.Size = New System.Drawing.Size(180, 42)
        Me.txtComment4.TabIndex = 131
        '
        'lbl4
        '
        Me.lbl4.BackColor = System.Drawing.Color.AliceBlue
        Me.lbl4.Location = New System.Drawing.Point(610, 530)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(180, 40)
        Me.lbl4.TabIndex = 130
        '
        'pic4
        '
        Me.pic4.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.pic4.ContextMenuStrip = Me.cmnu
        Me.pic4.Location = New System.Drawing.Point(610, 395)
        Me.pic4.Name = "pic4"
        Me.pic4.Size = New System.Drawing.Size(180, 135)
        Me.pic4.TabIndex = 37
        Me.pic4.TabStop = False
        '
        'nudPrintCnt5
        '
        Me.nudPrintCnt5.Location = New System.Drawing.Point(835, 638)
        Me.nudPrintCnt5.Name = "nudPrintCnt5"
        Me.nudPrintCnt5.Size = New System.Drawing.Size(40, 19)
        Me.nudPrintCnt5.TabIndex = 146
        '
        'lblInsatu5
        '
        Me.lblInsatu5.Location = New System.Drawing.Point(800, 638)
        Me.lblInsatu5.Name = "lblInsatu5"
        Me.lblInsatu5.Size = New System.Drawing.Size(30, 12)
        Me.lblInsatu5.TabIndex = 145
        Me.lblInsatu5.Text = "印刷"
        '
        'cmbAngle5
        '
        Me.cmbAngle5.FormattingEnabled = True
        Me.cmbAngle5.Location = New System.Drawing.Point(927, 615)
        Me.cmbAngle5.Name = "cmbAngle5"
        Me.cmbAngle5.Size = New System.Drawing.Size(50, 20)
        Me.cmbAngle5.TabIndex = 144
        '
        'lblHyouzi5
        '
        Me.lblHyouzi5.Location = New System.Drawing.Point(800, 615)
        Me.lblHyouzi5.Name = "lblHyouzi5"
        Me.lblHyouzi5.Size = New System.Drawing.Size(30, 12)
        Me.lblHyouzi5.TabIndex = 142
        Me.lblHyouzi5.Text = "表示"
        '
        'cmbDispMethod5
        '
        Me.cmbDispMethod5.FormattingEnabled = True
        Me.cmbDispMethod5.Location = New System.Drawing.Point(833, 615)
        Me.cmbDispMethod5.Name = "cmbDispMethod5"
        Me.cmbDispMethod5.Size = New System.Drawing.Size(90, 20)
        Me.cmbDispMethod5.TabIndex = 143
        '
        'txtComment5
        '
        Me.txtComment5.Location = New System.Drawing.Point(800, 570)
        Me.txtComment5.Multiline = True
        Me.txtComment5.Name = "txtComment5"
        Me.txtComment5.Size = New System.Drawing.Size(180, 42)
        Me.txtComment5.TabIndex = 141
        '
        'lbl5
        '
        Me.lbl5.BackColor = System.Drawing.Color.AliceBlue
        Me.lbl5.Location = New System.Drawing.Point(800, 530)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(180, 40)
        Me.lbl5.TabIndex = 140
        '
        'pic5
        '
        Me.pic5.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.pic5.ContextMenuStrip = Me.cmnu
        Me.pic5.Location = New System.Drawing.Point(800, 395)
        Me.pic5.Name = "pic5"
        Me.pic5.Size = New System.Drawing.Size(180, 135)
        Me.pic5.TabIndex = 46
        Me.pic5.TabStop = False
        '
        'cmdGroupUpdate
        '
        Me.cmdGroupUpdate.Location = New System.Drawing.Point(802, 289)
        Me.cmdGroupUpdate.Name = "cmdGroupUpdate"
        Me.cmdGroupUpdate.Size = New System.Drawing.Size(110, 25)
        Me.cmdGroupUpdate.TabIndex = 200
        Me.cmdGroupUpdate.Text = "グループ保存(&M)"
        Me.cmdGroupUpdate.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Image = CType(resources.GetObject("cmdPrint.Image"), System.Drawing.Image)
        Me.cmdPrint.Location = New System.Drawing.Point(802, 323)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(38, 32)
        Me.cmdPrint.TabIndex = 201
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'cmdPdf
        '
        Me.cmdPdf.Image = CType(resources.GetObject("cmdPdf.Image"), System.Drawing.Image)
        Me.cmdPdf.Location = New System.Drawing.Point(846, 322)
        Me.cmdPdf.Name = "cmdPdf"
        Me.cmdPdf.Size = New System.Drawing.Size(38, 32)
        Me.cmdPdf.TabIndex = 202
        Me.cmdPdf.UseVisualStyleBackColor = True
        '
        'lblOwner
        '
        Me.lblOwner.BackColor = System.Drawing.Color.White
        Me.lblOwner.Location = New System.Drawing.Point(238, 34)
        Me.lblOwner.Name = "lblOwner"
        Me.lblOwner.Size = New System.Drawing.Size(116, 19)
        Me.lblOwner.TabIndex = 4
        Me.lblOwner.Text = "Label25"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(187, 36)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 12)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "ユーザ名"
        '
        'chkHighSpeed
        '
        Me.chkHighSpeed.AutoSize = True
        Me.chkHighSpeed.Checked = True
        Me.chkHighSpeed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHighSpeed.Location = New System.Drawing.Point(802, 367)
        Me.chkHighSpeed.Name = "chkHighSpeed"
        Me.chkHighSpeed.Size = New System.Drawing.Size(120, 16)
        Me.chkHighSpeed.TabIndex = 203
        Me.chkHighSpeed.Text = "高速（低画質）表示"
        Me.chkHighSpeed.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(398, 36)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 12)
        Me.Label12.TabIndex = 5
        Me.Label12.Text = "画像の表示順"
        '
        'cmbPictureSort
        '
        Me.cmbPictureSort.FormattingEnabled = True
        Me.cmbPictureSort.Location = New System.Drawing.Point(479, 33)
        Me.cmbPictureSort.Name = "cmbPictureSort"
        Me.cmbPictureSort.Size = New System.Drawing.Size(121, 20)
        Me.cmbPictureSort.TabIndex = 6
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(606, 36)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(148, 12)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "※写真グループ選択後に有効"
        '
        'mnuOpenFolder
        '
        Me.mnuOpenFolder.Name = "mnuOpenFolder"
        Me.mnuOpenFolder.Size = New System.Drawing.Size(204, 22)
        Me.mnuOpenFolder.Text = "画像フォルダを開く"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 702)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.cmbPictureSort)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.chkHighSpeed)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblOwner)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdGroupUpdate)
        Me.Controls.Add(Me.cmdPdf)
        Me.Controls.Add(Me.nudPrintCnt5)
        Me.Controls.Add(Me.lblInsatu5)
        Me.Controls.Add(Me.cmbAngle5)
        Me.Controls.Add(Me.lblHyouzi5)
        Me.Controls.Add(Me.cmbDispMethod5)
        Me.Controls.Add(Me.txtComment5)
        Me.Controls.Add(Me.lbl5)
        Me.Controls.Add(Me.pic5)
        Me.Controls.Add(Me.nudPrintCnt4)
        Me.Controls.Add(Me.lblInsatu4)
        Me.Controls.Add(Me.cmbAngle4)
        Me.Controls.Add(Me.lblHyouzi4)
        Me.Controls.Add(Me.cmbDispMethod4)
        Me.Controls.Add(Me.txtComment4)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.pic4)
        Me.Controls.Add(Me.nudPrintCnt3)
        Me.Controls.Add(Me.lblInsatu3)
        Me.Controls.Add(Me.cmbAngle3)
        Me.Controls.Add(Me.lblHyouzi3)
        Me.Controls.Add(Me.cmbDispMethod3)
        Me.Controls.Add(Me.txtComment3)
        Me.Controls.Add(Me.lbl3)
        Me.Controls.Add(Me.pic3)
        Me.Controls.Add(Me.nudPrintCnt2)
        Me.Controls.Add(Me.lblInsatu2)
        Me.Controls.Add(Me.cmbAngle2)
        Me.Controls.Add(Me.lblHyouzi2)
        Me.Controls.Add(Me.cmbDispMethod2)
        Me.Controls.Add(Me.txtComment2)
        Me.Controls.Add(Me.lbl2)
        Me.Controls.Add(Me.pic2)
        Me.Controls.Add(Me.stb)
        Me.Controls.Add(Me.hsb)
        Me.Controls.Add(Me.nudPrintCnt1)
        Me.Controls.Add(Me.lblInsatu1)
        Me.Controls.Add(Me.cmbAngle1)
        Me.Controls.Add(Me.lblHyouzi1)
        Me.Controls.Add(Me.cmbDispMethod1)
        Me.Controls.Add(Me.txtComment1)
        Me.Controls.Add(Me.lbl1)
        Me.Controls.Add(Me.pic1)
        Me.Controls.Add(Me.cmdMoveN5)
        Me.Controls.Add(Me.cmdMoveN1)
        Me.Controls.Add(Me.cmdMoveB1)
        Me.Controls.Add(Me.cmdMoveB5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdLogin)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.mnu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnu
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMain"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.mnu.ResumeLayout(False)
        Me.mnu.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pic1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnu.ResumeLayout(False)
        CType(Me.nudPrintCnt1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stb.ResumeLayout(False)
        Me.stb.PerformLayout()
        CType(Me.nudPrintCnt2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrintCnt3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrintCnt4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrintCnt5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class

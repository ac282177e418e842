Partial Class frmImport
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.cmdFolder = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkImportedGrpCheck = New System.Windows.Forms.CheckBox
        Me.GrpGroupName = New System.Windows.Forms.GroupBox
        Me.rdbGnFolName2 = New System.Windows.Forms.RadioButton
        Me.rdbGnFolName = New System.Windows.Forms.RadioButton
        Me.grpDate = New System.Windows.Forms.GroupBox
        Me.rdbDateFolder = New System.Windows.Forms.RadioButton
        Me.rdbDateNone = New System.Windows.Forms.RadioButton
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.grpOwner = New System.Windows.Forms.GroupBox
        Me.rdbOwnerNone = New System.Windows.Forms.RadioButton
        Me.rdbOwnerSet = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lstMethod = New System.Windows.Forms.ListBox
        Me.chkMakePrev = New System.Windows.Forms.CheckBox
        Me.cmdImport = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.pgb = New System.Windows.Forms.ProgressBar
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmbAutoImport = New System.Windows.Forms.ComboBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GrpGroupName.SuspendLayout()
        Me.grpDate.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.grpOwner.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFolder
        '
        Me.txtFolder.Location = New System.Drawing.Point(8, 16)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(396, 19)
        Me.txtFolder.TabIndex = 6
        '
        'cmdFolder
        '
        Me.cmdFolder.Location = New System.Drawing.Point(410, 14)
        Me.cmdFolder.Name = "cmdFolder"
        Me.cmdFolder.Size = New System.Drawing.Size(86, 26)
        Me.cmdFolder.TabIndex = 7
        Me.cmdFolder.Text = "フォルダ指定"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkImportedGrpCheck)
        Me.GroupBox1.Controls.Add(Me.GrpGroupName)
        Me.GroupBox1.Controls.Add(Me.grpDate)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.grpOwner)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.chkMakePrev)
        Me.GroupBox1.Controls.Add(Me.cmdImport)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(536, 387)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "設定項目"
        '
        'chkImportedGrpCheck
        '
        Me.chkImportedGrpCheck.Location = New System.Drawing.Point(16, 308)
        Me.chkImportedGrpCheck.Name = "chkImportedGrpCheck"
        Me.chkImportedGrpCheck.Size = New System.Drawing.Size(276, 25)
        Me.chkImportedGrpCheck.TabIndex = 31
        Me.chkImportedGrpCheck.Text = "取込済みグループ（フォルダ内）画像をチェックする"
        '
        'GrpGroupName
        '
        Me.GrpGroupName.Controls.Add(Me.rdbGnFolName2)
        Me.GrpGroupName.Controls.Add(Me.rdbGnFolName)
        Me.GrpGroupName.Location = New System.Drawing.Point(16, 260)
        Me.GrpGroupName.Name = "GrpGroupName"
        Me.GrpGroupName.Size = New System.Drawing.Size(504, 40)
        Me.GrpGroupName.TabIndex = 20
        Me.GrpGroupName.TabStop = False
        Me.GrpGroupName.Text = "グループ名"
        '
        'rdbGnFolName2
        '
        Me.rdbGnFolName2.Location = New System.Drawing.Point(16, 18)
        Me.rdbGnFolName2.Name = "rdbGnFolName2"
        Me.rdbGnFolName2.Size = New System.Drawing.Size(216, 16)
        Me.rdbGnFolName2.TabIndex = 21
        Me.rdbGnFolName2.Text = "フォルダ名から日付情報を除いた部分"
        '
        'rdbGnFolName
        '
        Me.rdbGnFolName.Location = New System.Drawing.Point(238, 18)
        Me.rdbGnFolName.Name = "rdbGnFolName"
        Me.rdbGnFolName.Size = New System.Drawing.Size(72, 16)
        Me.rdbGnFolName.TabIndex = 22
        Me.rdbGnFolName.Text = "フォルダ名"
        '
        'grpDate
        '
        Me.grpDate.Controls.Add(Me.rdbDateFolder)
        Me.grpDate.Controls.Add(Me.rdbDateNone)
        Me.grpDate.Location = New System.Drawing.Point(16, 213)
        Me.grpDate.Name = "grpDate"
        Me.grpDate.Size = New System.Drawing.Size(504, 40)
        Me.grpDate.TabIndex = 15
        Me.grpDate.TabStop = False
        Me.grpDate.Text = "日付"
        '
        'rdbDateFolder
        '
        Me.rdbDateFolder.Location = New System.Drawing.Point(16, 16)
        Me.rdbDateFolder.Name = "rdbDateFolder"
        Me.rdbDateFolder.Size = New System.Drawing.Size(128, 16)
        Me.rdbDateFolder.TabIndex = 16
        Me.rdbDateFolder.Text = "フォルダ名から取得"
        '
        'rdbDateNone
        '
        Me.rdbDateNone.Location = New System.Drawing.Point(150, 15)
        Me.rdbDateNone.Name = "rdbDateNone"
        Me.rdbDateNone.Size = New System.Drawing.Size(80, 16)
        Me.rdbDateNone.TabIndex = 17
        Me.rdbDateNone.Text = "指定しない"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtFolder)
        Me.GroupBox5.Controls.Add(Me.cmdFolder)
        Me.GroupBox5.Location = New System.Drawing.Point(16, 93)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(504, 60)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "フォルダ指定"
        '
        'grpOwner
        '
        Me.grpOwner.Controls.Add(Me.rdbOwnerNone)
        Me.grpOwner.Controls.Add(Me.rdbOwnerSet)
        Me.grpOwner.Location = New System.Drawing.Point(16, 163)
        Me.grpOwner.Name = "grpOwner"
        Me.grpOwner.Size = New System.Drawing.Size(504, 40)
        Me.grpOwner.TabIndex = 10
        Me.grpOwner.TabStop = False
        Me.grpOwner.Text = "所有者"
        '
        'rdbOwnerNone
        '
        Me.rdbOwnerNone.Location = New System.Drawing.Point(16, 16)
        Me.rdbOwnerNone.Name = "rdbOwnerNone"
        Me.rdbOwnerNone.Size = New System.Drawing.Size(80, 16)
        Me.rdbOwnerNone.TabIndex = 11
        Me.rdbOwnerNone.Text = "指定しない"
        '
        'rdbOwnerSet
        '
        Me.rdbOwnerSet.Location = New System.Drawing.Point(104, 16)
        Me.rdbOwnerSet.Name = "rdbOwnerSet"
        Me.rdbOwnerSet.Size = New System.Drawing.Size(80, 16)
        Me.rdbOwnerSet.TabIndex = 12
        Me.rdbOwnerSet.Text = "指定する"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lstMethod)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 19)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(216, 64)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "取り込み方法"
        '
        'lstMethod
        '
        Me.lstMethod.ItemHeight = 12
        Me.lstMethod.Location = New System.Drawing.Point(8, 16)
        Me.lstMethod.Name = "lstMethod"
        Me.lstMethod.ScrollAlwaysVisible = True
        Me.lstMethod.Size = New System.Drawing.Size(128, 40)
        Me.lstMethod.TabIndex = 2
        '
        'chkMakePrev
        '
        Me.chkMakePrev.Location = New System.Drawing.Point(16, 340)
        Me.chkMakePrev.Name = "chkMakePrev"
        Me.chkMakePrev.Size = New System.Drawing.Size(176, 23)
        Me.chkMakePrev.TabIndex = 32
        Me.chkMakePrev.Text = "プレビュー画像を作成する"
        '
        'cmdImport
        '
        Me.cmdImport.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdImport.ForeColor = System.Drawing.Color.Black
        Me.cmdImport.Location = New System.Drawing.Point(400, 353)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(120, 25)
        Me.cmdImport.TabIndex = 33
        Me.cmdImport.Text = "取込開始"
        '
        'lblMessage
        '
        Me.lblMessage.BackColor = System.Drawing.Color.LightSkyBlue
        Me.lblMessage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMessage.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Black
        Me.lblMessage.Location = New System.Drawing.Point(8, 8)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.Size = New System.Drawing.Size(544, 24)
        Me.lblMessage.TabIndex = 4
        Me.lblMessage.Text = "インポート処理"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pgb
        '
        Me.pgb.Location = New System.Drawing.Point(16, 40)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(440, 24)
        Me.pgb.TabIndex = 5
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(472, 40)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(80, 24)
        Me.cmdCancel.TabIndex = 60
        Me.cmdCancel.Text = "キャンセル"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(470, 579)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(82, 25)
        Me.cmdClose.TabIndex = 50
        Me.cmdClose.Text = "閉じる"
        '
        'cmbAutoImport
        '
        Me.cmbAutoImport.FormattingEnabled = True
        Me.cmbAutoImport.Location = New System.Drawing.Point(24, 18)
        Me.cmbAutoImport.Name = "cmbAutoImport"
        Me.cmbAutoImport.Size = New System.Drawing.Size(488, 20)
        Me.cmbAutoImport.TabIndex = 41
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(430, 44)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(82, 25)
        Me.cmdAdd.TabIndex = 44
        Me.cmdAdd.Text = "保存"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(342, 44)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(82, 25)
        Me.cmdDelete.TabIndex = 43
        Me.cmdDelete.Text = "削除"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cmbAutoImport)
        Me.GroupBox2.Controls.Add(Me.cmdAdd)
        Me.GroupBox2.Controls.Add(Me.cmdDelete)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 484)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(536, 78)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "自動取込保存"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 12)
        Me.Label1.TabIndex = 42
        Me.Label1.Text = "※保存できる設定は2つまでです。"
        '
        'frmImport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(562, 616)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.pgb)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImport"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "写真マネージャ-取込"
        Me.GroupBox1.ResumeLayout(False)
        Me.GrpGroupName.ResumeLayout(False)
        Me.grpDate.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grpOwner.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmbAutoImport As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkImportedGrpCheck As System.Windows.Forms.CheckBox
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents cmdFolder As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkMakePrev As System.Windows.Forms.CheckBox
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents lstMethod As System.Windows.Forms.ListBox
    Friend WithEvents pgb As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbOwnerNone As System.Windows.Forms.RadioButton
    Friend WithEvents rdbOwnerSet As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbDateNone As System.Windows.Forms.RadioButton
    Friend WithEvents rdbDateFolder As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGnFolName As System.Windows.Forms.RadioButton
    Friend WithEvents rdbGnFolName2 As System.Windows.Forms.RadioButton
    Friend WithEvents GrpGroupName As System.Windows.Forms.GroupBox
    Friend WithEvents grpDate As System.Windows.Forms.GroupBox
    Friend WithEvents grpOwner As System.Windows.Forms.GroupBox

End Class

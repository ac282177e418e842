<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPdf
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPdf))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtBottom = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtRight = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtTop = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLeft = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rdbSide = New System.Windows.Forms.RadioButton()
        Me.rdbLength = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbPaperSize = New System.Windows.Forms.ComboBox()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdPdfOut = New System.Windows.Forms.Button()
        Me.lblGroupIdVal = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblGroupNameVal = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblPrintCount = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PageSetupDialog = New System.Windows.Forms.PageSetupDialog()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbText = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbColNum = New System.Windows.Forms.ComboBox()
        Me.rdbOutMethList = New System.Windows.Forms.RadioButton()
        Me.rdbOutMethPic = New System.Windows.Forms.RadioButton()
        Me.txtPdfPath = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdPdfPath = New System.Windows.Forms.Button()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cmbPaperSize)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 290)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(350, 188)
        Me.GroupBox3.TabIndex = 20
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "印刷設定"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtBottom)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.txtRight)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.txtTop)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txtLeft)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Location = New System.Drawing.Point(120, 72)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(211, 95)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "余白（ミリ）"
        '
        'txtBottom
        '
        Me.txtBottom.Location = New System.Drawing.Point(124, 63)
        Me.txtBottom.Name = "txtBottom"
        Me.txtBottom.Size = New System.Drawing.Size(50, 19)
        Me.txtBottom.TabIndex = 34
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(101, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 23
        Me.Label7.Text = "下"
        '
        'txtRight
        '
        Me.txtRight.Location = New System.Drawing.Point(124, 26)
        Me.txtRight.Name = "txtRight"
        Me.txtRight.Size = New System.Drawing.Size(50, 19)
        Me.txtRight.TabIndex = 32
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(101, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "右"
        '
        'txtTop
        '
        Me.txtTop.Location = New System.Drawing.Point(29, 63)
        Me.txtTop.Name = "txtTop"
        Me.txtTop.Size = New System.Drawing.Size(50, 19)
        Me.txtTop.TabIndex = 33
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 21
        Me.Label5.Text = "上"
        '
        'txtLeft
        '
        Me.txtLeft.Location = New System.Drawing.Point(29, 26)
        Me.txtLeft.Name = "txtLeft"
        Me.txtLeft.Size = New System.Drawing.Size(50, 19)
        Me.txtLeft.TabIndex = 31
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 29)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "左"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rdbSide)
        Me.GroupBox4.Controls.Add(Me.rdbLength)
        Me.GroupBox4.Location = New System.Drawing.Point(19, 72)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(87, 95)
        Me.GroupBox4.TabIndex = 25
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "印刷の向き"
        '
        'rdbSide
        '
        Me.rdbSide.AutoSize = True
        Me.rdbSide.Location = New System.Drawing.Point(6, 64)
        Me.rdbSide.Name = "rdbSide"
        Me.rdbSide.Size = New System.Drawing.Size(51, 16)
        Me.rdbSide.TabIndex = 27
        Me.rdbSide.TabStop = True
        Me.rdbSide.Text = "横(&A)"
        Me.rdbSide.UseVisualStyleBackColor = True
        '
        'rdbLength
        '
        Me.rdbLength.AutoSize = True
        Me.rdbLength.Location = New System.Drawing.Point(6, 29)
        Me.rdbLength.Name = "rdbLength"
        Me.rdbLength.Size = New System.Drawing.Size(51, 16)
        Me.rdbLength.TabIndex = 26
        Me.rdbLength.TabStop = True
        Me.rdbLength.Text = "縦(&O)"
        Me.rdbLength.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 28)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 12)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "用紙サイズ"
        '
        'cmbPaperSize
        '
        Me.cmbPaperSize.FormattingEnabled = True
        Me.cmbPaperSize.Location = New System.Drawing.Point(19, 46)
        Me.cmbPaperSize.Name = "cmbPaperSize"
        Me.cmbPaperSize.Size = New System.Drawing.Size(180, 20)
        Me.cmbPaperSize.TabIndex = 22
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(380, 163)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(100, 25)
        Me.cmdClose.TabIndex = 51
        Me.cmdClose.Text = "閉じる(&C)"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdPdfOut
        '
        Me.cmdPdfOut.Location = New System.Drawing.Point(380, 122)
        Me.cmdPdfOut.Name = "cmdPdfOut"
        Me.cmdPdfOut.Size = New System.Drawing.Size(100, 25)
        Me.cmdPdfOut.TabIndex = 50
        Me.cmdPdfOut.Text = "PDF出力(&P)"
        Me.cmdPdfOut.UseVisualStyleBackColor = True
        '
        'lblGroupIdVal
        '
        Me.lblGroupIdVal.AutoSize = True
        Me.lblGroupIdVal.Location = New System.Drawing.Point(99, 24)
        Me.lblGroupIdVal.Name = "lblGroupIdVal"
        Me.lblGroupIdVal.Size = New System.Drawing.Size(42, 12)
        Me.lblGroupIdVal.TabIndex = 2
        Me.lblGroupIdVal.Text = "groupid"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "グループ名称"
        '
        'lblGroupNameVal
        '
        Me.lblGroupNameVal.AutoSize = True
        Me.lblGroupNameVal.Location = New System.Drawing.Point(99, 49)
        Me.lblGroupNameVal.Name = "lblGroupNameVal"
        Me.lblGroupNameVal.Size = New System.Drawing.Size(60, 12)
        Me.lblGroupNameVal.TabIndex = 4
        Me.lblGroupNameVal.Text = "groupname"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPrintCount)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.lblGroupNameVal)
        Me.GroupBox1.Controls.Add(Me.lblGroupIdVal)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 36)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 111)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "出力対象グループ"
        '
        'lblPrintCount
        '
        Me.lblPrintCount.AutoSize = True
        Me.lblPrintCount.Location = New System.Drawing.Point(99, 74)
        Me.lblPrintCount.Name = "lblPrintCount"
        Me.lblPrintCount.Size = New System.Drawing.Size(60, 12)
        Me.lblPrintCount.TabIndex = 6
        Me.lblPrintCount.Text = "groupname"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 74)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "印刷枚数"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "グループID"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Controls.Add(Me.cmbText)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.cmbColNum)
        Me.GroupBox6.Controls.Add(Me.rdbOutMethList)
        Me.GroupBox6.Controls.Add(Me.rdbOutMethPic)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 154)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(350, 127)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "出力方法"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(37, 98)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 12)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "テキスト"
        '
        'cmbText
        '
        Me.cmbText.FormattingEnabled = True
        Me.cmbText.Location = New System.Drawing.Point(84, 95)
        Me.cmbText.Name = "cmbText"
        Me.cmbText.Size = New System.Drawing.Size(111, 20)
        Me.cmbText.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(37, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "列数"
        '
        'cmbColNum
        '
        Me.cmbColNum.FormattingEnabled = True
        Me.cmbColNum.Location = New System.Drawing.Point(84, 69)
        Me.cmbColNum.Name = "cmbColNum"
        Me.cmbColNum.Size = New System.Drawing.Size(46, 20)
        Me.cmbColNum.TabIndex = 14
        '
        'rdbOutMethList
        '
        Me.rdbOutMethList.AutoSize = True
        Me.rdbOutMethList.Location = New System.Drawing.Point(19, 45)
        Me.rdbOutMethList.Name = "rdbOutMethList"
        Me.rdbOutMethList.Size = New System.Drawing.Size(47, 16)
        Me.rdbOutMethList.TabIndex = 12
        Me.rdbOutMethList.TabStop = True
        Me.rdbOutMethList.Text = "一覧"
        Me.rdbOutMethList.UseVisualStyleBackColor = True
        '
        'rdbOutMethPic
        '
        Me.rdbOutMethPic.AutoSize = True
        Me.rdbOutMethPic.Location = New System.Drawing.Point(19, 18)
        Me.rdbOutMethPic.Name = "rdbOutMethPic"
        Me.rdbOutMethPic.Size = New System.Drawing.Size(102, 16)
        Me.rdbOutMethPic.TabIndex = 11
        Me.rdbOutMethPic.TabStop = True
        Me.rdbOutMethPic.Text = "写真（一枚ずつ）"
        Me.rdbOutMethPic.UseVisualStyleBackColor = True
        '
        'txtPdfPath
        '
        Me.txtPdfPath.Location = New System.Drawing.Point(69, 492)
        Me.txtPdfPath.Name = "txtPdfPath"
        Me.txtPdfPath.Size = New System.Drawing.Size(293, 19)
        Me.txtPdfPath.TabIndex = 41
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 495)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(41, 12)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "出力先"
        '
        'cmdPdfPath
        '
        Me.cmdPdfPath.Location = New System.Drawing.Point(368, 489)
        Me.cmdPdfPath.Name = "cmdPdfPath"
        Me.cmdPdfPath.Size = New System.Drawing.Size(65, 24)
        Me.cmdPdfPath.TabIndex = 42
        Me.cmdPdfPath.Text = "参照"
        Me.cmdPdfPath.UseVisualStyleBackColor = True
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.SkyBlue
        Me.lblInfo.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInfo.Location = New System.Drawing.Point(12, 13)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(350, 20)
        Me.lblInfo.TabIndex = 53
        Me.lblInfo.Text = "Label12"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(380, 45)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 25)
        Me.cmdCancel.TabIndex = 54
        Me.cmdCancel.Text = "キャンセル(&N)"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'frmPdf
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(522, 522)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.cmdPdfPath)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPdfPath)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdPdfOut)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPdf"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PDF出力"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBottom As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtRight As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTop As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLeft As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbSide As System.Windows.Forms.RadioButton
    Friend WithEvents rdbLength As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbPaperSize As System.Windows.Forms.ComboBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdPdfOut As System.Windows.Forms.Button
    Friend WithEvents lblGroupIdVal As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblGroupNameVal As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PageSetupDialog As System.Windows.Forms.PageSetupDialog
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents rdbOutMethList As System.Windows.Forms.RadioButton
    Friend WithEvents rdbOutMethPic As System.Windows.Forms.RadioButton
    Friend WithEvents txtPdfPath As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmdPdfPath As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbColNum As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbText As System.Windows.Forms.ComboBox
    Friend WithEvents lblPrintCount As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblInfo As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
End Class

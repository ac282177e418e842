<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMente
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmdClose As System.Windows.Forms.Button

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMente))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.Tab1 = New System.Windows.Forms.TabPage
        Me.lblCount = New System.Windows.Forms.Label
        Me.chkChildGroupOnly = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtGroupDateTo = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtGroupDateFrom = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtParentGroupId = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGroupId = New System.Windows.Forms.TextBox
        Me.dgdGroup = New System.Windows.Forms.DataGridView
        Me.cmdGroupUpdate = New System.Windows.Forms.Button
        Me.Tab2 = New System.Windows.Forms.TabPage
        Me.dgdOwner = New System.Windows.Forms.DataGridView
        Me.cmdOwnerDelete = New System.Windows.Forms.Button
        Me.cmdOwnerUpdate = New System.Windows.Forms.Button
        Me.cmbOwner = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.Tab1.SuspendLayout()
        CType(Me.dgdGroup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab2.SuspendLayout()
        CType(Me.dgdOwner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(876, 666)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(104, 24)
        Me.cmdClose.TabIndex = 100
        Me.cmdClose.Text = "閉じる(&C)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Tab1)
        Me.TabControl1.Controls.Add(Me.Tab2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(970, 630)
        Me.TabControl1.TabIndex = 3
        '
        'Tab1
        '
        Me.Tab1.Controls.Add(Me.Label6)
        Me.Tab1.Controls.Add(Me.cmbOwner)
        Me.Tab1.Controls.Add(Me.lblCount)
        Me.Tab1.Controls.Add(Me.chkChildGroupOnly)
        Me.Tab1.Controls.Add(Me.Label5)
        Me.Tab1.Controls.Add(Me.txtGroupDateTo)
        Me.Tab1.Controls.Add(Me.Label4)
        Me.Tab1.Controls.Add(Me.txtGroupDateFrom)
        Me.Tab1.Controls.Add(Me.Label3)
        Me.Tab1.Controls.Add(Me.txtGroupName)
        Me.Tab1.Controls.Add(Me.cmdSearch)
        Me.Tab1.Controls.Add(Me.Label2)
        Me.Tab1.Controls.Add(Me.txtParentGroupId)
        Me.Tab1.Controls.Add(Me.Label1)
        Me.Tab1.Controls.Add(Me.txtGroupId)
        Me.Tab1.Controls.Add(Me.dgdGroup)
        Me.Tab1.Controls.Add(Me.cmdGroupUpdate)
        Me.Tab1.Location = New System.Drawing.Point(4, 21)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.Size = New System.Drawing.Size(962, 605)
        Me.Tab1.TabIndex = 0
        Me.Tab1.Text = "グループ"
        Me.Tab1.UseVisualStyleBackColor = True
        '
        'lblCount
        '
        Me.lblCount.AutoSize = True
        Me.lblCount.Location = New System.Drawing.Point(889, 51)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(35, 12)
        Me.lblCount.TabIndex = 36
        Me.lblCount.Text = "件数："
        '
        'chkChildGroupOnly
        '
        Me.chkChildGroupOnly.AutoSize = True
        Me.chkChildGroupOnly.Location = New System.Drawing.Point(326, 43)
        Me.chkChildGroupOnly.Name = "chkChildGroupOnly"
        Me.chkChildGroupOnly.Size = New System.Drawing.Size(95, 16)
        Me.chkChildGroupOnly.TabIndex = 22
        Me.chkChildGroupOnly.Text = "子グループのみ"
        Me.chkChildGroupOnly.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(441, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "～"
        '
        'txtGroupDateTo
        '
        Me.txtGroupDateTo.Location = New System.Drawing.Point(463, 14)
        Me.txtGroupDateTo.Name = "txtGroupDateTo"
        Me.txtGroupDateTo.Size = New System.Drawing.Size(77, 19)
        Me.txtGroupDateTo.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(324, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "日付"
        '
        'txtGroupDateFrom
        '
        Me.txtGroupDateFrom.Location = New System.Drawing.Point(359, 14)
        Me.txtGroupDateFrom.Name = "txtGroupDateFrom"
        Me.txtGroupDateFrom.Size = New System.Drawing.Size(77, 19)
        Me.txtGroupDateFrom.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 12)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "グループ名"
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(73, 40)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(230, 19)
        Me.txtGroupName.TabIndex = 21
        '
        'cmdSearch
        '
        Me.cmdSearch.Location = New System.Drawing.Point(847, 24)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(104, 24)
        Me.cmdSearch.TabIndex = 23
        Me.cmdSearch.Text = "検索(&S)"
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(164, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 12)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "親グループID"
        '
        'txtParentGroupId
        '
        Me.txtParentGroupId.Location = New System.Drawing.Point(236, 14)
        Me.txtParentGroupId.Name = "txtParentGroupId"
        Me.txtParentGroupId.Size = New System.Drawing.Size(67, 19)
        Me.txtParentGroupId.TabIndex = 13
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 12)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "グループID"
        '
        'txtGroupId
        '
        Me.txtGroupId.Location = New System.Drawing.Point(73, 14)
        Me.txtGroupId.Name = "txtGroupId"
        Me.txtGroupId.Size = New System.Drawing.Size(67, 19)
        Me.txtGroupId.TabIndex = 11
        '
        'dgdGroup
        '
        Me.dgdGroup.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgdGroup.Location = New System.Drawing.Point(15, 71)
        Me.dgdGroup.Name = "dgdGroup"
        Me.dgdGroup.RowTemplate.Height = 21
        Me.dgdGroup.Size = New System.Drawing.Size(936, 501)
        Me.dgdGroup.TabIndex = 40
        '
        'cmdGroupUpdate
        '
        Me.cmdGroupUpdate.Location = New System.Drawing.Point(847, 578)
        Me.cmdGroupUpdate.Name = "cmdGroupUpdate"
        Me.cmdGroupUpdate.Size = New System.Drawing.Size(104, 24)
        Me.cmdGroupUpdate.TabIndex = 41
        Me.cmdGroupUpdate.Text = "選択行保存(&M)"
        '
        'Tab2
        '
        Me.Tab2.Controls.Add(Me.dgdOwner)
        Me.Tab2.Controls.Add(Me.cmdOwnerDelete)
        Me.Tab2.Controls.Add(Me.cmdOwnerUpdate)
        Me.Tab2.Location = New System.Drawing.Point(4, 21)
        Me.Tab2.Name = "Tab2"
        Me.Tab2.Size = New System.Drawing.Size(962, 605)
        Me.Tab2.TabIndex = 1
        Me.Tab2.Text = "ユーザ（所有者）"
        Me.Tab2.UseVisualStyleBackColor = True
        '
        'dgdOwner
        '
        Me.dgdOwner.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgdOwner.Location = New System.Drawing.Point(15, 71)
        Me.dgdOwner.Name = "dgdOwner"
        Me.dgdOwner.RowTemplate.Height = 21
        Me.dgdOwner.Size = New System.Drawing.Size(510, 501)
        Me.dgdOwner.TabIndex = 50
        '
        'cmdOwnerDelete
        '
        Me.cmdOwnerDelete.Location = New System.Drawing.Point(411, 577)
        Me.cmdOwnerDelete.Name = "cmdOwnerDelete"
        Me.cmdOwnerDelete.Size = New System.Drawing.Size(104, 24)
        Me.cmdOwnerDelete.TabIndex = 60
        Me.cmdOwnerDelete.Text = "選択行削除(&D)"
        '
        'cmdOwnerUpdate
        '
        Me.cmdOwnerUpdate.Location = New System.Drawing.Point(290, 577)
        Me.cmdOwnerUpdate.Name = "cmdOwnerUpdate"
        Me.cmdOwnerUpdate.Size = New System.Drawing.Size(104, 24)
        Me.cmdOwnerUpdate.TabIndex = 55
        Me.cmdOwnerUpdate.Text = "選択行保存(&H)"
        '
        'cmbOwner
        '
        Me.cmbOwner.Location = New System.Drawing.Point(623, 13)
        Me.cmbOwner.Name = "cmbOwner"
        Me.cmbOwner.Size = New System.Drawing.Size(80, 20)
        Me.cmbOwner.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(573, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "所有者"
        '
        'frmMente
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(992, 702)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMente"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "写真マネージャ - データメンテナンス"
        Me.TabControl1.ResumeLayout(False)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        CType(Me.dgdGroup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab2.ResumeLayout(False)
        CType(Me.dgdOwner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgdGroup As System.Windows.Forms.DataGridView
    Friend WithEvents dgdOwner As System.Windows.Forms.DataGridView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtParentGroupId As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGroupId As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtGroupDateFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGroupDateTo As System.Windows.Forms.TextBox
    Friend WithEvents chkChildGroupOnly As System.Windows.Forms.CheckBox
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbOwner As System.Windows.Forms.ComboBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Tab1 As System.Windows.Forms.TabPage
    Friend WithEvents Tab2 As System.Windows.Forms.TabPage
    Friend WithEvents cmdGroupUpdate As System.Windows.Forms.Button
    Friend WithEvents cmdOwnerUpdate As System.Windows.Forms.Button
    Friend WithEvents cmdOwnerDelete As System.Windows.Forms.Button
End Class

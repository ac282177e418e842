<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUp
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents picV As System.Windows.Forms.PictureBox
    Friend WithEvents hsb As System.Windows.Forms.HScrollBar
    Friend WithEvents cmbSize As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblCurrent As System.Windows.Forms.Label
    Friend WithEvents cmnu As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPathCopy As System.Windows.Forms.MenuItem
    '中で変更する場合は、Windows フォーム デザイナを使用してください。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUp))
        Me.hsb = New System.Windows.Forms.HScrollBar
        Me.picV = New System.Windows.Forms.PictureBox
        Me.cmbSize = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblCurrent = New System.Windows.Forms.Label
        Me.cmnu = New System.Windows.Forms.ContextMenu
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPathCopy = New System.Windows.Forms.MenuItem
        CType(Me.picV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'hsb
        '
        Me.hsb.LargeChange = 1
        Me.hsb.Location = New System.Drawing.Point(16, 0)
        Me.hsb.Name = "hsb"
        Me.hsb.Size = New System.Drawing.Size(296, 16)
        Me.hsb.TabIndex = 0
        '
        'picV
        '
        Me.picV.Location = New System.Drawing.Point(0, 24)
        Me.picV.Name = "picV"
        Me.picV.Size = New System.Drawing.Size(168, 96)
        Me.picV.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picV.TabIndex = 1
        Me.picV.TabStop = False
        '
        'cmbSize
        '
        Me.cmbSize.Location = New System.Drawing.Point(656, 0)
        Me.cmbSize.Name = "cmbSize"
        Me.cmbSize.Size = New System.Drawing.Size(200, 20)
        Me.cmbSize.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(586, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "表示サイズ"
        '
        'lblCurrent
        '
        Me.lblCurrent.Location = New System.Drawing.Point(328, 0)
        Me.lblCurrent.Name = "lblCurrent"
        Me.lblCurrent.Size = New System.Drawing.Size(96, 16)
        Me.lblCurrent.TabIndex = 5
        Me.lblCurrent.Text = "current"
        '
        'cmnu
        '
        Me.cmnu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCopy, Me.mnuPathCopy})
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 0
        Me.mnuCopy.Text = "画像をコピー"
        '
        'mnuPathCopy
        '
        Me.mnuPathCopy.Index = 1
        Me.mnuPathCopy.Text = "パスをコピー"
        '
        'frmUp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(888, 533)
        Me.ContextMenu = Me.cmnu
        Me.Controls.Add(Me.lblCurrent)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbSize)
        Me.Controls.Add(Me.picV)
        Me.Controls.Add(Me.hsb)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUp"
        Me.ShowInTaskbar = False
        Me.Text = "写真マネージャ-アップウインドウ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.picV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

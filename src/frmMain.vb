' Designer-generated part of the main window: declares its controls and menu items with WithEvents
' so that Handles clauses can attach event handlers to them, plus private state for an import
' thread, the current picture group and its picture array, list selection and two flags. Dispose
' frees the designer's component container only on an explicit dispose, then always hands off to
' the base Form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds no components, so the check avoids a
        ' null reference; on the finalizer path (disposing False) managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base Form still releases its own resources even when
        ' components was Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents means assigning a new control to one of these fields moves the Handles-bound
    ''' handlers to the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents cmbAngle5 As System.Windows.Forms.ComboBox
    Friend WithEvents lblHyouzi5 As System.Windows.Forms.Label
    Friend WithEvents cmbDispMethod5 As System.Windows.Forms.ComboBox
    Friend WithEvents txtComment5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents pic5 As System.Windows.Forms.PictureBox
    Friend WithEvents mnuLogin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLogout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents グループ操作GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInputPrintCnt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMakePrev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeletePrev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGroupJoin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDeleteGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents データDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAllDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdGroupUpdate As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents cmdPdf As System.Windows.Forms.Button
    Friend WithEvents lblOwner As System.Windows.Forms.Label
    Friend WithEvents stbPanel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbPanel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbPanel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents stbPanel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmnu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuPathCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPdf As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbSortMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSort As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents chkHighSpeed As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmbPictureSort As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents mnuOpenFolder As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Both start as Nothing; declaring them creates no thread and no clsImport instance.
    ''' </summary>
    Private thAutoImport As System.Threading.Thread
    Private objAutoImport As clsImport
    Private blnPicGroupUpdate As Boolean
    ''' <summary>
    ''' Integers default to 0, so before anything is assigned both fields already read as index 0.
    ''' </summary>
    Private intBeforeIdx As Integer
    Private intCurrentIdx As Integer

    Private objCurrentGroup As clsPicGroup
    ''' <summary>
    ''' Nothing until assigned, so reading Length or looping over it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private objPictureArray As clsPicture()

    Private lsvitemSelectLsv As System.Windows.Forms.ListViewItem
    ''' <summary>
    ''' Defaults to False, as does blnPicGroupUpdate.
    ''' </summary>
    Private blnDispPicProc As Boolean

End Class

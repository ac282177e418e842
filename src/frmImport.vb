' Collects image-import settings, runs a clsImport on a worker thread, and keeps up to two
' automatic-import registrations through clsAutoImport. Settings come from the folder box, the
' method list, and the group-name, date, owner and checkbox controls. The start handler then polls
' the import object until it stops processing. ControlEnable switches the form between an idle
' layout and an importing layout. The cancel handler reaches the running import only through
' objImport, and the cancel button is enabled only while an import runs.
Option Explicit On


Public Class frmImport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaced on every import start; the cancel handler sets its stop flag.
    ''' </summary>
    Private objImport As clsImport

#Region "Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        '---------------------------------------------------------
        'このコール は Windows フォーム デザイナで必要です。
        '---------------------------------------------------------
        InitializeComponent()

        AddHandler cmdImport.Click, AddressOf cmdImport_Click
    End Sub

#End Region


    '*********************************************************************************
    '　機能：初期表示処理
    '　引数：なし
    '　戻値：なし
    '*********************************************************************************
    Private Sub frmImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = FormBorderStyle.FixedSingle

        '／／取り込み方法
        lstMethod.Items.Add("一括インポート")
        ' These exact strings are compared in cmdImport_Click and cmdAdd_Click to choose
        ' "sumgroup" or "onegroup", so renaming an entry means changing those comparisons too.
        lstMethod.Items.Add("１グループインポート")

        '／／所有者
        rdbOwnerNone.Checked = True
        rdbOwnerSet.Enabled = False

        '／／グループ名
        rdbGnFolName2.Checked = True

        '／／日付
        rdbDateFolder.Checked = True

        '／／取り込み方法（初期表示）
        lstMethod.SetSelected(0, True)

        ' The owner option is usable only when a logged-on owner exists; otherwise imports run
        ' with no owner set.
        If Not g_objLogonOwner Is Nothing Then
            rdbOwnerSet.Enabled = True
        Else
            rdbOwnerSet.Enabled = False
        End If

        Dim objAutoImport() As clsAutoImport
        Dim objObjList As New clsObjList()

        objAutoImport = objObjList.GetAutoImportList()

        Dim i As Int16
        ' Only the import path of each stored registration is listed, and the combo's item count
        ' later enforces the two-registration limit.
        For i = 0 To objAutoImport.Length - 1
            cmbAutoImport.Items.Add(objAutoImport(i).ImportPath)
        Next

        ' Start idle: the cancel button is disabled until an import begins.
        ControlEnable(False)

    End Sub

    '*********************************************************************************
    '　機能：フォルダ指定ボタン押下
    '　引数：なし
    '　戻値：なし
    '*********************************************************************************
    Private Sub cmdFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFolder.Click
        Dim strFolder As String

        strFolder = strGetFolder()

        ' A cancelled dialog returns Nothing, which VB compares equal to "", so the typed folder
        ' is kept.
        If strFolder <> "" Then
            txtFolder.Text = strFolder
        End If

    End Sub

    '*********************************************************************************
    '　機能：フォルダ選択ダイアログを表示し、選択されたフォルダのパスを返す
    '　引数：なし
    '　戻値：フォルダのパス
    '*********************************************************************************
    Private Function strGetFolder() As String
        Dim objFBD As New FolderBrowserDialog

        objFBD.Description = "画像が格納されているフォルダを指定してください。"
        ' An existing typed folder becomes the dialog's starting point; otherwise the dialog opens
        ' at the application's startup folder.
        If IO.Directory.Exists(txtFolder.Text) Then
            objFBD.SelectedPath = txtFolder.Text
            objFBD.RootFolder = System.Environment.SpecialFolder.MyComputer
        Else
            objFBD.RootFolder = System.Environment.SpecialFolder.Desktop
            'デフォルトフォルダを指定する（入力済みのフォルダが無いとき）
            objFBD.SelectedPath = Application.StartupPath
        End If

        '[新しいフォルダ作成]ボタンを表示しないようにする
        objFBD.ShowNewFolderButton = False

        ' When the dialog is not confirmed, the function falls through and returns Nothing.
        If objFBD.ShowDialog(Me) = DialogResult.OK Then
            Return objFBD.SelectedPath
        End If

    End Function

    ' コントロールの使用可／不可　true:処理中　false:処理可
    Private Sub ControlEnable(ByVal blnImporting As Boolean)

        ' Importing locks the settings group, start and close, leaving only cancel usable; idle
        ' reverses each of these.
        If blnImporting Then
            '取込中
            cmdCancel.Enabled = True
            GroupBox1.Enabled = False
            cmdImport.Enabled = False
            cmdClose.Enabled = False
        Else
            '取込中ではない
            cmdCancel.Enabled = False
            GroupBox1.Enabled = True
            cmdImport.Enabled = True
            cmdClose.Enabled = True
        End If

    End Sub

    ' 取込開始押下
    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If txtFolder.Text = "" Then
            MsgBox("フォルダ指定のパスは必須です。", vbExclamation, Me.Text)
            txtFolder.Focus()
            Exit Sub
        End If

        ' Any selection other than the bulk entry produces "onegroup".
        If lstMethod.SelectedItem = "一括インポート" Then
            objImport = New clsImport(txtFolder.Text, "sumgroup")
        Else
            objImport = New clsImport(txtFolder.Text, "onegroup")
        End If

        '　グループ名設定
        If rdbGnFolName.Checked Then
            objImport.GroupNameMethod = "foldername"
        ElseIf rdbGnFolName2.Checked Then
            objImport.GroupNameMethod = "foldername-date"
        End If

        '　日付
        objImport.GetDateInfo = rdbDateFolder.Checked

        '画像の所有者設定
        If Not g_objLogonOwner Is Nothing And rdbOwnerSet.Checked Then
            objImport.Owner = g_objLogonOwner.OwnerId
        End If
        objImport.ImportedCheckFlag = chkImportedGrpCheck.Checked
        objImport.PreviewMake = chkMakePrev.Checked

        ' Lock the settings before the thread starts so they cannot change mid-import.
        ControlEnable(True)

        ' 取込は別スレッドで行い、終わるまで経過を表示する（中断ボタンは押せる）
        Dim thImport As New System.Threading.Thread(AddressOf objImport.import)
        thImport.Start()
        Do While objImport.Processing
            lblMessage.Text = objImport.ProcInfo
            pgb.Value = objImport.Progress
            Application.DoEvents()
            System.Threading.Thread.Sleep(100)
        Loop

        lblMessage.Text = objImport.ProcInfo
        ControlEnable(False)

    End Sub

    ' 中断押下
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only raises the flag for the import thread; the polling loop in cmdImport_Click restores
        ' the controls once processing ends. Refresh repaints the message at once.
        objImport.ProcStop = True
        lblMessage.Text = "取込処理　中断中・・・"
        Me.Refresh()
    End Sub

    ' 自動取込登録
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        If txtFolder.Text = "" Then
            MsgBox("フォルダ指定のパスは必須です。", vbExclamation, "自動取込登録")
            txtFolder.Focus()
            Exit Sub
        End If

        ' The count is checked before the same-path entry is removed below, so with two paths
        ' listed, re-registering one of them is also refused.
        If cmbAutoImport.Items.Count >= 2 Then
            MsgBox("自動取込の登録件数は2件までです。", vbExclamation, "自動取込登録")
            Exit Sub
        End If

        '一覧から削除
        Dim i As Int16
        ' Drops a listed entry equal to this path so it appears only once after the add below.
        For i = 0 To cmbAutoImport.Items.Count - 1
            If cmbAutoImport.Items(i) = txtFolder.Text Then
                cmbAutoImport.Items.Remove(cmbAutoImport.Items(i))
            End If
        Next

        ' 追加されるレコードより前に出来たレコードを削除
        Dim objAutoImport As New clsAutoImport(txtFolder.Text)
        ' Deleting the stored record for this path first leaves at most one record per path, with
        ' the new settings replacing the old.
        objAutoImport.Delete()

        '追加用のオブジェクト
        objAutoImport = New clsAutoImport

        '取込パス
        objAutoImport.ImportPath = txtFolder.Text

        If lstMethod.SelectedItem = "一括インポート" Then
            objAutoImport.ImportMethod = "sumgroup"
        ElseIf lstMethod.SelectedItem = "１グループインポート" Then
            objAutoImport.ImportMethod = "onegroup"
        End If

        '　グループ名設定 
        If rdbGnFolName.Checked Then
            objAutoImport.GroupNameMethod = "foldername"
        ElseIf rdbGnFolName2.Checked Then
            objAutoImport.GroupNameMethod = "foldername-date"
        End If

        '　日付
        If rdbDateNone.Checked Then
            objAutoImport.GetDateFlag = False
        ElseIf rdbDateFolder.Checked Then
            objAutoImport.GetDateFlag = True
        End If


        '画像の所有者設定
        If Not g_objLogonOwner Is Nothing And rdbOwnerSet.Checked Then
            objAutoImport.OwnerId = g_objLogonOwner.OwnerId
        End If
        objAutoImport.ImportedGrpCheck = chkImportedGrpCheck.Checked

        'プレビュー設定
        objAutoImport.PreviewMakeFlag = chkMakePrev.Checked


        ' The registration is stored before the combo is updated, so the list reflects saved
        ' records.
        objAutoImport.Insert()

        cmbAutoImport.Items.Add(txtFolder.Text)
        cmbAutoImport.SelectedItem = txtFolder.Text

    End Sub

    ' 削除
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' The registration is identified solely by the selected path.
        Dim objAutoImport As New clsAutoImport(CType(cmbAutoImport.SelectedItem, String))
        objAutoImport.Delete()

        ' Removing the entry frees a slot under the two-registration limit.
        cmbAutoImport.Items.Remove(cmbAutoImport.SelectedItem)
        cmbAutoImport.SelectedItem = ""

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
End Class

' Shared helpers for the main photo form: resetting its controls, describing how long ago the
' current group's date was, and opening a path with the system's associated program. FormCtrlReset
' refreshes the owner label and the search combos, optionally calls DispDateGroup, and optionally
' clears every per-picture control along with the current group state. It then writes the current
' group back into the selected list view row. GetPassage reads objCurrentGroup, so it must be set
' first. Closing the form ends the whole process.
Imports System.ComponentModel

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "◆変数定義"

#Region "コントロール配列"

#End Region

#Region "クラスオブジェクト"

    '画像描画用オブジェクト
    '表示中の写真群クラスオブジェクト
    '写真配列オブジェクト

#End Region

#Region "その他"
    'グループリストビュークリック時の選択位置

#End Region

#End Region

#Region "◆共通関数"

    ''============================================================================================================================================
    ''     機  能： フォームオブジェクトをリセットする
    ''
    ''     戻り値： なし
    ''============================================================================================================================================   
    Private Sub FormCtrlReset(ByVal blnGrpLsvReset As Boolean, ByVal blnPicGroupReset As Boolean)
        Const C_SUBNAME As String = "FormCtrlReset"

        Dim objListEx As clsObjList
        Dim objListOwner() As clsOwner
        Dim objOwner As clsOwner

        g_objProcLog.write(C_SUBNAME, "I", "■コントロール表示クリアスタート")

        If g_objLogonOwner IsNot Nothing Then
            lblOwner.Text = g_objLogonOwner.OwnerName
        Else
            lblOwner.Text = ""
        End If

        ' The current selections are saved before GetYear and the owner rebuild replace the combo
        ' items, and they are put back afterwards.
        Dim strSearchYear As String = cmbSearchYear.SelectedItem
        Dim strSearchMonth As String = cmbSearchMonth.SelectedItem
        Dim strSearchOwner As String = cmbSearchOwner.SelectedItem
        Call GetYear() 'コンボボックス－年
        'メンバ所有者
        objListEx = New clsObjList
        objListOwner = objListEx.GetOwnerList
        cmbSearchOwner.Items.Clear()
        ' An empty first entry gives the owner search combo a blank choice ahead of the owner ids.
        cmbSearchOwner.Items.Add("")
        For intCount As Integer = 0 To objListOwner.Length - 1
            cmbSearchOwner.Items.Add(objListOwner(intCount).OwnerId)
        Next
        cmbSearchYear.SelectedItem = strSearchYear
        cmbSearchMonth.SelectedItem = strSearchMonth
        cmbSearchOwner.SelectedItem = strSearchOwner


        Dim i As Int16

        If blnGrpLsvReset = True Then
            Call DispDateGroup()
        End If
        If blnPicGroupReset = True Then
            ' Clearing these references also makes the write-back block below do nothing whenever
            ' blnPicGroupReset is True.
            objPictureArray = Nothing
            objCurrentGroup = Nothing
            lsvitemSelectLsv = Nothing

            ' The loop is bounded by objPicDraw, so label, textbox, cmbDispMethodArray,
            ' cmbAngleArray and nudPrintCountArray need at least as many elements.
            For i = 0 To objPicDraw.Length - 1
                objPicDraw(i).SetClearPic()
                label(i).Text = ""
                textbox(i).Text = ""
                cmbDispMethodArray(i).SelectedIndex = 0
                cmbAngleArray(i).SelectedIndex = 0
                nudPrintCountArray(i).Text = ""
                'グループ名
                txtGroupName.Enabled = False
                '期日
                txtDate.Enabled = False
                '所有者
                cmbOwner.Enabled = False
                'プライベート
                chkPrivate.Enabled = False
                '非表示
                chkHidden.Enabled = False
                '更新
                cmdGroupUpdate.Enabled = False
                '印刷
                cmdPrint.Enabled = False
                cmdPdf.Enabled = False
                'コメント
                textbox(i).Enabled = False
                '表示方法
                cmbDispMethodArray(i).Enabled = False
                '角度
                cmbAngleArray(i).Enabled = False
                '印刷数
                nudPrintCountArray(i).Enabled = False
            Next i

            Me.Text = "写真マネージャ2　メイン画面"

            txtGroupName.Text = ""
            txtGroupId.Text = ""
            cmbOwner.Text = ""
            txtDate.Text = ""

            Call DispPicBefore(False)
            Call ControlEnable()
        End If

        ' The selected row is refreshed from objCurrentGroup: column 1 gets the date, column 2 the
        ' name and column 3 the owner. The row therefore needs at least four subitems.
        If lsvitemSelectLsv Is Nothing = False And objCurrentGroup Is Nothing = False Then
            ' DateTime.MinValue marks a group without a date, which is shown blank.
            If objCurrentGroup.GroupDate <> DateTime.MinValue Then
                lsvitemSelectLsv.SubItems(1).Text = objCurrentGroup.GroupDate
            Else
                lsvitemSelectLsv.SubItems(1).Text = ""
            End If
            lsvitemSelectLsv.SubItems(2).Text = objCurrentGroup.GroupName
            If objCurrentGroup.OwnerId <> "" Then
                ' The owner is looked up by id and shown as name followed by the id in
                ' parentheses.
                objOwner = New clsOwner(objCurrentGroup.OwnerId)
                lsvitemSelectLsv.SubItems(3).Text = objOwner.OwnerName & "(" & objOwner.OwnerId & ")"
            Else
                lsvitemSelectLsv.SubItems(3).Text = ""
            End If
        End If

        g_objProcLog.write(C_SUBNAME, "I", "■コントロール表示クリア完了")
    End Sub

    ''============================================================================================================================================
    ''     機  能： 現在の位置から撮影日までの経過をもとめる
    ''============================================================================================================================================   
    Private Function GetPassage() As String
        ' objCurrentGroup must not be Nothing here. A group without a date gets no text.
        If objCurrentGroup.GroupDate = DateTime.MinValue Then
            Return ""
        End If

        Dim lng現在 As Long
        Dim lng基準月 As Long
        Dim lng基準 As Long


        ' Both dates become a count of months (year × 12 + month), so only calendar months are
        ' compared and days are ignored. The Format strings are converted to numbers implicitly.
        lng現在 = Format(Now, "yyyy") * 12 + Format(Now, "MM")
        lng基準 = objCurrentGroup.GroupDate.Year
        lng基準月 = objCurrentGroup.GroupDate.Month
        lng基準 = lng基準 * 12 + lng基準月

        Dim intSa As Integer
        ' Worked cases: 0 gives "当月", 5 gives "5ヶ月前", 14 gives "1年2ヶ月前", 24 gives "2年前". A
        ' negative difference has a Mod result of zero or less, so no branch matches.
        intSa = lng現在 - lng基準

        If intSa = 0 Then
            Return "当月"
        ElseIf (intSa Mod 12 > 0) And (intSa / 12 >= 1) Then
            ' intSa / 12 is floating-point division, and Int truncates it to whole years.
            Return (Int(intSa / 12) & "年" & intSa Mod 12 & "ヶ月前")
        ElseIf (intSa Mod 12 > 0) And (intSa / 12 < 1) Then
            Return (intSa Mod 12 & "ヶ月前")
        ElseIf intSa Mod 12 = 0 And intSa > 0 Then
            Return (intSa \ 12 & "年前")
        End If
        ' 未来の日付は日付なしと同じく空欄
        Return ""

    End Function

    ''============================================================================================================================================
    ''     機  能： フォルダやファイルを関連付けられたプログラムで開く
    ''            Mono はパスを開くプログラム（xdg-open）に渡さないため、Unix では xdg-open を直接起動する
    ''============================================================================================================================================
    Private Sub ShellOpen(ByVal strPath As String)
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The path is wrapped in quotes so that spaces keep it a single argument.
            Process.Start("xdg-open", """" & strPath.Replace("\", "/") & """")
        Else
            Process.Start(strPath)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' End stops the whole application once the main form closes, so no other form keeps it
    ''' running.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        End
    End Sub

    Public Delegate Sub SetAutoImpInfo()

End Class

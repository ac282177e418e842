' Runs the main window's group search, the group list, the picture strip and the menu commands.
' The search combos are filled from the group table: GetYear fills the years, and picking a year
' fills the months. DispDateGroup then turns the search fields into a WHERE text for clsObjList
' and fills lsvDateGroup. Selecting a row goes through DispPicBefore, which loads objCurrentGroup
' and objPictureArray, resets the scroll bar and calls DispPicBox; the scroll bar and the move
' buttons change intCurrentIdx and redraw, and ControlEnable keeps the move buttons inside the
' array. Handlers that leave or reload the current group first call PicGroupUpdateCheck and stop
' when it returns False, and import and initialisation stop the background import thread before
' touching stored data.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "検索処理"
    '---------------------------------------------------------------------------------------------
    '   処理概要    年検索リスト表示
    '   戻り値      なし
    '   修正履歴    2009/06/14 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub GetYear()
        ' Fills cmbSearchYear with each distinct year among visible groups (status '0',
        ' hidden_flag '0'). A year is added only when it differs from the one added just before,
        ' so three groups whose years are A, A, B give the entries "", A, B.
        Dim strProcName As String = "GetYear"
        Dim objGroup() As clsPicGroup
        Dim objList As clsObjList
        Dim strYear As String
        g_objProcLog.write(strProcName, "I", "■年リスト取得開始")

        'コンボボックスの設定
        Me.cmbSearchYear.Items.Clear()
        ' The blank first entry means no year filter. DispDateGroup skips the year condition when
        ' "" is selected, and cmdClear_Click selects it.
        Me.cmbSearchYear.Items.Add("")

        objList = New clsObjList
        objList.Where = "status ='0' And hidden_flag='0'"
        ' Sorting by group_date puts equal years next to each other, which is what lets the single
        ' previous-year check remove repeats; unsorted rows could add a year twice.
        objList.Sort = "group_date"
        objGroup = objList.GetGroupList()

        '追加済みの年を一時格納する変数
        strYear = ""

        For i As Long = 0 To objGroup.Length - 1
            ' A group whose GroupDate equals Nothing has no date and adds no year.
            If objGroup(i).GroupDate <> Nothing Then
                If strYear <> objGroup(i).GroupDate.Year.ToString() Then
                    '前回処理した年と違う年の場合追加
                    strYear = objGroup(i).GroupDate.Year.ToString()
                    Me.cmbSearchYear.Items.Add(strYear)
                End If
            End If
        Next
        objGroup = Nothing
        g_objProcLog.write(strProcName, "I", "■年リスト取得完了")
    End Sub

    ''' <summary>
    ''' Rebuilds cmbSearchMonth for the picked year, with a blank first entry meaning no month
    ''' filter. Months are added as two digits, so month 3 becomes "03" and matches the
    ''' FORMAT(pg.group_date,'mm') text that DispDateGroup compares.
    ''' </summary>
    Private Sub cmbSearchYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchYear.SelectedIndexChanged
        Dim strMonth As String
        Dim objGroup() As clsPicGroup
        Dim objList As clsObjList
        Dim objMyDb As New clsMyDb()

        cmbSearchMonth.Items.Clear()

        cmbSearchMonth.Items.Add("")

        objList = New clsObjList
        ' Every value concatenated into SQL text in this form goes through objMyDb.ReplaceStr first.
        ' New conditions follow the same pattern.
        objList.Where = "status ='0' AND hidden_flag='0' AND FORMAT(group_date,'yyyy')='" & objMyDb.ReplaceStr(CStr(cmbSearchYear.SelectedItem)) & "'"
        ' Sorting by date keeps the months of the year together, so the previous-month check below
        ' removes repeats.
        objList.Sort = "group_date"

        objGroup = objList.GetGroupList()
        strMonth = ""

        For i As Long = 0 To objGroup.Length - 1

            If objGroup(i).GroupDate <> Nothing Then
                ' strMonth holds the unpadded month number for the comparison; only the combo
                ' entry is padded.
                If strMonth <> objGroup(i).GroupDate.Month.ToString() Then
                    strMonth = objGroup(i).GroupDate.Month.ToString()
                    'グループの月が前回の月と違う場合
                    cmbSearchMonth.Items.Add(String.Format("{0:00}", CInt(strMonth)))
                End If
            End If
        Next
        objGroup = Nothing
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    検索処理
    '   戻り値      なし
    '   修正履歴    2009/06/14 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub cmdSearchExe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearchExe.Click
        ' The list refreshes only on this click; changing the search fields alone does not redraw
        ' it.
        DispDateGroup()
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    検索条件クリア処理
    '   戻り値      なし
    '   修正履歴    2009/06/28 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Setting the combos to "" selects their blank first entries; the list keeps its rows
        ' until the search button runs DispDateGroup again.
        txtSearchKeyword.Text = ""
        cmbSearchYear.SelectedItem = ""
        cmbSearchMonth.SelectedItem = ""
        cmbSearchOwner.SelectedItem = ""
    End Sub
#End Region
#Region "リストビュー処理"
    '---------------------------------------------------------------------------------------------
    '   処理概要    グループリストにグループを表示する。
    '   戻り値      なし
    '   修正履歴    2009/06/14 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub DispDateGroup()
        ' Rebuilds the group list from the search fields. It saves the sort choices to the ini
        ' file and builds a WHERE text for active, unhidden top-level groups (group_id equal to
        ' parent_group_id). It then restricts by visibility, year, month, keyword and owner, adds
        ' the sort, writes one row per group and shows the count.
        Dim objCriGroup As clsPicGroup()
        Dim objList As clsObjList
        Dim objMyDb As New clsMyDb()
        ' Five columns: id, date, name, owner text and folder path. The same array is reused for
        ' every row, and each ListViewItem builds its subitems from the strings before the next
        ' row overwrites them.
        Dim strList(4) As String

        Dim objOwnerList As clsOwner()
        g_objProcLog.write("DispDateGroup", "I", "■リストビュー表示処理開始")

        'リストビュー保存処理
        g_objIni.WriteIni("appset", "sort", cmbSort.SelectedIndex)
        g_objIni.WriteIni("appset", "sortmethod", cmbSortMethod.SelectedIndex)


        '一覧クリア
        Me.lsvDateGroup.Items.Clear()

        objList = New clsObjList
        objList.Where = "pg.status='0'"
        objList.Where += " AND pg.group_id = pg.parent_group_id"

        '非表示フラグ
        objList.Where += " AND pg.hidden_flag='0'"

        ' Visibility rule: a group with no owner, or a non-private group, is always listed; the
        ' bracket opened here is closed below depending on whether someone is logged on.
        objList.Where += " AND ((pg.owner_id IS NULL)" & _
                        " OR (pg.owner_id IS NOT NULL AND pg.private_flag = '0')"

        ' With nobody logged on, the text ends as "... AND ((pg.owner_id IS NULL) OR (...
        ' private_flag = '0'))". When someone is logged on, a third branch also lets that owner's
        ' private groups through, and the closing "))" ends that branch and the outer bracket.
        If g_objLogonOwner Is Nothing Then
            objList.Where += ")"                'OR付加時の括弧
        Else
            objList.Where += "OR (pg.owner_id IS NOT NULL AND pg.private_flag = '1'" & _
                            " AND pg.owner_id='" & objMyDb.ReplaceStr(CStr(g_objLogonOwner.OwnerId)) & "'))"
        End If

        ' An empty or missing selection adds no year condition; the blank first entry from GetYear
        ' is how the filter is switched off.
        If cmbSearchYear.SelectedItem <> Nothing And cmbSearchYear.SelectedItem <> "" Then
            objList.Where += " AND FORMAT(pg.group_date,'yyyy')='" & objMyDb.ReplaceStr(CStr(cmbSearchYear.SelectedItem)) & "'"
        End If

        If cmbSearchMonth.SelectedItem <> Nothing And cmbSearchMonth.SelectedItem <> "" Then
            ' The month is compared as two-digit text, matching the padded entries that
            ' cmbSearchYear_SelectedIndexChanged puts in the month combo.
            objList.Where += " AND FORMAT(pg.group_date,'mm')='" & objMyDb.ReplaceStr(CStr(cmbSearchMonth.SelectedItem)) & "'"
        End If

        ' A keyword matches when it appears in the group name or in the comment of any picture in
        ' that group, so a group is listed once even when several comments match. For "abc" the
        ' added text is " AND (pg.group_name like '%abc%' OR EXISTS(... p.comment LIKE '%abc%'))".
        If txtSearchKeyword.Text <> "" Then
            objList.Where += " AND (pg.group_name like '%" & objMyDb.ReplaceStr(txtSearchKeyword.Text) & _
                         "%' OR EXISTS(SELECT * FROM picture p WHERE p.group_id=pg.group_id AND p.comment LIKE '%" & objMyDb.ReplaceStr(txtSearchKeyword.Text) & "%'))"
        End If

        ' A SelectedItem of Nothing compares equal to "" here, so having no owner selected adds no
        ' condition.
        If cmbSearchOwner.SelectedItem <> "" Then
            objList.Where += " AND pg.owner_id = '" & objMyDb.ReplaceStr(CStr(cmbSearchOwner.SelectedItem)) & "'"
        End If

        g_objProcLog.write("DispDateGroup", "I", "条件指定完了：" & objList.Where)
        'ソート条件を付加
        Select Case cmbSort.SelectedIndex
            Case 0
                objList.Sort = "pg.group_id"
            Case 1
                objList.Sort = "pg.group_date"
            Case 2
                objList.Sort = "pg.group_name"
            Case 3
                objList.Sort = "pg.owner_id"
        End Select

        Select Case cmbSortMethod.SelectedIndex
            Case 0
                objList.Sort = objList.Sort & " asc"
            Case 1
                objList.Sort = objList.Sort & " desc"
        End Select

        ' objCriGroup holds the groups in the order set by objList.Sort.
        objCriGroup = objList.GetGroupList()

        '所有者リスト取得
        objList = New clsObjList
        ' A fresh clsObjList is used for the owner list, so the group WHERE and sort set above do
        ' not apply to it.
        Dim j As Long
        objOwnerList = objList.GetOwnerList()

        g_objProcLog.write("DispDateGroup", "I", "所有者リスト配列格納完了")
        For i As Long = 0 To objCriGroup.Length - 1

            'グループID
            strList(0) = objCriGroup(i).GroupId
            If objCriGroup(i).GroupDate <> Nothing Then
                ' CStr gives the date in the current culture's text; undated groups get an empty
                ' column.
                strList(1) = CStr(objCriGroup(i).GroupDate)
            Else
                strList(1) = ""
            End If
            strList(2) = objCriGroup(i).GroupName

            ' The owner column shows "name(id)" from the owner list. The loop does not stop at a
            ' match, so when an id occurs twice the last entry wins.
            If (objCriGroup(i).OwnerId <> "") Then
                ' 所有者一覧に無いIDは空欄（前の行の所有者を残さない）
                strList(3) = ""
                'オーナーIDを元にオーナーIDとオーナーの氏名を取得
                If objOwnerList IsNot Nothing Then

                    For j = 0 To objOwnerList.Length - 1
                        If (objOwnerList(j).OwnerId) = (objCriGroup(i).OwnerId) Then
                            strList(3) = objOwnerList(j).OwnerName & "(" & objOwnerList(j).OwnerId & ")"
                        End If
                    Next j

                End If
            Else
                strList(3) = ""
            End If

            '格納先フォルダ
            strList(4) = objCriGroup(i).Path
            'リストビューにグループを追加
            Me.lsvDateGroup.Items.Add(New System.Windows.Forms.ListViewItem(strList))
        Next i
        g_objProcLog.write("DispDateGroup", "I", "リストビューへ格納完了")
        ' The count is the number of groups returned, which equals the number of rows added.
        Me.lblCount.Text = "件数：" & CStr(objCriGroup.Length)
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    グループリストのアイテムが選択された場合の画像表示処理
    '   戻り値      なし
    '   修正履歴    2009/06/14 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub lsvDateGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvDateGroup.SelectedIndexChanged
        ' False is passed through DispPicBefore to PicGroupUpdateCheck as its second argument. The
        ' event also fires when the selection is cleared, and DispPicBefore returns at once in
        ' that case.
        DispPicBefore(False)
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    画像表示処理
    '   戻り値      なし
    '   修正履歴    2009/06/14 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub hsb_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hsb.ValueChanged
        ' intCurrentIdx follows the scroll bar, so every change of hsb.Value, whether from the bar
        ' or from the move buttons, redraws the strip from that picture.
        intCurrentIdx = hsb.Value
        DispPicBox()
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    < >ボタンの処理
    '   戻り値      なし
    '   修正履歴    2009/06/18 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub cmdMoveN1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoveN1.Click, _
                                                                                                    cmdMoveN5.Click, _
                                                                                                    cmdMoveB1.Click, _
                                                                                                    cmdMoveB5.Click
        ' Each button only changes hsb.Value, which raises hsb_ValueChanged and so redraws.
        ' ScrollBar.Value throws when set outside Minimum..Maximum, so ControlEnable turns off any
        ' button whose step would leave the range. For example, with 12 pictures at index 7 the +5
        ' button is off, because 7 >= 12 - 5.
        Select Case sender.name
            'コントロールの名前で表示位置を制御する。
            'コントロールのタグプロパティで増加させる値を保持するグローバル変数を操作することも出来る。
            Case "cmdMoveN1", "cmdMoveN12"       'スイッチ文の幅を広げる為に使用
                hsb.Value += 1
            Case "cmdMoveB1", "cmdMoveB12"
                hsb.Value -= 1
            Case "cmdMoveN5"
                hsb.Value += 5
            Case "cmdMoveB5"
                hsb.Value -= 5
        End Select
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    処理前事前準備処理
    '   戻り値      なし
    '   修正履歴    2009/06/20 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub DispPicBefore(ByVal blnDispUpdateManual As Boolean)
        ' Prepares and shows the selected group, in a set order. PicGroupUpdateCheck runs first,
        ' so when it returns False the current group and the display stay as they were. Then the
        ' indexes are reset, the row is highlighted, the group is reloaded from the id in the
        ' first column, its pictures are fetched in the chosen order, the fields are filled, and
        ' the scroll bar is reset before drawing.
        Dim blnFind As Boolean = False
        g_objProcLog.write("DispPicBefore", "I", "■画像表示処理の前準備開始")
        'グループが選択されていない場合は処理無し
        If lsvDateGroup.SelectedItems.Count = 0 Then Exit Sub

        'グループの更新有無確認
        If PicGroupUpdateCheck(True, blnDispUpdateManual) = False Then
            Exit Sub
        End If
        g_objIni.WriteIni("appset", "sortpicture", CStr(cmbPictureSort.SelectedIndex))
        intBeforeIdx = 0
        intCurrentIdx = 0
        Me.txtGroupName.Enabled = True
        Me.txtDate.Enabled = True
        Me.cmbOwner.Enabled = True
        Me.chkPrivate.Enabled = True
        Me.chkHidden.Enabled = True
        Me.cmdGroupUpdate.Enabled = True
        Me.cmdPrint.Enabled = True
        Me.cmdPdf.Enabled = True

        'リストアイテムの背景色の設定
        If Not lsvitemSelectLsv Is Nothing Then
            ' Only the row remembered in lsvitemSelectLsv carries the highlight; the previous row
            ' is set back to white before the new one is coloured.
            lsvitemSelectLsv.BackColor = Color.White
        End If

        'リストアイットの背景色の設定
        lsvitemSelectLsv = Me.lsvDateGroup.SelectedItems(0)
        lsvitemSelectLsv.BackColor = Color.AliceBlue

        'リストの選択状態の解除を反映
        Me.lsvDateGroup.Refresh()

        'objPictureArray のリセット
        objCurrentGroup = Nothing
        ' The first column holds the group id that DispDateGroup wrote into strList(0).
        objCurrentGroup = New clsPicGroup(Me.lsvDateGroup.SelectedItems(0).SubItems(0).Text)

        'ピクチャー配列のクリア
        objPictureArray = Nothing

        '写真一覧の並び順の設定
        Select Case cmbPictureSort.SelectedIndex
            ' Index 0 orders the pictures by talk_date_time and index 1 by modify_date_time; any
            ' other index leaves Sort as the new clsPicGroup set it.
            Case 0
                objCurrentGroup.Sort = "talk_date_time"
            Case 1
                objCurrentGroup.Sort = "modify_date_time"
        End Select
        objPictureArray = objCurrentGroup.GetPictureObjArray()

        '値のセット
        txtGroupName.Text = objCurrentGroup.GroupName
        txtGroupId.Text = objCurrentGroup.GroupId
        If objCurrentGroup.GroupDate <> Nothing Then
            ' The .Date value is at midnight, and VB turns a midnight date into text with no time
            ' part, so only the day is shown.
            txtDate.Text = objCurrentGroup.GroupDate.Date
        Else
            txtDate.Text = ""
        End If
        chkHidden.Checked = False

        '所有者コンボボックスクリア
        cmbOwner.Items.Clear()
        ' The owner combo always has a blank entry, then the logged-on owner, then the group's own
        ' owner when not already present, so the SelectedItem assignment below can find the
        ' group's owner.
        cmbOwner.Items.Add("")

        '所有者コンボボックスオーナー存在確認(汎用性を持たせるため)
        If g_objLogonOwner IsNot Nothing Then
            cmbOwner.Items.Add(g_objLogonOwner.OwnerId)
        End If

        '所有者コンボボックスグループの所有者のオーナーが登録されていない場合は追加
        Dim objGroupOwner As New clsOwner(objCurrentGroup.OwnerId)

        If objGroupOwner IsNot Nothing Then
            ' blnFind stops the group's owner being added twice, for example when the group
            ' belongs to the logged-on owner.
            For i As Int16 = 0 To Me.cmbOwner.Items.Count - 1
                If cmbOwner.Items(i) = objGroupOwner.OwnerId Then
                    blnFind = True
                End If
            Next
            If blnFind = False Then
                cmbOwner.Items.Add(objGroupOwner.OwnerId)
            End If

            ' When OwnerId is empty the blank entry matches, so an unowned group shows an empty
            ' owner.
            cmbOwner.SelectedItem = objCurrentGroup.OwnerId
            txtOwnerName.Text = objGroupOwner.OwnerName
        End If

        'グループのプライベートフラグ
        If objCurrentGroup.PrivateFlag = "1" Then
            chkPrivate.Checked = True
        Else
            chkPrivate.Checked = False
        End If

        'グループの非表示フラグ
        If objCurrentGroup.HiddenFlag = "1" Then
            chkHidden.Checked = True
        Else
            chkHidden.Checked = False
        End If

        '取り込み経過情報の表示
        stbPanel2.Text = GetPassage()

        Me.Text = "写真マネージャ2　メイン画面 - " & objCurrentGroup.GroupName

        'スクロールバー制御
        If hsb.Value < 0 Then
            Exit Sub
        End If
        ' hsb.Value is set to 0 before Maximum changes, so it stays in range when the new array is
        ' shorter. If the value was not already 0, this assignment raises hsb_ValueChanged and
        ' draws once before the explicit DispPicBox below.
        hsb.Value = 0
        ' Maximum is the last picture index, so 12 pictures give 11 and every scroll position is a
        ' valid start index.
        hsb.Maximum = objPictureArray.Length - 1
        g_objProcLog.write("DispPicBefore", "I", "スクロールバー最大値セット" & CStr(hsb.Maximum))

        '実際の画像表示処理
        DispPicBox()
        ' Setting the fields above raises change events, such as txtGroupTextChange, that mark the
        ' group changed, so the flag is cleared only after all fields are filled and drawn.
        blnPicGroupUpdate = False
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    画像表示処理（表示位置から５枚をピクチャーボックスに表示）
    '   戻り値      なし
    '---------------------------------------------------------------------------------------------
    Private Sub DispPicBox()
        ' Draws the strip from intCurrentIdx: slot i shows objPictureArray(intCurrentIdx + i) when
        ' that index exists and clears itself otherwise. With 7 pictures, five slots and
        ' intCurrentIdx 4, slots 0 to 2 show pictures 4 to 6, and slots 3 and 4 are cleared and
        ' disabled.
        Dim strPath As String
        Dim blnExists As Boolean
        g_objProcLog.write("DispPicBox", "I", "■画像表示処理開始：" & CStr(intCurrentIdx))

        ' コントロールへの値の設定で変更ありとしないためのフラグ
        blnDispPicProc = True
        For i As Integer = 0 To picbox.Length - 1
            ' A slot holds a picture only when an array is loaded, the start index is non-negative
            ' and the index falls within the array.
            blnExists = objPictureArray IsNot Nothing AndAlso intCurrentIdx >= 0 AndAlso intCurrentIdx + i <= objPictureArray.Length - 1
            If blnExists Then
                With objPictureArray(intCurrentIdx + i)
                    label(i).Text = Path.GetFileName(.PictureId)
                    If .TalkDate <> Nothing Then
                        label(i).Text &= " " & CStr(.TalkDate)
                    End If
                    textbox(i).Text = .Comment
                    cmbDispMethodArray(i).SelectedIndex = CInt(.DispMethod)
                    ' Angle is stored in degrees and the combo has one entry per quarter turn, so
                    ' integer division maps 0, 90, 180 and 270 to 0, 1, 2 and 3.
                    cmbAngleArray(i).SelectedIndex = .Angle \ 90
                    nudPrintCountArray(i).Value = .PrintCount
                    nudPrintCountArray(i).Text = CStr(.PrintCount)

                    ' プレビュー画像があればそれを表示する
                    strPath = Application.StartupPath & "/preview/" & .PreviewId & ".jpg"
                    ' The preview file, named by PreviewId in the preview folder under the program
                    ' folder, is preferred. When the id is empty or the file is missing, the file
                    ' named by PictureId is drawn instead.
                    If .PreviewId = "" OrElse Not File.Exists(strPath) Then
                        strPath = .PictureId
                    End If
                    objPicDraw(i).SetReadPic(strPath)
                    objPicDraw(i).Angle = .Angle
                    objPicDraw(i).DispMethod = .DispMethod
                End With
                ' HighSpeed is applied on every draw, so toggling chkHighSpeed takes effect at the
                ' next redraw.
                objPicDraw(i).HighSpeed = chkHighSpeed.Checked
                objPicDraw(i).DrawPicture()
            Else
                objPicDraw(i).SetClearPic()
                label(i).Text = ""
                textbox(i).Text = ""
            End If
            ' The edit controls are enabled only for slots that hold a picture, so an empty slot
            ' takes no input.
            textbox(i).Enabled = blnExists
            cmbDispMethodArray(i).Enabled = blnExists
            cmbAngleArray(i).Enabled = blnExists
            nudPrintCountArray(i).Enabled = blnExists
        Next
        blnDispPicProc = False

        ' Called after every redraw so the move buttons match the new position.
        Call ControlEnable()
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    前起動ボタンの制御
    '   戻り値      なし
    '   修正履歴    2009/06/21 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub ControlEnable()
        '初回起動時の処理(objPictureArrayが無い状態で実施するとエラーになる)
        If objPictureArray Is Nothing Then
            ' With no loaded group there is nothing to move through, so all four buttons are off.
            cmdMoveB1.Enabled = False
            cmdMoveN1.Enabled = False
            cmdMoveB5.Enabled = False
            cmdMoveN5.Enabled = False
            Exit Sub
        End If

        '次起動+1
        If intCurrentIdx <= 0 Then
            ' Each button is on only when its step stays inside the array. For 12 pictures
            ' (indexes 0 to 11) at index 3: -1 is on, +1 is on (3 < 11), -5 is off (3 <= 4) and +5
            ' is on (3 < 7).
            cmdMoveB1.Enabled = False
        Else
            cmdMoveB1.Enabled = True
        End If

        '前起動-1
        If intCurrentIdx >= objPictureArray.Length - 1 Then
            cmdMoveN1.Enabled = False
        Else
            cmdMoveN1.Enabled = True
        End If

        '次起動+5
        If intCurrentIdx <= 4 Then
            cmdMoveB5.Enabled = False
        Else
            cmdMoveB5.Enabled = True
        End If

        '前起動-5
        If intCurrentIdx >= objPictureArray.Length - 5 Then
            cmdMoveN5.Enabled = False
        Else
            cmdMoveN5.Enabled = True
        End If
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    コピー処理
    '   戻り値      なし
    '   修正履歴    2009/06/21 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub cmnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopy.Click
        ' Copies the picture under the context menu to the clipboard. The slot is the fourth
        ' character of the source control's name, read as a 1-based digit and added to hsb.Value.
        ' If that character is "2" and hsb.Value is 10, intIdx = 2 + 10 - 1 = 11. An index past
        ' hsb.Maximum, which the last slots reach near the end of the array, does nothing.
        Dim intIdx As Int16
        If objPictureArray Is Nothing Then
            Exit Sub
        End If

        intIdx = CShort(cmnu.SourceControl.Name.Substring(3, 1) + hsb.Value - 1)
        If intIdx > hsb.Maximum Then
            Exit Sub
        End If

        If objPictureArray(intIdx) IsNot Nothing Then
            If objPictureArray(intIdx).PictureId <> "" Then
                ' PictureId is opened here as the image file path. A copy goes to the clipboard, so
                ' the file is closed again.
                Using objFs As New System.IO.FileStream(objPictureArray(intIdx).PictureId, IO.FileMode.Open, IO.FileAccess.Read), _
                      objImage As System.Drawing.Image = System.Drawing.Image.FromStream(objFs, True)
                    Clipboard.SetDataObject(New Bitmap(objImage))
                End Using
            End If
        End If
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    パスコピー処理
    '   戻り値      なし
    '   修正履歴    2009/07/23 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub cmnuPathCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPathCopy.Click
        ' Uses the same slot arithmetic as cmnuCopy_Click, but puts the PictureId text itself, the
        ' file path, on the clipboard.
        Dim intIdx As Int16
        If objPictureArray Is Nothing Then
            Exit Sub
        End If

        intIdx = CShort(cmnu.SourceControl.Name.Substring(3, 1) + hsb.Value - 1)
        If intIdx > hsb.Maximum Then
            Exit Sub
        End If

        If objPictureArray(intIdx) IsNot Nothing Then
            If objPictureArray(intIdx).PictureId <> "" Then

                Clipboard.SetDataObject(objPictureArray(intIdx).PictureId)
            End If
        End If
    End Sub
#End Region
#Region "メニュー処理"
    '---------------------------------------------------------------------------------------------
    '   処理概要    ログイン処理
    '   戻り値      なし
    '   修正履歴    2009/06/14 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLogin.Click, _
                                                                                            cmdLogin.Click
        ' PicGroupUpdateCheck can cancel before the logon dialog opens. The screen is rebuilt only
        ' when the dialog reports a successful logon, so closing it without logging on changes
        ' nothing.
        Dim objFrm As New frmLogon

        If PicGroupUpdateCheck(False, False) = False Then
            Exit Sub
        End If
        'ログオンフォーム表示
        objFrm.ShowDialog(Me)

        'ログオンフラグがtrueになっていればフォーム制御（ログオン時の制御に）
        If objFrm.Logon = True Then
            FormCtrlReset(True, True)
        End If
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    ログアウト処理
    '   戻り値      なし
    '   修正履歴    2009/06/30 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuLogout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogout.Click
        If PicGroupUpdateCheck(False, False) = False Then
            Exit Sub
        End If
        ' With g_objLogonOwner cleared, private groups no longer pass the visibility condition in
        ' DispDateGroup; FormCtrlReset is then called as after a logon.
        g_objLogonOwner = Nothing
        FormCtrlReset(True, True)
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    アプリケーション終了処理
    '   戻り値      なし
    '   修正履歴    2009/06/14 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnd.Click
        If PicGroupUpdateCheck(False, False) = False Then
            Exit Sub
        End If
        ' The window closes only when PicGroupUpdateCheck allows it.
        Me.Close()
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    全生成_クリック
    '   戻り値      なし
    '   修正履歴    2009/07/01 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuMakePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMakePrev.Click
        If objCurrentGroup Is Nothing Then
            MsgBox("ｸﾞﾙｰﾌﾟが選択されていkません。", MsgBoxStyle.Exclamation, "プレビュー画像作成処理")
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        stbPanel3.Text = "ﾌﾟﾚﾋﾞｭｰ画像作成中・・・"
        ' Reloads the current group's pictures into objPictureArray, the same array the strip and
        ' the copy handlers read, and asks each picture to make its preview; DispPicBox then
        ' prefers those previews.
        objPictureArray = objCurrentGroup.GetPictureObjArray()
        For i As Long = 0 To objPictureArray.Length - 1
            objPictureArray(i).MakePreviewPicture()
        Next
        Cursor.Current = Cursors.Default
        stbPanel3.Text = "ﾌﾟﾚﾋﾞｭｰ作成完了"
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    全削除_クリック
    '   戻り値      なし
    '   修正履歴    2009/07/01 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuDeletePrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeletePrev.Click
        '削除
        If objCurrentGroup Is Nothing Then
            MsgBox("ｸﾞﾙｰﾌﾟが選択されていkません。", MsgBoxStyle.Exclamation, "プレビュー画像削除処理")
            Exit Sub
        End If
        ' Reloads objPictureArray and asks each picture to delete its preview; DispPicBox then
        ' falls back to each picture's own file.
        objPictureArray = objCurrentGroup.GetPictureObjArray()
        For i As Long = 0 To objPictureArray.Length - 1
            objPictureArray(i).DeletePreview()
        Next
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    印刷_クリック
    '   戻り値      なし
    '   修正履歴    2009/07/01 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click, cmdPrint.Click
        If (objCurrentGroup Is Nothing) Then
            MsgBox("グループを選択してください。", MsgBoxStyle.Exclamation, "印刷")
            Exit Sub
        End If

        ' frmPrint is used through its default instance, so the group and the currently loaded
        ' picture array, in its current sort, are set before ShowDialog.
        frmPrint.PicGroup = objCurrentGroup
        frmPrint.PictureArray = objPictureArray
        frmPrint.ShowDialog(Me)
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    PDF_クリック
    '   戻り値      なし
    '   修正履歴    2009/07/17 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub cmdPdf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPdf.Click, mnuPdf.Click
        If (objCurrentGroup Is Nothing) Then
            MsgBox("グループを選択してください。", MsgBoxStyle.Exclamation, "ＰＤＦ出力")
            Exit Sub
        End If

        ' As with printing, the default frmPdf instance gets the current group and array before it
        ' is shown.
        frmPdf.PicGroup = objCurrentGroup
        frmPdf.PictureArray = objPictureArray
        frmPdf.ShowDialog(Me)
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    開く(フォルダ)_クリック
    '   戻り値      なし
    '   修正履歴    2009/07/01 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenFolder.Click
        If objCurrentGroup Is Nothing Then
            Exit Sub
        End If
        ' The folder is opened only if it exists; otherwise a message is shown.
        If Directory.Exists(objCurrentGroup.Path) Then
            ShellOpen(objCurrentGroup.Path)
        Else
            MsgBox("フォルダが見つかりません", MsgBoxStyle.Information, "フォルダを開く")
        End If
    End Sub
#End Region
#Region "その他"
    '---------------------------------------------------------------------------------------------
    '   処理概要    bigフォトモードボタン
    '   戻り値      なし
    '   修正履歴    2009/06/28 新規作成
    '---------------------------------------------------------------------------------------------

    Private Sub chkHighSpeed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHighSpeed.CheckedChanged
        ' Returns when g_objIni is not set yet, so a change made before then is not saved; the
        ' stored value is "1" or "0".
        If g_objIni Is Nothing Then Return

        If chkHighSpeed.Checked Then
            g_objIni.WriteIni("appset", "highspeed", "1")
        Else
            g_objIni.WriteIni("appset", "highspeed", "0")
        End If
    End Sub
#End Region
#Region "グループ処理"

    '---------------------------------------------------------------------------------------------
    '   処理概要    グループ削除
    '   戻り値      なし
    '   修正履歴    2009/06/28 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuDeleteGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteGroup.Click
        '本処理の実行。(履歴情報の登録は実施しない)
        Dim objList() As clsPicGroup
        ' After a Yes answer, deletes each loaded picture's data, then every group whose
        ' parent_group_id is this group's id, then the group itself and its list row. Groups
        ' listed by DispDateGroup have group_id equal to parent_group_id, so the parent query also
        ' returns the selected group.
        Dim objGroupList As clsObjList
        Dim objMyDb As New clsMyDb()

        If objCurrentGroup Is Nothing Then
            MsgBox("グループが選択されていません。", MsgBoxStyle.Exclamation, "グループ削除処理")
            Exit Sub
        End If
        If MsgBox("現在選択されているグループを削除します。", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "グループの削除処理") = MsgBoxResult.No Then
            '処理をキャンセル
            Exit Sub
        End If
        Cursor.Current = Cursors.WaitCursor
        stbPanel3.Text = "グループ削除中・・・"

        '各写真データの削除
        For i As Long = 0 To objPictureArray.Length - 1
            objPictureArray(i).DeleteData()
        Next i
        '子グループのグループIDを持つ子グループ（下位階層）の削除<システム上存在しない想定だが実施>
        objGroupList = New clsObjList
        objGroupList.Where = "parent_group_id='" & objMyDb.ReplaceStr(CStr(objCurrentGroup.GroupId)) & "'"
        objList = objGroupList.GetGroupList()
        For i As Integer = 0 To objList.Length - 1
            objList(i).Delete()
        Next i

        'グループの削除
        objCurrentGroup.Delete()
        'リストから削除
        lsvitemSelectLsv.Remove()
        ' Clearing lsvitemSelectLsv keeps DispPicBefore from recolouring the removed row.
        lsvitemSelectLsv = Nothing
        FormCtrlReset(False, True)
        Cursor.Current = Cursors.Default
        stbPanel3.Text = "グループ削除中完了"
    End Sub
#End Region
#Region "取り込み処理"
    '---------------------------------------------------------------------------------------------
    '   処理概要    取り込み処理
    '   戻り値      なし
    '   修正履歴    2009/06/14 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click, mnuImport.Click
        ' Works in this order: the guard, releasing the shown images, stopping auto import and
        ' waiting for its thread to end, removing unused groups, the import dialog, rebuilding the
        ' screen, then a new auto-import thread.
        Dim objImportFrm As New frmImport
        Dim i As Int16
        If Me.PicGroupUpdateCheck(False, False) = False Then
            Exit Sub
        End If

        For i = 0 To 4
            'PictureBoxに表示している写真をクリアする。(システム上で削除を行っても、開かれたままの為)
            If objPicDraw(i).image IsNot Nothing Then
                objPicDraw(i).SetClearPic()
            End If
        Next

        '自動取り込みクラスの停止
        '------------------------------------------------------------------------------------------------------
        If objAutoImport IsNot Nothing Then
            ' The background import is told to stop and has ended before unused groups are removed
            ' and the import dialog opens. AutoImportProc calls Invoke, so messages keep flowing.
            objAutoImport.ProcStop = True
            Do While thAutoImport.IsAlive
                Application.DoEvents()
            Loop
        End If


        '不要なグループデータの削除
        Call DeleteNoUseGroup()

        objImportFrm.ShowDialog(Me)

        '画面の再構築
        FormCtrlReset(True, True)

        '自動取り込み処理の再開（スレッドの設定）
        '------------------------------------------------------------------------------------------------------
        thAutoImport = New System.Threading.Thread(AddressOf AutoImportProc)
        ' A new Thread object is needed because a finished thread cannot be started again; it is
        ' started whether or not objAutoImport existed above.
        thAutoImport.Start()
    End Sub
#End Region
#Region "メンテナンス処理"
    '---------------------------------------------------------------------------------------------
    '   処理概要    メンテナンス処理(初期化)
    '   戻り値      なし
    '   修正履歴    2009/07/13 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuAllDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAllDelete.Click
        '管理者である事をチェック
        If g_objLogonOwner IsNot Nothing Then
            ' Only a logged-on owner with RootFlag may initialise; having nobody logged on and
            ' having a non-root owner each get their own message.
            If g_objLogonOwner.RootFlag = False Then
                MsgBox("初期化を実施する権限がありません。管理者権限で実施してください。", _
                        MsgBoxStyle.Exclamation, "エラー")
                Exit Sub
            End If
        Else
            MsgBox("管理者権限を持つユーザにログオンしてから実施してください。", _
                    MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End If

        '本当に削除するか確認(１度目)
        If MsgBox("初期化処理を実行すると画像データは全て削除されます。よろしいですか。", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question) = MsgBoxResult.Yes Then

            '本当に削除するか確認(２度目)
            If MsgBox("本当によろしいですか。", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                ' Auto import is stopped, and has ended, only once deleting is confirmed, so a
                ' refused or cancelled initialisation leaves it running.
                If objAutoImport IsNot Nothing Then
                    objAutoImport.ProcStop = True
                    Do While thAutoImport.IsAlive
                        Application.DoEvents()
                    Loop
                End If

                Cursor.Current = Cursors.WaitCursor
                stbPanel3.Text = "初期化中・・・"
                Dim objPicArr() As clsPicture
                Dim objList() As clsPicGroup
                Dim objListObj As clsObjList

                'Where条件がスルーされてNothingするとしている物をチェックしている
                objListObj = New clsObjList
                ' An empty Where fetches every group. For each group, its pictures' data is
                ' deleted before the group itself.
                objListObj.Where = ""
                objList = objListObj.GetGroupList()

                'DB上の全てのグループの情報を取得

                For i As Long = 0 To objList.Length - 1
                    objPicArr = objList(i).GetPictureObjArray
                    For j As Long = 0 To objPicArr.Length - 1
                        objPicArr(j).DeleteData()
                    Next
                    'グループの削除
                    objList(i).Delete()
                Next

                ' The completion message is shown before the cursor and the status text are reset.
                MsgBox("初期化処理を完了しました。", MsgBoxStyle.OkOnly, "初期化")

                Cursor.Current = Cursors.Default
                stbPanel3.Text = "初期化完了"

                'メニューなどの使用不可条件を設定する
                FormCtrlReset(True, True)
            End If
        End If
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    メンテナンス処理
    '   戻り値      なし
    '   修正履歴    2009/07/13 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub mnuMente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMente.Click
        ' Guarded like the other dialogs; once the maintenance dialog closes, the screen is
        ' rebuilt.
        Dim objMenFrm As New frmMente

        If Me.PicGroupUpdateCheck(False, False) = False Then
            Exit Sub
        End If
        objMenFrm.ShowDialog(Me)

        '画面の再構築
        FormCtrlReset(True, True)
    End Sub
#End Region
#Region "グループ登録処理"
    '---------------------------------------------------------------------------------------------
    '   処理概要    登録ボタンクリック
    '   戻り値      なし
    '   修正履歴    2009/06/12 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub cmdGroupUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGroupUpdate.Click

        ' The button only calls GroupUpdate.
        GroupUpdate()

    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    テキスト変更処理
    '   戻り値      なし
    '   修正履歴    2009/06/12 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub txtGroupTextChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged
        ' Any edit of the group name marks the group changed, including the fill done by
        ' DispPicBefore, which clears the flag afterwards.
        blnPicGroupUpdate = True
    End Sub

    '---------------------------------------------------------------------------------------------
    '   処理概要    日付の数値以外の変換処理処理
    '   戻り値      なし
    '   修正履歴    2009/06/12 新規作成
    '---------------------------------------------------------------------------------------------
    Private Sub txtYMD_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.LostFocus
        ' Marks the group changed on every focus loss, even when the text is unchanged. Eight
        ' digits get slashes: "12345678" becomes "1234/5678", then "1234/56/78". The second insert
        ' is at 7 because the first slash shifted the text. Other non-empty text that is not a
        ' date only raises a message and is kept as typed.
        Dim txt As TextBox
        txt = CType(sender, TextBox)
        blnPicGroupUpdate = True

        '8桁の場合、日付に変換
        If IsNumeric(txt.Text) And txt.Text.Length = 8 Then

            txt.Text = txt.Text.Insert(4, "/")
            txt.Text = txt.Text.Insert(7, "/")

        ElseIf IsDate(txt.Text) = False Then
            '数値以外（Eenter以外）
            If txt.Text = "" Then
            Else
                'エラー処理
                MsgBox("日付の形式が不正です。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "エラー")
            End If
        End If
    End Sub
#End Region

End Class

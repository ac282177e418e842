' Handles editing of a five-slot picture strip on the main form and saving of the current picture
' group. Edits to slot N's comment, print count, display method or angle go straight into
' objPictureArray at intCurrentIdx + N - 1 and set blnPicGroupUpdate to mark unsaved changes.
' Those changes reach storage only through GroupUpdate, which PicGroupUpdateCheck calls after
' asking the user. Resize rescales the slots and gives each picture box back to its objPicDraw
' entry, and pic_Paint draws that entry's image. The text and combo handlers do nothing while
' objPictureArray is Nothing or blnDispPicProc is set.
Imports picmng.clsCommon
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.IO
Imports System.Windows.Forms.ListView
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'form controls


#Region "After Load"
    Private Sub txtComment_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtComment1.TextChanged, nudPrintCnt1.TextChanged, nudPrintCnt2.TextChanged, txtComment2.TextChanged, _
                nudPrintCnt3.TextChanged, txtComment3.TextChanged, nudPrintCnt4.TextChanged, txtComment4.TextChanged, _
                nudPrintCnt5.TextChanged, txtComment5.TextChanged

        ' Leaving early while blnDispPicProc is set stops the handler from treating programmatic
        ' control updates as user edits.
        If objPictureArray Is Nothing Or blnDispPicProc Then
            Exit Sub
        End If
        blnPicGroupUpdate = True

        Dim lngIdx As Long
        Dim objCtrl As Object
        Dim strItem As String

        ' Routing uses the first three letters of the control name: "txt" means a comment TextBox,
        ' and anything else is handled as a NumericUpDown print count.
        If sender.Name.ToString().Substring(0, 3) = "txt" Then
            objCtrl = CType(sender, TextBox)
            ' Slot N maps to picture intCurrentIdx + N - 1. For example, with intCurrentIdx = 6,
            ' txtComment3 edits picture 8.
            Select Case objCtrl.Name
                Case "txtComment1"
                    lngIdx = intCurrentIdx
                    strItem = "comment"
                Case "txtComment2"
                    lngIdx = intCurrentIdx + 1
                    strItem = "comment"
                Case "txtComment3"
                    lngIdx = intCurrentIdx + 2
                    strItem = "comment"
                Case "txtComment4"
                    lngIdx = intCurrentIdx + 3
                    strItem = "comment"
                Case "txtComment5"
                    lngIdx = intCurrentIdx + 4
                    strItem = "comment"
                Case Else
                    strItem = ""
                    MsgBox("エラーが発生しました。", MsgBoxStyle.Exclamation, "エラー")
            End Select
        Else
            objCtrl = CType(sender, NumericUpDown)
            Select Case objCtrl.Name
                Case "nudPrintCnt1"
                    lngIdx = intCurrentIdx
                    strItem = "printcount"
                Case "nudPrintCnt2"
                    lngIdx = intCurrentIdx + 1
                    strItem = "printcount"
                Case "nudPrintCnt3"
                    lngIdx = intCurrentIdx + 2
                    strItem = "printcount"
                Case "nudPrintCnt4"
                    lngIdx = intCurrentIdx + 3
                    strItem = "printcount"
                Case "nudPrintCnt5"
                    lngIdx = intCurrentIdx + 4
                    strItem = "printcount"
                Case Else
                    strItem = ""
                    MsgBox("エラーが発生しました。", MsgBoxStyle.Exclamation, "エラー")
            End Select
        End If

        ' Slots past the end of the array are empty. With 8 pictures (indexes 0 to 7) and
        ' intCurrentIdx = 6, box 3 gives index 8 and is ignored.
        If lngIdx > objPictureArray.Length - 1 Then
            Exit Sub
        End If

        Select Case strItem
            Case "comment"
                objPictureArray(lngIdx).Comment = CStr(objCtrl.Text)
            Case "printcount"
                ' Non-numeric text is rejected and cleared without touching the picture. Empty
                ' text is allowed and stored as a print count of 0.
                If Not IsNumeric(objCtrl.Text) And objCtrl.Text <> "" Then
                    MsgBox("数字を入力してください。", MsgBoxStyle.Exclamation, "入力エラー")
                    objCtrl.Text = ""
                    Exit Sub
                End If
                If objCtrl.Text = "" Then
                    objPictureArray(lngIdx).PrintCount = 0
                Else
                    objPictureArray(lngIdx).PrintCount = CInt(objCtrl.Text)
                End If
        End Select
        blnPicGroupUpdate = True
    End Sub

    Private Sub pic_dbclick(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles pic1.DoubleClick, pic2.DoubleClick, pic3.DoubleClick, pic4.DoubleClick, pic5.DoubleClick

        'Display original size picture dialog
        Dim frmPicUpObj As New frmUp
        Dim intPicBoxIdx As Short

        ' The box number is the fourth character of the name: "pic4" gives digit 4, which becomes
        ' zero-based slot 3.
        intPicBoxIdx = CInt((CStr(sender.name)).Substring(3, 1)) - 1
        If objPictureArray Is Nothing Then
            Exit Sub
        ElseIf (intPicBoxIdx + hsb.Value) > objPictureArray.Length - 1 Then
            Exit Sub
        End If
        ' The enlarged view gets the whole picture array and an absolute index, not just the
        ' visible slot.
        frmPicUpObj.CurrentIndex = intCurrentIdx + intPicBoxIdx
        frmPicUpObj.PictureArray = objPictureArray
        frmPicUpObj.ShowDialog(Me)
    End Sub

    Private Sub mnuPrintCntJoin_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles mnuInputPrintCnt.Click, mnuGroupJoin.Click

        If objCurrentGroup Is Nothing Then
            Exit Sub
        End If

        Dim frmInputObj As frmInput
        Dim objList As clsObjList
        Dim objGroupArray() As clsPicGroup
        Dim lngIdx As Long
        Dim intIdx, intGroupIdx, intItemIdx As Integer

        ' Both menu items share this handler and are told apart by the sender's name.
        Select Case sender.Name
            Case "mnuInputPrintCnt"
                blnPicGroupUpdate = True
                frmInputObj = New frmInput("print_count")
                frmInputObj.Group = objCurrentGroup
                frmInputObj.ShowDialog(Me)
                If frmInputObj.ResultOk Then
                    ' The entered count is applied to every picture in the group, not only the
                    ' five on screen. The NumericUpDown controls are then set to match.
                    For lngIdx = 0 To objPictureArray.Length - 1
                        objPictureArray(lngIdx).PrintCount = CInt(frmInputObj.InputValue)
                    Next
                    For intIdx = 0 To nudPrintCountArray.Length - 1
                        nudPrintCountArray(intIdx).Value = CInt(frmInputObj.InputValue)
                    Next
                End If
            Case "mnuGroupJoin"
                frmInputObj = New frmInput("group_join")
                frmInputObj.Group = objCurrentGroup
                frmInputObj.ShowDialog(Me)
                If frmInputObj.ResultOk Then
                    ' The join writes to storage straight away, so the user must confirm it even
                    ' though nothing else is being saved.
                    If MsgBox("グループの結合は保存ボタンを押さなくても反映されますが、よろしいですか。", MsgBoxStyle.YesNo, _
                              "グループ結合") = MsgBoxResult.Yes Then
                        objList = New clsObjList
                        ' Single quotes in the entered group id are doubled so the value stays
                        ' inside the SQL string literal of the filter.
                        objList.Where = "parent_group_id = '" + Replace(frmInputObj.InputValue, "'", "''") + "'"
                        objGroupArray = objList.GetGroupList()
                        For intGroupIdx = 0 To objGroupArray.Length - 1
                            ' Each matched group is moved under the current group, given status
                            ' "C" and saved at once with Update().
                            objGroupArray(intGroupIdx).ParentGroupId = objCurrentGroup.GroupId
                            objGroupArray(intGroupIdx).Status = "C"
                            objGroupArray(intGroupIdx).Update()
                            ' Removes the list-view row whose first column holds the joined
                            ' group's id. Exit For is needed because removing a row shifts the
                            ' later rows, while the loop bound was fixed when the loop started.
                            For intItemIdx = 0 To lsvDateGroup.Items.Count - 1
                                If lsvDateGroup.Items(intItemIdx).SubItems(0).Text = objGroupArray(intGroupIdx).GroupId Then
                                    lsvDateGroup.Items.Remove(lsvDateGroup.Items(intItemIdx))
                                    Exit For
                                End If
                            Next
                        Next
                        ' After all joined groups are saved and their rows removed,
                        ' DispPicBefore(True) refreshes the display.
                        DispPicBefore(True)
                    End If
                End If
        End Select
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' The manual is looked up only in the application's startup folder. When it is absent, a
        ' message is shown and nothing is opened.
        If Not File.Exists(Application.StartupPath + "\マニュアル.pdf") Then
            MsgBox("ヘルプファイルが存在しません。", MsgBoxStyle.Exclamation, "ヘルプ表示")
            Exit Sub
        End If
        Try
            ShellOpen(Application.StartupPath + "\マニュアル.pdf")
        Catch ex As Exception
            MsgBox("ヘルプ表示エラー", MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    Private Sub cmbDispMethodAngle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cmbDispMethod1.SelectedIndexChanged, cmbAngle1.SelectedIndexChanged, cmbAngle2.SelectedIndexChanged, _
                cmbDispMethod2.SelectedIndexChanged, cmbAngle3.SelectedIndexChanged, cmbDispMethod3.SelectedIndexChanged, _
                cmbAngle4.SelectedIndexChanged, cmbDispMethod4.SelectedIndexChanged, cmbAngle5.SelectedIndexChanged, _
                cmbDispMethod5.SelectedIndexChanged

        Dim intBoxIdx As Integer
        Dim lngIdx As Long
        Dim cmbObj As ComboBox = CType(sender, ComboBox)

        If objPictureArray Is Nothing Or blnDispPicProc Then
            Exit Sub
        End If
        blnPicGroupUpdate = True

        Dim strItem As String
        ' Each combo name gives a zero-based slot index and the property it edits. Unknown names
        ' leave strItem empty, so nothing is stored.
        Select Case cmbObj.Name
            Case "cmbDispMethod1"
                intBoxIdx = 0
                strItem = "dispmethod"
            Case "cmbDispMethod2"
                intBoxIdx = 1
                strItem = "dispmethod"
            Case "cmbDispMethod3"
                intBoxIdx = 2
                strItem = "dispmethod"
            Case "cmbDispMethod4"
                intBoxIdx = 3
                strItem = "dispmethod"
            Case "cmbDispMethod5"
                intBoxIdx = 4
                strItem = "dispmethod"
            Case "cmbAngle1"
                intBoxIdx = 0
                strItem = "angle"
            Case "cmbAngle2"
                intBoxIdx = 1
                strItem = "angle"
            Case "cmbAngle3"
                intBoxIdx = 2
                strItem = "angle"
            Case "cmbAngle4"
                intBoxIdx = 3
                strItem = "angle"
            Case "cmbAngle5"
                intBoxIdx = 4
                strItem = "angle"
            Case Else
                strItem = ""
                MsgBox("エラーが発生しました。", MsgBoxStyle.Exclamation, "エラー")
        End Select

        lngIdx = intCurrentIdx + intBoxIdx
        If lngIdx > objPictureArray.Length - 1 Then
            Exit Sub
        End If

        Select Case strItem
            Case "dispmethod"
                ' The display method is stored as the combo's selected index converted to text,
                ' such as "2", not as the item's caption.
                objPictureArray(lngIdx).DispMethod = CStr(cmbObj.SelectedIndex)
            Case "angle"
                ' The angle comes from the item text with the "度" suffix removed, so "90度" is
                ' stored as 90.
                objPictureArray(lngIdx).Angle = CInt(cmbObj.SelectedItem.ToString().Replace("度", ""))
        End Select

        ' The slot's drawer has its image cleared, takes the new angle and method, and is redrawn
        ' straight away. The other slots are not touched.
        objPicDraw(intBoxIdx).image = Nothing
        objPicDraw(intBoxIdx).Angle = objPictureArray(lngIdx).Angle
        objPicDraw(intBoxIdx).DispMethod = objPictureArray(lngIdx).DispMethod
        objPicDraw(intBoxIdx).DrawPicture()
    End Sub

    Private Sub cmbOwner_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cmbOwner.SelectedIndexChanged

        blnPicGroupUpdate = True
        ' An empty owner selection clears the name. Otherwise a clsOwner is built from the
        ' selected id to look up the display name.
        If cmbOwner.SelectedItem = "" Then
            txtOwnerName.Text = ""
        Else
            Dim objOwner As New clsOwner(CStr(cmbOwner.SelectedItem))
            txtOwnerName.Text = objOwner.OwnerName
        End If
    End Sub

    Private Sub chkHidden_Private_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles chkPrivate.CheckedChanged, chkHidden.CheckedChanged

        ' Toggling either flag only marks the group as changed. The flags are read from the check
        ' boxes when GroupUpdate saves.
        blnPicGroupUpdate = True
    End Sub

    Private Sub pic_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) _
        Handles pic1.Paint, pic2.Paint, pic3.Paint, pic4.Paint, pic5.Paint

        g_objProcLog.write("pic_Paint", "I", "■ピクチャーボックスPaint開始")
        Select Case sender.name
            Case "pic1"
                ' Nothing is drawn until the drawer has an image, and angles other than 0, 90, 180
                ' and 270 also draw nothing.
                If Not objPicDraw(0).image Is Nothing Then
                    Select Case objPicDraw(0).Angle
                        Case 0, 180
                            e.Graphics.DrawImage(objPicDraw(0).image, 0, 0, objPicDraw(0).DispPicWidth, objPicDraw(0).DispPicHeight)
                        ' At 90 or 270 degrees the drawn width and height swap. A 180x135 display
                        ' size is drawn 135 wide and 180 tall.
                        Case 90, 270
                            e.Graphics.DrawImage(objPicDraw(0).image, 0, 0, objPicDraw(0).DispPicHeight, objPicDraw(0).DispPicWidth)
                    End Select
                End If
            Case "pic2"
                If Not objPicDraw(1).image Is Nothing Then
                    Select Case objPicDraw(1).Angle
                        Case 0, 180
                            e.Graphics.DrawImage(objPicDraw(1).image, 0, 0, objPicDraw(1).DispPicWidth, objPicDraw(1).DispPicHeight)
                        Case 90, 270
                            e.Graphics.DrawImage(objPicDraw(1).image, 0, 0, objPicDraw(1).DispPicHeight, objPicDraw(1).DispPicWidth)
                    End Select
                End If
            Case "pic3"
                If Not objPicDraw(2).image Is Nothing Then
                    Select Case objPicDraw(2).Angle
                        Case 0, 180
                            e.Graphics.DrawImage(objPicDraw(2).image, 0, 0, objPicDraw(2).DispPicWidth, objPicDraw(2).DispPicHeight)
                        Case 90, 270
                            e.Graphics.DrawImage(objPicDraw(2).image, 0, 0, objPicDraw(2).DispPicHeight, objPicDraw(2).DispPicWidth)
                    End Select
                End If
            Case "pic4"
                If Not objPicDraw(3).image Is Nothing Then
                    Select Case objPicDraw(3).Angle
                        Case 0, 180
                            e.Graphics.DrawImage(objPicDraw(3).image, 0, 0, objPicDraw(3).DispPicWidth, objPicDraw(3).DispPicHeight)
                        Case 90, 270
                            e.Graphics.DrawImage(objPicDraw(3).image, 0, 0, objPicDraw(3).DispPicHeight, objPicDraw(3).DispPicWidth)
                    End Select
                End If
            Case "pic5"
                If Not objPicDraw(4).image Is Nothing Then
                    Select Case objPicDraw(4).Angle
                        Case 0, 180
                            e.Graphics.DrawImage(objPicDraw(4).image, 0, 0, objPicDraw(4).DispPicWidth, objPicDraw(4).DispPicHeight)
                        Case 90, 270
                            e.Graphics.DrawImage(objPicDraw(4).image, 0, 0, objPicDraw(4).DispPicHeight, objPicDraw(4).DispPicWidth)
                    End Select
                End If
        End Select
    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'Viewの大きさが変わるたびコントロールを再初期化する
        '＊ピクチャーボックス
        '＊テキストボックス
        '＊ラベル
        '＊スクロールバー

        If g_objProcLog Is Nothing Then
            ' Resize can fire before the process log exists. The layout is skipped until then.
            Exit Sub
        End If
        g_objProcLog.write("frmMain_ClientSizeChanged", "I", "MainFormSizeChanged X=" + CStr(Me.Size.Width) + _
                           " , Y=" + CStr(Me.Size.Height))
        '倍率計算
        Dim BasedOnWidth As Boolean
        Dim formRate As Single
        Dim formWidthRate As Single
        Dim formHeightRate As Single
        Dim intLeft As Int16
        Dim picboxStepWidth, picboxStepHeight As Int16
        Dim i As Int16
        Dim j As Int16

        ' The design size is 1000x730. Each ratio compares the current form size with it.
        formWidthRate = CSng(Me.Width / 1000.0)
        formHeightRate = CSng(Me.Height / 730.0)
        g_objProcLog.write("frmMain_ClientSizeChanged", "I", "倍率X：" + CStr(formWidthRate) + _
                           ",倍率Y：" + CStr(formHeightRate))

        ' The smaller ratio is used so the scaled strip fits both ways. At 1200x730 the ratios are
        ' 1.2 and 1.0, so 1.0 is used and the slots keep their size.
        If formWidthRate < formHeightRate Then
            BasedOnWidth = True '横がベース
            formRate = formWidthRate
        Else
            BasedOnWidth = False
            formRate = formHeightRate
        End If
        g_objProcLog.write("frmMain_ClientSizeChanged", "I", "倍率決定：" + CStr(formRate) _
                           + "ベースが横フラグ：" + CStr(BasedOnWidth))
        ' Steps are the growth beyond the 180x135 base. At formRate 1.5 the width step is 90 and
        ' the height step is 67.5, which CShort rounds to 68, giving 270x203 boxes.
        picboxStepWidth = CShort(180 * formRate - 180)
        picboxStepHeight = CShort(135 * formRate - 135)
        g_objProcLog.write("frmMain_ClientSizeChanged", "I", "増分幅" + CStr(picboxStepWidth) + _
                           "増分高さ" + CStr(picboxStepHeight))

        ' Columns start at x=40, and each next column moves right by one box width plus a 10-pixel
        ' gap. At formRate 1.5 the second column starts at 320.
        intLeft = 40
        For i = 0 To picbox.Length - 1
            picbox(i).Left = intLeft
            picbox(i).Width = 180S + picboxStepWidth
            picbox(i).Height = 135S + picboxStepHeight
            label(i).Left = intLeft
            ' The controls under each picture keep their design offsets (530, 570, 615, 638) and
            ' move down by the height step only.
            label(i).Top = 530S + picboxStepHeight
            label(i).Width = 180S + picboxStepWidth
            textbox(i).Left = intLeft
            textbox(i).Top = 570S + picboxStepHeight
            textbox(i).Width = 180S + picboxStepWidth
            lblHyouzi(i).Left = intLeft
            lblHyouzi(i).Top = 615S + picboxStepHeight
            cmbDispMethodArray(i).Left = 35S + intLeft
            cmbDispMethodArray(i).Top = 615S + picboxStepHeight
            cmbAngleArray(i).Left = 130S + intLeft
            cmbAngleArray(i).Top = 615S + picboxStepHeight
            lblInsatu(i).Left = intLeft
            lblInsatu(i).Top = 638S + picboxStepHeight
            nudPrintCountArray(i).Left = 35S + intLeft
            nudPrintCountArray(i).Top = 638S + picboxStepHeight
            intLeft = intLeft + picboxStepWidth + 10S + 180S
        Next
        hsb.Top = 658S + picboxStepHeight
        ' The scrollbar width is set to the distance from x=40 to the right edge of the last
        ' picture box.
        hsb.Width = picbox(picbox.Length - 1).Left + picbox(picbox.Length - 1).Width - 40

        g_objProcLog.write("frmMain_ClientSizeChanged", "I", "ピクチャーボックス再描画")
        For j = 0 To picbox.Length - 1
            ' Each drawer is given its picture box again and redrawn, so images follow the new box
            ' sizes.
            objPicDraw(j).PictureBox = picbox(j)
            objPicDraw(j).DrawPicture()
        Next
    End Sub

#End Region

#Region "Save"
    ''' <summary>
    ''' Returns True when there is no current group or the save finished. Returns False only when a
    ''' check fails, and then nothing has been written.
    ''' </summary>
    Private Function GroupUpdate() As Boolean
        If objCurrentGroup Is Nothing Then Return True

        ' A blank date is allowed and saved as Date.MinValue. Any other text must parse as a date.
        If txtDate.Text <> "" Then
            If Not IsDate(txtDate.Text) Then
                MsgBox("日付が不正です。", MsgBoxStyle.OkOnly, "エラー")
                Return False
            End If
        End If

        If txtGroupName.Text.Length > 50 Then
            MsgBox("グループ名は50文字までです。", MsgBoxStyle.OkOnly, "エラー")
            Return False
        End If

        Dim lngIdx As Long
        Dim intIdx As Int64
        ' All checks, including every picture's comment length, run before the first write. A
        ' failure therefore leaves the group and its pictures unchanged.
        For lngIdx = 0 To objPictureArray.Length - 1
            If objPictureArray(lngIdx).Comment.Length > 255 Then
                MsgBox("コメントは255文字までです。", MsgBoxStyle.OkOnly, "エラー")
                Return False
            End If
        Next

        ' 確認を通ってから保存中を表示する（確認で戻るときに保存中のまま残さない）
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        stbPanel3.Text = "保存中・・・"

        objCurrentGroup.GroupName = txtGroupName.Text
        objCurrentGroup.OwnerId = CStr(cmbOwner.SelectedItem)
        If txtDate.Text <> "" Then
            objCurrentGroup.GroupDate = CDate(txtDate.Text)
        Else
            objCurrentGroup.GroupDate = Date.MinValue
        End If
        objCurrentGroup.OwnerId = CStr(cmbOwner.SelectedItem)
        ' The private and hidden check boxes are stored as the strings "1" and "0".
        If chkPrivate.Checked Then
            objCurrentGroup.PrivateFlag = "1"
        Else
            objCurrentGroup.PrivateFlag = "0"
        End If
        If chkHidden.Checked Then
            objCurrentGroup.HiddenFlag = "1"
        Else
            objCurrentGroup.HiddenFlag = "0"
        End If
        objCurrentGroup.UpdateDate = Now
        ' The group row is saved first, then each picture's data in array order.
        objCurrentGroup.Update()

        For intIdx = 0 To objPictureArray.Length - 1
            objPictureArray(intIdx).UpdateData()
        Next

        ' A group saved as hidden loses its selected list-view row and lsvitemSelectLsv is
        ' cleared. The form is then reset with a second argument of True instead of False.
        If objCurrentGroup.HiddenFlag = "1" Then
            lsvitemSelectLsv.Remove()
            lsvitemSelectLsv = Nothing
            FormCtrlReset(False, True)
        Else
            FormCtrlReset(False, False)
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        stbPanel3.Text = "グループ情報保存完了"
        ' The unsaved-changes flag is cleared only after every write has run.
        blnPicGroupUpdate = False
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the caller may go on (changes saved, discarded or absent) and False when
    ''' it should stay on the current group.
    ''' </summary>
    Private Function PicGroupUpdateCheck(ByVal blnListViewUpdate As Boolean, ByVal blnDispUpdateManual As Boolean) As Boolean
        Dim blnDispUpdate As Boolean

        'Check Picture Group database update
        'if false then pic display is no needed 
        If blnDispUpdateManual = True Then
            'Manual update
            blnDispUpdate = True
        ElseIf Not objCurrentGroup Is Nothing Then

            ' Moving to a different group counts as a display change. With no list selection,
            ' blnDispUpdate stays False.
            If lsvDateGroup.SelectedItems.Count > 0 Then

                If objCurrentGroup.GroupId <> lsvDateGroup.SelectedItems(0).SubItems(0).Text Then
                    blnDispUpdate = True
                Else
                    blnDispUpdate = False
                End If

            End If
        End If

        'check data modify or action code(add, select)
        If blnPicGroupUpdate = True Then

            If Not objCurrentGroup Is Nothing Then
                ' The save prompt appears only when changes are pending and either the display is
                ' changing or the call is not for a list-view update. In any other case with
                ' pending changes and a group, no Return is reached and the function yields the
                ' default False.
                If blnDispUpdate = True Or blnListViewUpdate = False Then
                    Select Case MsgBox("グループ情報・画像情報の変更を保存しますか？", MsgBoxStyle.YesNoCancel, _
                               "保存確認")
                        Case MsgBoxResult.Yes
                            ' Answering Yes still returns False if GroupUpdate rejects the input,
                            ' so the user stays and can correct it.
                            If GroupUpdate() = False Then
                                Return False
                            Else
                                Return True
                            End If
                        Case MsgBoxResult.No
                            ' Answering No discards the pending edits in the sense that nothing is
                            ' saved. The caller may go on.
                            Return True
                        Case MsgBoxResult.Cancel
                            Return False
                    End Select
                End If
            Else
                Return True
            End If
        Else
            Return True
        End If

    End Function

#End Region

End Class

' Shows one picture at a time from an array of picture records: a scrollbar steps through them and
' a combo box picks the viewer size. The caller must set PictureArray and CurrentIndex before the
' form loads, because Load sizes the scrollbar from the array length and sets its value from the
' index. Scrollbar and size changes both end in DispPic. DispPic reads the file, scales it by the
' record's display method, turns it by its angle and keeps the result in bm for the Paint handler
' to redraw. The chosen size is saved to the ini settings and restored on the next load.
Imports System.IO

Public Class frmUp
    Private objPictureArray As clsPicture()
    ''' <summary>
    ''' Index into objPictureArray of the shown picture, read by DispPic, Paint, both copy menus and
    ''' the CurrentIndex property.
    ''' </summary>
    Private intCurrentPicture As Long
    ''' <summary>
    ''' Scaled and turned bitmap of the current picture, owned by the form; DispPic disposes the old
    ''' one before building the next, and Paint redraws from it.
    ''' </summary>
    Private bm As Bitmap


    Private Sub frmUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '=================================================================
        '機能    : ロード
        '戻り値  : なし
        '備考    : なし 
        '=================================================================
        cmbSize.Items.Add("1 : 320 X 240")
        cmbSize.Items.Add("2 : 640 X 480")
        cmbSize.Items.Add("3 : 800 X 600")
        cmbSize.Items.Add("4 : 960 X 720")
        cmbSize.Items.Add("5 : ウインドウサイズに合わせる")
        cmbSize.DropDownStyle = ComboBoxStyle.DropDownList

        Dim strWk As String
        ' The stored value is the 1-based item number that SetSize writes, so "3" selects index 2
        ' (800 X 600); no value selects index 1 (640 X 480). Changing SelectedIndex raises
        ' SelectedIndexChanged, which runs SetSize and so DispPic.
        strWk = g_objIni.ReadIni("appset", "upviewsize")

        If strWk = "" Then
            cmbSize.SelectedIndex = 1
        Else
            cmbSize.SelectedIndex = CInt(strWk) - 1
        End If

        hsb.Minimum = 0
        ' The last index is the maximum, so scrollbar values map one-to-one onto array indexes;
        ' setting Value raises ValueChanged only when it differs from the current value.
        hsb.Maximum = objPictureArray.Length - 1
        hsb.Value = intCurrentPicture

    End Sub


    Private Sub DispPic()
        '=================================================================
        '機能    : 画像表示
        '戻り値  : なし
        '備考    : なし 
        '=================================================================
        ' 読み込みに失敗したときに閉じるため Try の外で宣言する
        Dim objFs As System.IO.FileStream = Nothing
        Try
            'stream open 
            Dim objNewBm As Bitmap
            Dim objGr As Graphics
            Dim intHeight As Integer
            Dim intWidth As Integer
            Dim intWorkHeight As Integer
            Dim intWorkWidth As Integer


            ' 前の写真のビットマップを解放する（ファイルが無い写真の上に前の写真を描かない）
            If Not bm Is Nothing Then bm.Dispose() : bm = Nothing
            ' PictureId is used directly as the file path.
            If System.IO.File.Exists(objPictureArray(intCurrentPicture).PictureId) = True Then


                objFs = New System.IO.FileStream(objPictureArray(intCurrentPicture).PictureId, FileMode.Open, FileAccess.Read)

                objNewBm = Bitmap.FromStream(objFs, False, False)

                ' Width and height are swapped for 90 and 270 so that scaling works on the
                ' dimensions the picture has after it is turned.
                Select Case objPictureArray(intCurrentPicture).Angle
                    Case 0, 180
                        intWorkWidth = objNewBm.Width
                        intWorkHeight = objNewBm.Height
                    Case 90, 270
                        intWorkWidth = objNewBm.Height
                        intWorkHeight = objNewBm.Width
                End Select

                ' "0" stretches to the box, "1" fits the height and keeps the aspect ratio, "2"
                ' fits the width; for a 400x300 picture at angle 0 in a 640x480 box, "1" gives
                ' width 400 * (480 / 300) = 640 and height 480, with "/" dividing in floating
                ' point before the result is rounded to Integer.
                Select Case objPictureArray(intCurrentPicture).DispMethod
                    Case "0"
                        intWidth = picV.Width
                        intHeight = picV.Height
                    Case "1"
                        intWidth = intWorkWidth * (picV.Height / intWorkHeight) ' :%で幅
                        intHeight = picV.Height
                    Case "2"
                        intWidth = picV.Width
                        intHeight = intWorkHeight * (picV.Width / intWorkWidth) ' :%で高さ

                    Case Else
                        ' Any other value shows a message, and End then stops the whole
                        ' application.
                        MsgBox("表示方法取得失敗。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "エラー")
                        End
                End Select

                ' The scaled copy is independent of its source, so the source image and the file
                ' stream are released right after.
                bm = New Bitmap(objNewBm, intWidth, intHeight)

                objNewBm.Dispose()
                objFs.Close()
                objFs = Nothing

                'MakeAngle : 角度に応じて画像をたてよこ入れ替え
                Select Case objPictureArray(intCurrentPicture).Angle
                    Case 0
                        bm.RotateFlip(RotateFlipType.RotateNoneFlipNone)
                    Case 90
                        bm.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Case 180
                        bm.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Case 270
                        bm.RotateFlip(RotateFlipType.Rotate270FlipNone)
                End Select


                If bm Is Nothing Then Exit Try

                ' Draws at once on the box's surface; Paint repeats the same drawing whenever the
                ' box is invalidated.
                objGr = picV.CreateGraphics()
                If Not objGr Is Nothing Then objGr.Clear(picV.BackColor)


                Select Case objPictureArray(intCurrentPicture).Angle
                    Case 0, 180
                        objGr.DrawImage(bm, 0, 0, bm.Width, bm.Height)
                    Case 90, 270
                        objGr.DrawImage(bm, 0, 0, bm.Height, bm.Width)
                End Select
                objGr.Dispose()
            Else


                ' A missing file shows the embedded error image instead and leaves bm as Nothing,
                ' so Paint draws nothing over it.
                Dim objAsm As System.Reflection.Assembly
                objAsm = System.Reflection.Assembly.GetExecutingAssembly()


                Using objErrImage As Image = Bitmap.FromStream(objAsm.GetManifestResourceStream("picmng.errorpic.bmp"))
                    objNewBm = New Bitmap(objErrImage, 1024, 768)
                End Using

                If Not picV.Image Is Nothing Then picV.Image.Dispose()
                ' The previous Image is disposed first and replaced by a blank 1024x768 bitmap;
                ' the error picture itself is drawn on the surface, stretched to the box.
                picV.Image = New Bitmap(1024, 768)

                objGr = picV.CreateGraphics()
                objGr.DrawImage(objNewBm, 0, 0, picV.Width, picV.Height)

                objGr.Dispose()
                objNewBm.Dispose()

            End If
        Catch ex As System.Exception
            ' 壊れたファイルなど、表示できない写真はメッセージを出して続ける
            If Not objFs Is Nothing Then objFs.Close()
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "Error")
        End Try

        ' The counter is 1-based, so index 0 of 12 pictures reads "1/12"; it is updated even after
        ' an error.
        lblCurrent.Text = CStr(intCurrentPicture + 1) & "/" & objPictureArray.Length

    End Sub
    ''' <summary>
    ''' Has no body, so it returns the default Boolean value, False.
    ''' </summary>
    Public Shared Function dummy() As Boolean
        'ダミーマン
    End Function

    '=================================================================
    '機能    :スクロールバー変更イベント
    '戻り値  :なし
    '備考    :
    '=================================================================
    Private Sub hsb_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hsb.ValueChanged

        ' Because Minimum is 0, the scrollbar value is the array index itself.
        intCurrentPicture = hsb.Value
        DispPic()

    End Sub

    '=================================================================
    '機能    :初期表示用サイズに設定
    '戻り値  :なし
    '備考    : 
    '=================================================================
    Private Sub SetSize()

        ' The size number is the first character of the item text, so "3 : 800 X 600" gives 3, the
        ' same value written to the ini.
        Dim intNo As Int16

        ' No item is selected yet when the form resizes before Load has filled the combo box.
        If cmbSize.SelectedItem Is Nothing Then Exit Sub

        intNo = CInt(CStr(cmbSize.SelectedItem).Substring(0, 1))

        Select Case intNo
            Case 1
                picV.Width = 320
                picV.Height = 240
                g_objIni.WriteIni("appset", "upviewsize", "1")
            Case 2
                picV.Width = 640
                picV.Height = 480
                g_objIni.WriteIni("appset", "upviewsize", "2")
            Case 3
                picV.Width = 800
                picV.Height = 600
                g_objIni.WriteIni("appset", "upviewsize", "3")
            Case 4
                picV.Width = 960
                picV.Height = 720
                g_objIni.WriteIni("appset", "upviewsize", "4")
            Case 5
                ' Fills the form's client area from the box's position. The anchor keeps the box
                ' following later resizes.
                picV.Width = ClientSize.Width - picV.Location.X
                picV.Height = ClientSize.Height - picV.Location.Y
                ' Only item 5 sets this anchor.
                picV.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
                g_objIni.WriteIni("appset", "upviewsize", "5")

        End Select

        ' Each size change, including every form resize, rereads and rescales the picture from its
        ' file.
        DispPic()

    End Sub
    '=================================================================
    '機能    :サイズ設定コンボボックス変更イベント
    '戻り値  :なし
    '備考    : 表示用のピクチャーボックスのサイズを変更する
    '=================================================================
    Private Sub cmbSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSize.SelectedIndexChanged
        SetSize()
    End Sub

    Private Sub frmUp_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        ' Each resize therefore also rewrites the size setting in the ini.
        SetSize()

    End Sub


    '=================================================================
    '機能    :画像コピーイベント
    '戻り値  :なし
    '備考    : 
    '=================================================================
    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        ' Copies the full original file, not the scaled and turned view. A copy goes to the
        ' clipboard, so the file is closed again.
        Using objFs As New System.IO.FileStream(objPictureArray(intCurrentPicture).PictureId, FileMode.Open, FileAccess.Read), _
              objImage As Image = Bitmap.FromStream(objFs, True)
            ' The new Bitmap holds its own copy of the pixels, so the clipboard data remains valid
            ' after the stream and image are disposed.
            Clipboard.SetDataObject(New Bitmap(objImage))
        End Using

    End Sub
    '=================================================================
    '機能    :パスコピーイベント
    '戻り値  :なし
    '備考    : 
    '=================================================================
    Private Sub mnuPathCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPathCopy.Click

        ' Puts the file path as text on the clipboard, not the image.
        Clipboard.SetDataObject(objPictureArray(intCurrentPicture).PictureId)

    End Sub


    '=================================================================
    '機能    :表示時イベント
    '戻り値  :なし
    '備考    : 表示用のピクチャーボックスの描画イベント
    '=================================================================
    Private Sub picV_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picV.Paint

        ' bm is Nothing before the first successful load and after a missing file, so nothing is
        ' painted then.
        If Not bm Is Nothing Then

            Select Case objPictureArray(intCurrentPicture).Angle
                Case 0, 180
                    e.Graphics.DrawImage(bm, 0, 0, bm.Width, bm.Height)
                Case 90, 270
                    e.Graphics.DrawImage(bm, 0, 0, bm.Height, bm.Width)
            End Select

        End If

    End Sub

    '=================================================================
    '機能    :Indexプロパティ
    '戻り値  :なし
    '備考    : 
    '=================================================================
    Property CurrentIndex() As Long
        Get
            Return intCurrentPicture
        End Get

        Set(ByVal Value As Long)
            ' Setting the index does not redraw; it takes effect when Load assigns it to the
            ' scrollbar.
            intCurrentPicture = Value
        End Set
    End Property
    '=================================================================
    '機能    :pictureArrayプロパティ
    '戻り値  :なし
    '備考    : 
    '=================================================================
    Property PictureArray() As clsPicture()
        Get
            Return objPictureArray
        End Get

        Set(ByVal Value As clsPicture())
            ' Must be set before the form loads, since Load reads its Length and DispPic indexes
            ' into it.
            objPictureArray = Value
        End Set
    End Property




End Class

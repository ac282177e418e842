' Keeps one picture row in memory together with facts read from its image file. A new object gets
' its size and dates from GetPictureFile; an existing one is loaded by the ID constructor.
' InsertData and UpdateData both call DbDataSet first, so the strIns fields they join are current
' only right after that call. MakePreviewPicture assigns a preview number from the table maximum,
' saves it with UpdateData, and only then writes a 180 by 135 JPEG under the startup folder.
' DeletePreview removes that file and clears the ID in the row, and DeleteData runs DeletePreview
' before deleting the row.
Option Strict On
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Drawing
Imports System.Text
Imports System.Data
Imports System.Data.OleDb

''' <summary>
''' One row of the picture table, plus the size and dates read from the image file. The picture ID
''' doubles as the file path: GetPictureFile stores the path there and MakePreviewPicture reopens it
''' as a file. Every save rebuilds all twelve columns from the members through DbDataSet, so a
''' member never set is written in its blank form.
''' </summary>
Public Class clsPicture

    '########################################################################################
    '#
    '# メンバー変数
    '#
    '########################################################################################
    '******************************************************
    '画像ＩＤ
    '******************************************************
    Private strPictureId As String

    '******************************************************
    '縮小画像ＩＤ
    '******************************************************
    Private strPreviewId As String

    '******************************************************
    '幅
    '******************************************************
    Private intWidth As Short

    '******************************************************
    '高さ
    '******************************************************
    Private intHeight As Short

    '******************************************************
    '変更日時
    '******************************************************
    Private dateModify As Date

    '******************************************************
    '撮影日時
    '******************************************************
    Private dateTalk As Date

    '******************************************************
    '表示位相
    '******************************************************
    Private intAngle As Short

    '******************************************************
    '表示方法
    '******************************************************
    Private strDispMethod As String

    '******************************************************
    '印刷回数
    '******************************************************
    Private intPrintCount As Integer

    '******************************************************
    '状態
    '******************************************************
    Private strStatus As String

    '******************************************************
    'コメント
    '******************************************************
    Private strComment As String

    '******************************************************
    '画像グループ
    '******************************************************
    Private strGroupId As String

    '******************************************************
    '画像ＩＤ(挿入、更新用)
    '******************************************************
    Private strInsPictureId As String

    '******************************************************
    '縮小画像ＩＤ(挿入、更新用)
    '******************************************************
    Private strInsPreviewId As String

    '******************************************************
    '幅(挿入、更新用)
    '******************************************************
    Private strInsWidth As String

    '******************************************************
    '高さ(挿入、更新用)
    '******************************************************
    Private strInsHeight As String

    '******************************************************
    '変更日時(挿入、更新用)
    '******************************************************
    Private strInsModify As String

    '******************************************************
    '撮影日時(挿入、更新用)
    '******************************************************
    Private strInsTalk As String

    '******************************************************
    '表示位相(挿入、更新用)
    '******************************************************
    Private strInsAngle As String

    '******************************************************
    '表示方法(挿入、更新用)
    '******************************************************
    Private strInsDispMethod As String

    '******************************************************
    '印刷回数(挿入、更新用)
    '******************************************************
    Private strInsPrintCount As String

    '******************************************************
    '状態(挿入、更新用)
    '******************************************************
    Private strInsStatus As String

    '******************************************************
    'コメント(挿入、更新用)
    '******************************************************
    Private strInsComment As String

    '******************************************************
    '画像グループ(挿入、更新用)
    '******************************************************
    Private strInsGroupId As String

    '########################################################################################
    '#
    '# メンバープロパティ宣言
    '#
    '########################################################################################
    '******************************************************
    '画像ＩＤプロパティ
    '　説明：（使用上の制限等）
    '　　１．このプロパティへの書き込みは行うことは出来ません。
    '******************************************************
    Public ReadOnly Property PictureId() As String
        Get
            ' Only GetPictureFile and the ID constructor set this. UpdateData writes it as the new
            ' picture_id and also matches on it in the WHERE clause.
            Return strPictureId
        End Get
    End Property

    '******************************************************
    '縮小画像ＩＤプロパティ
    '******************************************************
    Public Property PreviewId() As String
        Get
            Return strPreviewId
        End Get
        Set(ByVal Value As String)
            ' MakePreviewPicture numbers a new preview only when this is blank, and DeletePreview
            ' builds the file name from it. Setting it by hand therefore points both methods at a
            ' different preview file.
            strPreviewId = Value
        End Set
    End Property

    '******************************************************
    '幅プロパティ
    '　説明：（使用上の制限等）
    '　　１．このプロパティへの書き込みは行うことは出来ません。
    '******************************************************
    Public ReadOnly Property Width() As Short
        Get
            ' Held as Short. A source image wider or taller than 32767 pixels makes the CShort in
            ' GetPictureFile throw before this is set.
            Return intWidth
        End Get
    End Property

    '******************************************************
    '高さプロパティ
    '　説明：（使用上の制限等）
    '　　１．このプロパティへの書き込みは行うことは出来ません。
    '******************************************************
    Public ReadOnly Property Height() As Short
        Get
            Return intHeight
        End Get
    End Property

    '******************************************************
    '変更日時プロパティ
    '　説明：（使用上の制限等）
    '　　１．このプロパティへの書き込みは行うことは出来ません。
    '******************************************************
    Public ReadOnly Property Modify() As Date
        Get
            ' Comes from the file's last write time, not from the image contents. It stays Nothing
            ' when reading that time throws.
            Return dateModify
        End Get
    End Property

    '******************************************************
    '撮影日時プロパティ
    '　説明：（使用上の制限等）
    '　　１．このプロパティへの書き込みは行うことは出来ません。
    '******************************************************
    Public ReadOnly Property TalkDate() As Date
        Get
            ' Only GetPictureFile sets this, from the image's EXIF data. An image without a
            ' parseable date leaves it at Nothing, which is saved as NULL.
            Return dateTalk
        End Get
    End Property

    '******************************************************
    '表示位相プロパティ
    '******************************************************
    Public Property Angle() As Integer
        Get
            Return intAngle
        End Get
        Set(ByVal Value As Integer)
            ' The Integer is narrowed with CShort. A value outside -32768 to 32767 throws
            ' OverflowException here, not at save time.
            intAngle = CShort(Value)
        End Set
    End Property

    '******************************************************
    '表示方法プロパティ
    '******************************************************
    Public Property DispMethod() As String
        Get
            Return strDispMethod
        End Get
        Set(ByVal Value As String)
            ' A blank value is saved as the unquoted 00; any other value is saved as quoted text
            ' with its quotes doubled.
            strDispMethod = Value
        End Set
    End Property

    '******************************************************
    '印刷回数プロパティ
    '******************************************************
    Public Property PrintCount() As Integer
        Get
            Return intPrintCount
        End Get
        Set(ByVal Value As Integer)
            ' Written as a bare number, so 0 and never set give the same stored value.
            intPrintCount = Value
        End Set
    End Property

    '******************************************************
    '状態プロパティ
    '******************************************************
    Public Property Status() As String
        Get
            Return strStatus
        End Get
        Set(ByVal Value As String)
            ' A blank status is written as the bare number 0, while a set status is written as
            ' quoted text.
            strStatus = Value
        End Set
    End Property

    '******************************************************
    'コメントプロパティ
    '******************************************************
    Public Property Comment() As String
        Get
            Return strComment
        End Get
        Set(ByVal Value As String)
            ' On save this goes through clsMyDb.ReplaceStr, and a blank comment becomes NULL.
            strComment = Value
        End Set
    End Property

    '******************************************************
    '画像グループプロパティ
    '******************************************************
    Public Property GroupId() As String
        Get
            Return strGroupId
        End Get
        Set(ByVal Value As String)
            ' Links the picture to a picgroup row. clsPicGroup.GetPictureObjArray finds pictures
            ' by this column.
            strGroupId = Value
        End Set
    End Property

    '########################################################################################
    '#
    '# コンストラクタ
    '#
    '########################################################################################
    Public Sub New(ByVal strPicId As String)
        'データベースから情報を取得
        '処理概要：
        '　１．メンバーを初期化する
        '　２．データベースから情報を取得する
        '　３．メンバーに再設定する
        'オブジェクト宣言
        Dim obj_db = New clsMyDb()
        Dim objDR As OleDbDataReader
        ' Set before the query, so when no row matches, the object still holds the requested ID
        ' and its other members stay at their type defaults.
        strPictureId = strPicId

        'データベースに接続
        obj_db.SetConnectionString = g_strConStr

        '情報をテーブルから取得
        objDR = obj_db.ExecSelectAuto("SELECT " + _
                                             "picture_id , " + _
                                             "preview_id ," + _
                                             "width , " + _
                                             "height , " + _
                                             "modify_date_time , " + _
                                             "talk_date_time ," + _
                                             "angle , " + _
                                             "disp_method , " + _
                                             "print_count , " + _
                                             "status ," + _
                                             "comment, group_id FROM picture WHERE picture_id='" + Replace(strPicId, "'", "''") + "'")
        ' Replace above doubles each single quote so the ID stays inside its quoted literal.
        ' 読み出しに失敗してもリーダーと接続は閉じる
        Try
            ' Only the first matching row is read, so picture_id is expected to identify one row.
            If (objDR.Read = True) Then
                If IsDBNull(objDR("preview_id")) Then
                    strPreviewId = ""
                Else
                    strPreviewId = CStr(objDR("preview_id"))
                End If
                ' width, height, angle, disp_method and print_count are converted without a null
                ' check, so a NULL in any of them makes the conversion throw. CShort also throws above
                ' 32767.
                intWidth = CShort(objDR("width"))
                intHeight = CShort(objDR("height"))
                If IsDBNull(objDR("modify_date_time")) Then
                    dateModify = Nothing
                Else
                    dateModify = CDate(objDR("modify_date_time"))
                End If
                If IsDBNull(objDR("talk_date_time")) Then
                    dateTalk = Nothing
                Else
                    dateTalk = CDate(objDR("talk_date_time"))
                End If
                intAngle = CShort(objDR("angle"))
                strDispMethod = CStr(objDR("disp_method"))
                intPrintCount = CInt(objDR("print_count"))
                If IsDBNull(objDR("comment")) Then
                    strComment = ""
                Else
                    strComment = CStr(objDR("comment"))
                End If
                ' status and group_id may be NULL and become "" (DbDataSet writes a blank group as
                ' NULL), so a loaded picture keeps both on its next save.
                strStatus = obj_db.Nvl(objDR("status"))
                strGroupId = obj_db.Nvl(objDR("group_id"))
            End If
        Finally
            objDR.Close()

            'データベースを閉じる
            obj_db.CloseDb()
        End Try

    End Sub
    ''' <summary>
    ''' strPictureId, strStatus and dateTalk are left at their defaults here. GetPictureFile sets
    ''' the ID and the capture date, and DbDataSet writes a blank status as 0.
    ''' </summary>
    Public Sub New()
        '初期化
        strPreviewId = ""          '縮小画像ＩＤ
        intWidth = 0                    '幅
        intHeight = 0                   '高さ
        dateModify = Nothing            '変更日時
        intAngle = 0                    '表示位相
        strDispMethod = ""              '表示方法
        intPrintCount = 0              '印刷回数
        strComment = ""                 'コメント
        strGroupId = ""                 '画像グループ
    End Sub

    '########################################################################################
    '#
    '# メソッド
    '#
    '########################################################################################
    '指定されたパスの画像ファイルの情報を取得する
    Public Sub GetPictureFile(ByVal strPath As String)

        ' The path becomes the ID before the image is opened, so the object holds the new ID even
        ' if FromFile throws.
        strPictureId = strPath

        ' Loaded from the file, not a stream: libgdiplus reads the EXIF property items only then.
        ' The image is disposed at End Using, also when reading it fails, which releases the file.
        Using img As Image = Image.FromFile(strPictureId)

            ' Both sides are narrowed to Short, so a side longer than 32767 pixels throws here.
            intHeight = CShort(img.Height)
            intWidth = CShort(img.Width)
            Try
                ' Any failure reading the file's time leaves Nothing, which is saved as NULL,
                ' rather than stopping the load.
                dateModify = New FileInfo(strPictureId).LastWriteTime
            Catch e As System.Exception
                dateModify = Nothing
            End Try
            '取得した画像の情報を代入
            Dim itemPic As PropertyItem
            Dim strTalk As String
            ' Every property item is scanned. If more than one item matches and parses, the last
            ' one sets dateTalk.
            For Each itemPic In img.PropertyItems
                ' Tag 0x9003 is the EXIF original date and time, and type 2 is ASCII text in the
                ' form YYYY:MM:DD hh:mm:ss followed by a null byte.
                If itemPic.Id = &H9003 And itemPic.Type = &H2 Then

                    strTalk = System.Text.Encoding.ASCII.GetString(itemPic.Value)
                    ' Trimming the trailing null bytes leaves only the text for IsDate and CDate.
                    strTalk = strTalk.Trim(ControlChars.NullChar)
                    ' Only the date colons at indexes 4 and 7 become slashes; the time colons
                    ' stay. YYYY:MM:DD hh:mm:ss becomes YYYY/MM/DD hh:mm:ss, which CDate can
                    ' parse. A string shorter than eight characters makes Substring throw.
                    If (strTalk.Substring(4, 1) = ":") Then
                        strTalk = strTalk.Remove(4, 1)
                        strTalk = strTalk.Insert(4, "/")
                    End If
                    If (strTalk.Substring(7, 1) = ":") Then
                        strTalk = strTalk.Remove(7, 1)
                        strTalk = strTalk.Insert(7, "/")
                    End If
                    ' A string that IsDate rejects leaves dateTalk as it was, rather than clearing
                    ' it.
                    If IsDate(strTalk) Then
                        dateTalk = CDate(strTalk)
                    End If
                End If

            Next
        End Using
    End Sub
    '######################################################
    '＃　新規データ挿入メソッド
    '######################################################
    '処理概要：
    '　１．メンバーデータをデータベースに挿入する
    Public Sub InsertData()
        'オブジェクト宣言
        Dim obj_db = New clsMyDb(g_strConStr)
        'データセットメソッドを実行
        DbDataSet()

        '*************************
        'insert文字列の作成
        '*************************
        Dim strSql As String = ""
        ' INSERT without a column list, so the twelve values must follow the table's column order,
        ' with picture_id first and group_id last.
        strSql = "" + _
                            "INSERT INTO picture VALUES(" + _
                            strInsPictureId + "," + _
                            strInsPreviewId + "," + _
                            strInsWidth + "," + _
                            strInsHeight + "," + _
                            strInsModify + "," + _
                            strInsTalk + "," + _
                            strInsAngle + "," + _
                            strInsDispMethod + "," + _
                            strInsPrintCount + "," + _
                            strInsStatus + "," + _
                            strInsComment + "," + _
                            strInsGroupId + "" + _
                        ")"
        ' This method does not check for an existing row with the same picture_id before
        ' inserting.
        obj_db.ExecAuto(strSql)
    End Sub

    '######################################################
    '＃　データ更新メソッド
    '######################################################
    '処理概要：
    '　１．メンバーデータでデータベースを更新する
    Public Sub UpdateData()
        'オブジェクト宣言
        Dim obj_db = New clsMyDb(g_strConStr)

        'データセットメソッドを実行
        DbDataSet()

        '*************************
        'update文字列の作成
        '*************************
        Dim strSql As String = ""
        ' Every column is overwritten, so an object built with the parameterless constructor and
        ' only partly filled clears the other columns. A blank ID writes picture_id=NULL in SET
        ' but matches picture_id='' in WHERE.
        strSql = "" + _
                            "UPDATE picture SET " + _
                            "picture_id=" + strInsPictureId + "," + _
                            "preview_id=" + strInsPreviewId + "," + _
                            "width=" + strInsWidth + "," + _
                            "height=" + strInsHeight + "," + _
                            "modify_date_time=" + strInsModify + "," + _
                            "talk_date_time=" + strInsTalk + "," + _
                            "angle=" + strInsAngle + "," + _
                            "disp_method=" + strInsDispMethod + "," + _
                            "print_count=" + strInsPrintCount + "," + _
                            "status=" + strInsStatus + "," + _
                            "comment=" + strInsComment + "," + _
                            "group_id=" + strInsGroupId + " " + _
                        "WHERE picture_id='" + Replace(strPictureId, "'", "''") + "'"
        ' If no row matches, nothing changes, and this method does not check the number of
        ' affected rows.
        obj_db.ExecAuto(strSql)
    End Sub

    '######################################################
    '＃　データ削除メソッド
    '######################################################
    '処理概要：
    '　１．メンバーデータに該当するデータをデータベースから削除する
    Public Sub DeleteData()
        'プレビュー削除
        DeletePreview()
        'オブジェクト宣言
        Dim obj_db = New clsMyDb(g_strConStr)
        ' DeletePreview has already run UpdateData, so the row is saved once more with a NULL
        ' preview_id just before it is deleted.
        obj_db.ExecAuto("DELETE FROM picture WHERE picture_id='" + Replace(strPictureId, "'", "''") + "'")
    End Sub

    '######################################################
    '＃　プレビュー削除メソッド
    '######################################################
    '処理概要：
    '　１．メンバーデータに該当するプレビューを削除する
    Public Sub DeletePreview()
        ' The file name uses the same pattern as MakePreviewPicture, so only a preview made under
        ' the current startup folder is found.
        Dim strPath As String
        'IDからプレビュー画像のパス取得
        If PreviewId <> "" Or PreviewId Is Nothing = False Then
            ' Same path pattern MakePreviewPicture writes: StartupPath\preview\<preview ID>.jpg.
            strPath = System.Windows.Forms.Application.StartupPath + "\preview\" + _
            strPreviewId + ".jpg"
            If File.Exists(strPath) Then
                File.Delete(strPath)
            End If
        End If
        ' Cleared even when no file existed. UpdateData then writes preview_id as NULL.
        strPreviewId = ""
        ' UpdateData saves every column from the current members, not just preview_id.
        UpdateData()
    End Sub

    '######################################################
    '＃　プレビュー作成メソッド
    '######################################################
    '処理概要：
    '　１．プレビュー画像を作成する
    Public Sub MakePreviewPicture()

        ' The preview ID is chosen and saved before any image work, so a failure below leaves the
        ' row with a preview ID but no file.
        Dim obj_db = New clsMyDb(g_strConStr)

        '縮小画像にＩＤがふられていない場合
        If strPreviewId = "" Then
            Dim intPreviewId As Long

            '縮小画像IDが存在した場合
            If IsDBNull(obj_db.DLookUp("picture", "MAX(preview_id)", "")) = False Then
                ' DLookUp runs twice, once to test for NULL and once to read the value. MAX is
                ' NULL only when no row has a preview_id. Example: when MAX is 0000000041, CInt
                ' gives 41 and the new ID is 42.
                intPreviewId = CInt(obj_db.DLookUp("picture", "MAX(preview_id)", "")) + 1
            Else '存在しない場合(縮小画像が作成されていない場合)
                intPreviewId = 1
            End If
            ' Padding to ten digits keeps text order equal to numeric order, so MAX over the
            ' stored strings still finds the highest number; 42 becomes 0000000042.
            strPreviewId = String.Format("{0:0000000000}", intPreviewId)
        End If

        'データベースにIDを記録
        UpdateData()

        'プレビューパスの作成
        '存在しない場合
        If IO.Directory.Exists(System.Windows.Forms.Application.StartupPath + "/preview") = False Then
            'ディレクトリを作成する
            IO.Directory.CreateDirectory(System.Windows.Forms.Application.StartupPath + "/preview")
        End If
        ' GDI+ takes the path as it is, so "/" keeps it inside the folder created just above on
        ' every system.
        Dim strPreviewPath As String
        strPreviewPath = System.Windows.Forms.Application.StartupPath + _
                         "/preview/" + _
                         strPreviewId + ".jpg"

        ' The picture ID is opened as a file here. A path that cannot be read makes this
        ' constructor throw before the Try, after the preview ID has already been saved.
        Dim fs As New FileStream(strPictureId, FileMode.Open, FileAccess.Read)
        Dim objPreviewImage As Image
        ' The target is a fixed 180 by 135 box, a 4:3 shape. DrawImage stretches the source to
        ' fill it whatever the source's own shape.
        objPreviewImage = New Bitmap(180, 135)
        Dim g As Graphics = Graphics.FromImage(objPreviewImage)
        Dim objSourceImage As Image = Nothing
        Try
            ' FromStream keeps reading from fs, so the stream must stay open until the source
            ' image is disposed in Finally.
            objSourceImage = System.Drawing.Image.FromStream(fs)
            g.DrawImage(objSourceImage, 0, 0, 180, 135)

            objPreviewImage.Save(strPreviewPath, System.Drawing.Imaging.ImageFormat.Jpeg)
        Finally
            ' 読み込みや保存に失敗しても、元画像、ビットマップ、ファイルを解放する
            If objSourceImage IsNot Nothing Then objSourceImage.Dispose()
            objPreviewImage.Dispose()
            g.Dispose()
            fs.Close()
        End Try
    End Sub
    '######################################################
    '＃　プライベートデータセットメソッド
    '######################################################
    '処理概要：
    '　１．メンバー変数に設定されたデータからデータベースに挿入するデータを作成する
    Private Sub DbDataSet()
        '*******************************************
        'Insert処理用に冗長データ作成
        '*******************************************
        'オブジェクト宣言
        Dim obj_db = New clsMyDb()
        '画像ＩＤ
        If strPictureId = "" Then
            'ブランク
            strInsPictureId = "NULL"
        Else
            '数字以外
            strInsPictureId = "'" + Replace(strPictureId, "'", "''") + "'"
        End If

        '縮小画像ID
        If strPreviewId = "" Then
            'ブランク
            strInsPreviewId = "NULL"
        Else
            '数字
            strInsPreviewId = "'" + Replace(strPreviewId, "'", "''") + "'"
        End If

        '幅
        strInsWidth = CStr(intWidth)

        '高さ
        strInsHeight = CStr(intHeight)

        '変更日時
        If dateModify = Nothing Then
            ' NULL is written without quotes, so the column gets no value rather than text.
            strInsModify = "NULL"
        Else
            ' The #...# form is a date literal, written year first whatever the culture, so the
            ' database never reads the day as the month.
            strInsModify = "#" + dateModify.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#"
        End If
        '撮影日時
        If dateTalk = Nothing Then
            strInsTalk = "NULL"
        Else
            strInsTalk = "#" + dateTalk.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#"
        End If

        '表示位相
        If intAngle = 0 Then
            ' Angle is always written as a bare number, with 0 for an unset angle.
            strInsAngle = "0"
        Else
            strInsAngle = CStr(intAngle)
        End If

        '表示方法
        If strDispMethod = "" Then
            ' Written unquoted, so the database receives the number 00 rather than text, while a
            ' set value is quoted.
            strInsDispMethod = "00"
        Else
            strInsDispMethod = "'" + Replace(strDispMethod, "'", "''") + "'"
        End If

        '印刷回数
        If intPrintCount = 0 Then
            strInsPrintCount = "0"
        Else
            strInsPrintCount = CStr(intPrintCount)
        End If

        '状態
        If strStatus = "" Then
            ' Written as a bare 0, unlike clsPicGroup, which writes a blank status as quoted '0'.
            strInsStatus = "0"
        Else
            strInsStatus = "'" + Replace(strStatus, "'", "''") + "'"
        End If

        'コメント
        If strComment = "" Then
            strInsComment = "NULL"
        Else
            ' Comments go through clsMyDb.ReplaceStr instead of the Replace quote doubling used
            ' for the other text columns.
            strInsComment = "'" + obj_db.ReplaceStr(strComment) + "'"
        End If

        '画像グループ
        If strGroupId = "" Then
            strInsGroupId = "NULL"
        Else
            strInsGroupId = "'" + Replace(strGroupId, "'", "''") + "'"
        End If

    End Sub

End Class

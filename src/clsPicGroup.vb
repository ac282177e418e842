' Loads one picgroup row into an object, lets callers change it through the properties, and saves
' or removes it with SQL built by string concatenation. The one-argument constructor fills the
' members from a SELECT. DataInsert and Update first call DbDataSet, which turns each member into
' a ready SQL literal in the matching strIns field, and then join those fields into the statement.
' The strIns fields are only current right after DbDataSet has run. GetPictureObjArray goes from a
' group to its pictures and builds one clsPicture per matching picture_id, using a count query and
' then an ID query. Each public method that touches the database creates its own clsMyDb on
' g_strConStr.
Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' One row of the picgroup table. group_id is the key for Update and Delete, and DbDataSet rebuilds
''' every column from the members on each save.
''' </summary>
Public Class clsPicGroup
    'プライベートメンバー変数
    '######################################################
    '＃　画像グループＩＤ
    '######################################################
    '項目名：group_id
    Private strGroupId As String


    '######################################################
    '＃　物理パス
    '######################################################
    '項目名：path
    '処理概要：
    '　１．フォルダ
    Private strPath As String


    '######################################################
    '＃　親画像グループＩＤ
    '######################################################
    '項目名：parent_group_id
    '処理概要：
    '　１．親画像グループＩＤ
    Private strParentGroupId As String


    '######################################################
    '＃　画像グループ名
    '######################################################
    '項目名：group_name
    '処理概要：
    '　１．フォルダ
    Private strGroupName As String


    '######################################################
    '＃　画像グループ日付
    '######################################################
    '項目名：group_date
    Private dateGroupDate As Date


    '######################################################
    '＃　状態
    '######################################################
    '項目名：status
    Private strStatus As String


    '######################################################
    '＃　隠し制御
    '######################################################
    '項目名：hidden_flag
    Private strHiddenFlag As String


    '######################################################
    '＃　作成者ＩＤ
    '######################################################
    '項目名：owner_id
    Private strOwnerId As String


    '######################################################
    '＃　プライベート制御
    '######################################################
    '項目名：private_flag
    Private strPrivateFlag As String


    '######################################################
    '＃　コメント
    '######################################################
    '項目名：comment
    Private strComment As String


    '######################################################
    '＃　登録日
    '######################################################
    '項目名：create_date
    Private dateCreateDate As Date


    '######################################################
    '＃　更新日
    '######################################################
    '項目名：update_date
    Private dateUpdateDate As Date


    '######################################################
    '＃　ソート
    '######################################################
    Private strSort As String

    '######################################################
    '＃　画像グループＩＤプロパティ
    '######################################################
    Public Property GroupId() As String
        Get
            Return strGroupId
        End Get
        Set(ByVal Value As String)
            ' Update, Delete and GetPictureObjArray all key on this value. Changing it before
            ' Update points the UPDATE at another row; it does not rename this one.
            strGroupId = Value
        End Set
    End Property

    '######################################################
    '＃　物理パスプロパティ
    '######################################################
    Public Property Path() As String
        Get
            Return strPath
        End Get
        Set(ByVal Value As String)
            ' The one-argument constructor matches on path when its argument names an existing
            ' directory. DbDataSet always writes this value quoted, so even a blank path is saved
            ' as '' and never as NULL.
            strPath = Value
        End Set
    End Property

    '######################################################
    '＃　親画像グループＩＤプロパティ
    '######################################################
    Public Property ParentGroupId() As String
        Get
            Return strParentGroupId
        End Get
        Set(ByVal Value As String)
            ' A group whose parent_group_id equals its own group_id counts as top level.
            ' GetPictureObjArray takes a group's own pictures only in that case, and it also takes
            ' the pictures of child groups whose parent_group_id points here.
            strParentGroupId = Value
        End Set
    End Property

    '######################################################
    '＃　画像グループ名プロパティ
    '######################################################
    Public Property GroupName() As String
        Get
            Return strGroupName
        End Get
        Set(ByVal Value As String)
            strGroupName = Value
        End Set
    End Property

    '######################################################
    '＃　画像グループ日付プロパティ
    '######################################################
    Public Property GroupDate() As Date
        Get
            Return dateGroupDate
        End Get
        Set(ByVal Value As Date)
            ' Nothing is saved as NULL. Any other value is written as a year-first #yyyy/MM/dd
            ' HH:mm:ss# literal in the invariant culture.
            dateGroupDate = Value
        End Set
    End Property

    '######################################################
    '＃　状態プロパティ
    '######################################################
    Public Property Status() As String
        Get
            Return strStatus
        End Get
        Set(ByVal Value As String)
            ' An empty status is written as the quoted text '0' rather than NULL. Any other value
            ' is quoted with its single quotes doubled.
            strStatus = Value
        End Set
    End Property

    '######################################################
    '＃　隠し制御プロパティ
    '######################################################
    Public Property HiddenFlag() As String
        Get
            Return strHiddenFlag
        End Get
        Set(ByVal Value As String)
            ' Saved in the same way as Status: blank becomes '0', and anything else is quoted as
            ' given.
            strHiddenFlag = Value
        End Set
    End Property

    '######################################################
    '＃　作成者ＩＤプロパティ
    '######################################################
    Public Property OwnerId() As String
        Get
            Return strOwnerId
        End Get
        Set(ByVal Value As String)
            ' A blank owner is saved as NULL, and a NULL owner_id reads back as "". Loading and
            ' saving again therefore keeps the owner blank.
            strOwnerId = Value
        End Set
    End Property

    '######################################################
    '＃　プライベート制御プロパティ
    '######################################################
    Public Property PrivateFlag() As String
        Get
            Return strPrivateFlag
        End Get
        Set(ByVal Value As String)
            ' Blank is written as '0', like Status and HiddenFlag. The loading constructor reads
            ' this column without a null check.
            strPrivateFlag = Value
        End Set
    End Property

    '######################################################
    '＃　コメントプロパティ
    '######################################################
    Public Property Comment() As String
        Get
            Return strComment
        End Get
        Set(ByVal Value As String)
            ' On save this text goes through clsMyDb.ReplaceStr rather than the plain quote
            ' doubling used for the ID and flag columns. A blank comment clears the stored one to
            ' NULL.
            strComment = Value
        End Set
    End Property

    '######################################################
    '＃　登録日プロパティ
    '######################################################
    Public Property CreateDate() As Date
        Get
            Return dateCreateDate
        End Get
        Set(ByVal Value As Date)
            ' Nothing in this class stamps this date. DataInsert and Update write whatever it
            ' holds, so the caller must set it before saving, and an unset value becomes NULL.
            dateCreateDate = Value
        End Set
    End Property

    '######################################################
    '＃　更新日プロパティ
    '######################################################
    Public Property UpdateDate() As Date
        Get
            Return dateUpdateDate
        End Get
        Set(ByVal Value As Date)
            ' Like CreateDate, this is never filled in automatically on Update; the caller sets
            ' it.
            dateUpdateDate = Value
        End Set
    End Property

    '######################################################
    '＃　ソートプロパティ
    '######################################################
    Public Property Sort() As String
        Get
            Return strSort
        End Get
        Set(ByVal Value As String)
            ' Not a table column. Its text is appended after ORDER BY in GetPictureObjArray. Blank
            ' means modify_date_time, and that default is stored back here after the first call.
            strSort = Value
        End Set
    End Property

    'プライベート挿入、更新用メンバー
    '######################################################
    '＃　画像グループＩＤ(挿入、更新用メンバー)
    '######################################################
    '項目名：group_id
    Private strInsGroupId As String


    '######################################################
    '＃　物理パス(挿入、更新用)
    '######################################################
    '項目名：path
    '処理概要：
    '　１．フォルダ
    Private strInsPath As String


    '######################################################
    '＃　親画像グループＩＤ(挿入、更新用)
    '######################################################
    '項目名：parent_group_id
    '処理概要：
    '　１．親画像グループＩＤ
    Private strInsParentGroupId As String


    '######################################################
    '＃　画像グループ名(挿入、更新用)
    '######################################################
    '項目名：group_name
    '処理概要：
    '　１．フォルダ
    Private strInsGroupName As String


    '######################################################
    '＃　画像グループ日付(挿入、更新用)
    '######################################################
    '項目名：group_date
    Private strInsGroupDate As String


    '######################################################
    '＃　状態(挿入、更新用)
    '######################################################
    '項目名：status
    Private strInsStatus As String


    '######################################################
    '＃　隠し制御(挿入、更新用)
    '######################################################
    '項目名：hidden_flag
    Private strInsHiddenFlag As String


    '######################################################
    '＃　作成者ＩＤ(挿入、更新用)
    '######################################################
    '項目名：owner_id
    Private strInsOwnerId As String


    '######################################################
    '＃　プライベート制御(挿入、更新用)
    '######################################################
    '項目名：private_flag
    Private strInsPrivateFlag As String


    '######################################################
    '＃　コメント(挿入、更新用)
    '######################################################
    '項目名：comment
    Private strInsComment As String


    '######################################################
    '＃　登録日(挿入、更新用)
    '######################################################
    '項目名：create_date
    Private strInsCreateDate As String


    '######################################################
    '＃　更新日(挿入、更新用)
    '######################################################
    '項目名：update_date
    Private strInsUpdateDate As String

    '######################################################
    '＃　コンストラクタ
    '######################################################
    '処理概要：
    '　なし
    Public Sub New()
        'メンバー変数初期化
        strGroupId = ""     '画像グループＩＤ
        strPath = ""        '物理パス
        strParentGroupId = ""   '親画像グループＩＤ
        strGroupName = ""   '画像グループ名
        'グループ名未設定
        dateGroupDate = Nothing
        ' Status, hidden and private flags start as "0", the same value DbDataSet writes when one
        ' is blank.
        strStatus = "0"     '状態
        'グループ表示
        strHiddenFlag = "0"  '隠し制御
        'オーナーなし
        strOwnerId = ""    '作成者ＩＤ

        'プライベートデータとする
        strPrivateFlag = "0" 'プライベート制御
        strComment = ""     'コメント
        ' Nothing for a Date is DateTime.MinValue, which DbDataSet saves as NULL.
        dateCreateDate = Nothing '登録日
        dateUpdateDate = Nothing '更新日
        ' Sort starts blank, so the first GetPictureObjArray call orders by modify_date_time.
        strSort = ""        'ソート


    End Sub

    '######################################################
    '＃　コンストラクタ(画像グループＩＤでデータを読み込む)
    '######################################################
    '処理概要：
    '　１．受渡されたパスもしくは画像グループＩＤにしたがって
    '　　　データベースから情報を取得する
    Public Sub New(ByVal p_strGroupIdOrPath As String)

        ' If no row matches, Read returns False and every member keeps its type default. Strings
        ' are then Nothing rather than "", and Status and the flags are not "0" as they are after
        ' the parameterless constructor.
        Dim objRs As OleDbDataReader

        'マイデータベースオブジェクト
        Dim obj_db = New clsMyDb(g_strConStr)

        '*************************
        'select文字列の作成
        '*************************
        Dim strSql As String = "SELECT "
        ' The columns are named rather than selected with *, so the reads below by name do not
        ' depend on the table's column order.
        strSql = strSql + "group_id , "
        strSql = strSql + "path , "
        strSql = strSql + "parent_group_id , "
        strSql = strSql + "group_name , "
        strSql = strSql + "group_date , "
        strSql = strSql + "status , "
        strSql = strSql + "hidden_flag , "
        strSql = strSql + "owner_id , "
        strSql = strSql + "private_flag , "
        strSql = strSql + "comment , "
        strSql = strSql + "create_date , "
        ' update_date is the last column, so it has no trailing comma before the FROM clause added
        ' below.
        strSql = strSql + "update_date  "

        ' An argument that exists as a directory on this machine is matched against path. Anything
        ' else, including a folder that has since been removed, is matched against group_id.
        ' Example: an existing folder path gives WHERE path='<that path>', and "0001" gives WHERE
        ' group_id='0001'.
        If IO.Directory.Exists(p_strGroupIdOrPath) Then
            ' Replace doubles each single quote so the value stays inside its literal: it's
            ' becomes it''s.
            strSql = strSql & "FROM picgroup WHERE path='" + Replace(p_strGroupIdOrPath, "'", "''") + "'"
        Else
            strSql = strSql & "FROM picgroup WHERE group_id='" + Replace(p_strGroupIdOrPath, "'", "''") + "'"
        End If

        'レコード取得
        objRs = obj_db.ExecSelectAuto(strSql)

        ' 読み出しに失敗してもリーダーと接続は閉じる
        Try
            'データがある場合
            If objRs.Read = True Then
                ' group_id, path, status, hidden_flag and private_flag are read without a null check,
                ' so a NULL in any of them makes CStr throw. A blank parent_group_id, which DbDataSet
                ' writes as NULL, becomes "".
                strGroupId = CStr(objRs.Item("group_id"))           '画像グループＩＤ
                strPath = CStr(objRs.Item("path"))        '物理パス
                strParentGroupId = obj_db.Nvl(objRs.Item("parent_group_id"))  '親画像グループＩＤ

                ' NULL group_name, owner_id and comment become "", and DbDataSet writes "" back as
                ' NULL.
                If IsDBNull(objRs.Item("group_name")) Then
                    strGroupName = "" '画像グループ名
                Else
                    strGroupName = CStr(objRs.Item("group_name")) '画像グループ名
                End If

                If IsDBNull(objRs.Item("group_date")) Then
                    dateGroupDate = Nothing '画像グループ日付
                Else
                    dateGroupDate = CDate(objRs.Item("group_date")) '画像グループ日付
                End If

                strStatus = CStr(objRs.Item("status"))  '状態

                strHiddenFlag = CStr(objRs.Item("hidden_flag")) '隠し制御

                If IsDBNull(objRs.Item("owner_id")) Then
                    strOwnerId = "" '作成者ＩＤ
                Else
                    strOwnerId = CStr(objRs.Item("owner_id")) '作成者ＩＤ
                End If

                strPrivateFlag = CStr(objRs.Item("private_flag"))   'プライベート制御

                If IsDBNull(objRs.Item("comment")) Then
                    strComment = "" 'コメント
                Else
                    strComment = CStr(objRs.Item("comment")) 'コメント
                End If

                If IsDBNull(objRs.Item("create_date")) Then
                    dateCreateDate = Nothing    '登録日
                Else
                    dateCreateDate = CDate(objRs.Item("create_date")) '登録日
                End If

                If IsDBNull(objRs.Item("update_date")) Then
                    dateUpdateDate = Nothing    '更新日
                Else
                    dateUpdateDate = CDate(objRs.Item("update_date")) '更新日
                End If
            End If
        Finally
            ' objRs is assigned before the Try, so the Finally block can close it even when a CStr
            ' conversion above throws.
            objRs.Close()

            'データベースCLOSE
            obj_db.CloseDb()
        End Try
    End Sub

    '######################################################
    '＃　データ挿入メソッド
    '######################################################
    '処理概要：
    '　１．メンバー変数に設定されたデータでデータを挿入するためのデータをつくり
    '　　　データベースに挿入する
    Public Sub DataInsert()

        'メンバー変数に設定されているデータをデータベース挿入用データに置き換える
        DbDataSet()

        'マイデータベースオブジェクト生成
        Dim obj_db = New clsMyDb(g_strConStr)

        ' INSERT without a column list, so the twelve values must follow the table's column order,
        ' with group_id first and update_date last. A column added to picgroup needs a value added
        ' here in the same position.
        Dim strSql As String
        'クエリ作成
        strSql = "" + _
                            "INSERT INTO picgroup VALUES(" + _
                            " " + strInsGroupId + "" + _
                            "," + strInsPath + "" + _
                            "," + strInsParentGroupId + "" + _
                            "," + strInsGroupName + "" + _
                            "," + strInsGroupDate + "" + _
                            "," + strInsStatus + "" + _
                            "," + strInsHiddenFlag + "" + _
                            "," + strInsOwnerId + "" + _
                            "," + strInsPrivateFlag + "" + _
                            "," + strInsComment + "" + _
                            "," + strInsCreateDate + "" + _
                            "," + strInsUpdateDate + "" + _
                        ")"

        ' Each strIns value already carries its own quotes, NULL or # delimiters from DbDataSet,
        ' so no quoting is added in this method.
        obj_db.ExecAuto(strSql)

    End Sub

    '######################################################
    '＃　更新メソッド
    '######################################################
    '処理概要：
    '　１．メンバー変数に設定されているデータでデータの更新をおこなう
    Public Sub Update()

        'メンバー変数に設定されているデータをデータベース挿入用データに置き換える
        DbDataSet()

        'マイデータベースオブジェクト生成
        Dim obj_db = New clsMyDb(g_strConStr)

        ' Every column except group_id is overwritten from the members, so a member never loaded
        ' or set is written in its blank form. The WHERE clause uses strGroupId directly, with its
        ' quotes doubled, rather than strInsGroupId.
        Dim strSql As String
        'クエリ作成
        strSql = "" + _
                    "UPDATE picgroup SET " + _
                        "  path=" + strInsPath + "" + _
                        " ,parent_group_id=" + strInsParentGroupId + "" + _
                        " ,group_name=" + strInsGroupName + "" + _
                        " ,group_date=" + strInsGroupDate + "" + _
                        " ,status=" + strInsStatus + "" + _
                        " ,hidden_flag=" + strInsHiddenFlag + "" + _
                        " ,owner_id=" + strInsOwnerId + "" + _
                        " ,private_flag=" + strInsPrivateFlag + "" + _
                        " ,comment=" + strInsComment + "" + _
                        " ,create_date=" + strInsCreateDate + "" + _
                        " ,update_date=" + strInsUpdateDate + "" + _
                    " WHERE group_id='" + Replace(strGroupId, "'", "''") + "'"

        ' If no row has this group_id, the UPDATE changes nothing, and this method does not check
        ' the number of affected rows.
        obj_db.ExecAuto(strSql)

    End Sub

    '######################################################
    '＃　削除メソッド
    '######################################################
    '処理概要：
    '　１．メンバー変数に設定されている内容と一致しているデータを
    '　　　データベースから削除する
    Public Sub Delete()

        'マイデータベースオブジェクト生成
        Dim obj_db = New clsMyDb(g_strConStr)
        'レコード削除
        obj_db.ExecAuto("DELETE FROM picgroup WHERE group_id='" + Replace(strGroupId, "'", "''") + "'")

    End Sub

    '######################################################
    '＃　関連画像オブジェクト取得メソッド
    '######################################################
    '処理概要：
    '　１．画像グループＩＤから関連する画像オブジェクトを取得する
    Public Function GetPictureObjArray() As clsPicture()
        'ソートがブランクの場合
        If strSort = "" Then
            ' The default is stored in the member, not in a local variable, so the Sort property
            ' reads modify_date_time after this call.
            strSort = "modify_date_time"
        End If

        Dim objRs As OleDbDataReader
        Dim pic_array_cnt As Long
        Dim obj_db = New clsMyDb(g_strConStr)
        Dim obj_pic() As clsPicture
        Dim sql As String
        ' Counts pictures in two cases. Either the picture belongs to this group and this group is
        ' its own parent, or the picture belongs to a child group that is not its own parent and
        ' whose parent_group_id is this group_id. Example: if A has parent A and B has parent A,
        ' the pictures of A and B are counted for A. If A's parent were C, only B's pictures would
        ' count.
        sql = "SELECT COUNT(*) FROM picture pic WHERE EXISTS" +
        "(SELECT * FROM picgroup pg WHERE pic.group_id = pg.group_id AND pg.group_id = pg.parent_group_id AND pg.group_id='" + Replace(strGroupId, "'", "''") + "')" +
        "OR EXISTS" +
        "(SELECT * FROM picgroup pg WHERE pic.group_id = pg.group_id AND pg.group_id <> pg.parent_group_id AND pg.parent_group_id='" + Replace(strGroupId, "'", "''") + "')"

        objRs = obj_db.ExecSelectAuto(sql)
        If objRs.Read = True Then
            ' The count sizes the array below. If Read finds no row, pic_array_cnt keeps its
            ' default of 0.
            pic_array_cnt = CInt(objRs.Item(0))
        End If
        obj_db.CloseDb()
        ' The filter must stay identical to the count query, because the array is sized from that
        ' count and then filled row by row from this result.
        sql = "SELECT pic.picture_id FROM picture pic WHERE EXISTS" +
        "(SELECT * FROM picgroup pg WHERE pic.group_id = pg.group_id AND pg.group_id = pg.parent_group_id AND pg.group_id='" + Replace(strGroupId, "'", "''") + "')" +
        "OR EXISTS" +
        "(SELECT * FROM picgroup pg WHERE pic.group_id = pg.group_id AND pg.group_id <> pg.parent_group_id AND pg.parent_group_id='" + Replace(strGroupId, "'", "''") + "')" +
        "ORDER BY " + strSort

        objRs = obj_db.ExecSelectAuto(sql)
        ' This first Read moves onto row one. Each loop pass then reads the current row and
        ' advances, so the loop runs once per counted picture.
        objRs.Read()
        ' A count of 0 gives ReDim to -1, an empty array, so the loop body never runs. A count of
        ' 3 gives indexes 0 to 2.
        ReDim Preserve obj_pic(pic_array_cnt - 1)   'サイズを拡大する
        Dim num As Int16
        For num = 0 To obj_pic.Length - 1
            ' Each clsPicture constructor opens its own connection and selects its row, so one
            ' extra query runs per picture.
            obj_pic(num) = New clsPicture(CStr(objRs.Item(0)))
            objRs.Read()
        Next
        obj_db.CloseDb()
        ' The returned array is in strSort order and holds fully loaded clsPicture objects.
        GetPictureObjArray = obj_pic

    End Function

    '######################################################
    '＃　メンバー変数をデータベース実行用文字列に置き換えるメソッド
    '######################################################
    '処理概要：
    '　１．メンバー変数の値をデータベースで追加、更新を行なう場合
    '　　　に必要なデータに整形する。
    Private Sub DbDataSet()

        'オブジェクト宣言
        Dim obj_db = New clsMyDb()
        '******************************************************
        '画像グループＩＤ
        '******************************************************
        strInsGroupId = "'" + Replace(strGroupId, "'", "''") + "'"

        '******************************************************
        '物理パス
        '******************************************************
        strInsPath = "'" + Replace(strPath, "'", "''") + "'"


        '******************************************************
        '親画像グループＩＤ
        '******************************************************
        If strParentGroupId = "" Then
            'ブランク
            strInsParentGroupId = "NULL"
        Else
            '数字以外
            strInsParentGroupId = "'" + Replace(strParentGroupId, "'", "''") + "'"
        End If

        '******************************************************
        '画像グループ名
        '******************************************************
        If strGroupName = "" Then
            'ブランク
            strInsGroupName = "NULL"
        Else
            '数字以外
            strInsGroupName = "'" + obj_db.ReplaceStr(strGroupName) + "'"
        End If

        '******************************************************
        '画像グループ日付
        '******************************************************
        If dateGroupDate = Nothing Then
            'ブランク
            strInsGroupDate = "NULL"
        Else
            '数字以外
            strInsGroupDate = "#" + dateGroupDate.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#"
        End If

        '******************************************************
        '状態
        '******************************************************
        If strStatus = "" Then
            'ブランク
            strInsStatus = "'0'"
        Else
            '通常
            strInsStatus = "'" + Replace(strStatus, "'", "''") + "'"
        End If

        '******************************************************
        '隠し制御
        '******************************************************
        If strHiddenFlag = "" Then
            'ブランク
            strInsHiddenFlag = "'0'"
        Else
            '通常
            strInsHiddenFlag = "'" + Replace(strHiddenFlag, "'", "''") + "'"
        End If

        '******************************************************
        '作成者ＩＤ
        '******************************************************
        If strOwnerId = "" Then
            'ブランク
            strInsOwnerId = "NULL"
        Else
            '通常
            strInsOwnerId = "'" + Replace(strOwnerId, "'", "''") + "'"
        End If

        '******************************************************
        'プライベート制御
        '******************************************************
        If strPrivateFlag = "" Then
            'ブランク
            strInsPrivateFlag = "'0'"
        Else
            '通常
            strInsPrivateFlag = "'" + Replace(strPrivateFlag, "'", "''") + "'"
        End If

        '******************************************************
        'コメント
        '******************************************************
        If strComment = "" Then
            'ブランク
            strInsComment = "NULL"
        Else
            '通常
            strInsComment = "'" + obj_db.ReplaceStr(strComment) + "'"
        End If

        '******************************************************
        '登録日
        '******************************************************
        If dateCreateDate = Nothing Then
            'ブランク
            strInsCreateDate = "NULL"
        Else
            '通常
            strInsCreateDate = "#" + dateCreateDate.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#"
        End If

        '******************************************************
        '更新日
        '******************************************************
        If dateUpdateDate = Nothing Then
            'ブランク
            strInsUpdateDate = "NULL"
        Else
            '通常
            strInsUpdateDate = "#" + dateUpdateDate.ToString("yyyy/MM/dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture) + "#"
        End If
    End Sub

End Class

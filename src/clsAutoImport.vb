' Holds one row of the autoimport table, keyed by import_path, and writes it back. The path
' constructor loads the row through clsMyDb into the private fields. It turns the '1'/'0' flag
' columns into Booleans and a NULL owner_id into an empty string, and the properties then read and
' change those fields. Insert and Update first call DbDataSet to turn the fields into quoted SQL
' literals. Delete removes the row for the current ImportPath.
Imports System.Data.OleDb

''' <summary>
'''自動取込クラス
''' </summary>
''' <remarks></remarks>
Public Class clsAutoImport
    Private strImportPath As String
    Private strImportMethod As String
    Private strOwnerId As String
    Private strGroupNameMethod As String
    Private blnPreviewMakeFlag As Boolean
    Private blnImportedGrpCheck As Boolean
    Private blnGetDateFlag As Boolean
    ''' <summary>
    ''' These are the SQL literal forms of the fields above, rebuilt by DbDataSet on each Insert or
    ''' Update so they match the current property values.
    ''' </summary>
    Private strInsImportPath As String
    Private strInsImportMethod As String
    Private strInsOwnerId As String
    Private strInsGroupNameMethod As String
    Private strInsPreviewMakeFlag As String
    Private strInsImportedGrpCheck As String
    Private strInsGetDateFlag As String
    ''' <summary>
    ''' Starts a new, unsaved row with empty strings and all flags off, ready to be filled through
    ''' the properties and passed to Insert.
    ''' </summary>
    Public Sub New()
        strImportPath = ""
        strImportMethod = ""
        strOwnerId = ""
        strGroupNameMethod = ""
        blnPreviewMakeFlag = False
        blnImportedGrpCheck = False
        blnGetDateFlag = False
    End Sub
    ''' <summary>
    ''' Loads the row whose import_path equals the given path, with single quotes doubled so the
    ''' value stays one SQL string literal. If no row matches, the fields keep their type defaults
    ''' (Nothing strings, False flags) rather than the empty strings the other constructor sets.
    ''' </summary>
    Public Sub New(ByVal p_strImportPath As String)
        Dim cl_mydb As New clsMyDb
        Dim objDr As OleDbDataReader
        Dim strSQL As String

        'global 変数を設定
        cl_mydb.SetConnectionString = g_strConStr

        'SQL作成
        strSQL = "SELECT import_path , import_method ,owner_id , group_name_method , preview_make_flag , imported_grp_check ,get_date_flag FROM autoimport WHERE import_path='" + Replace(p_strImportPath, "'", "''") + "'"

        'SELECT実行
        objDr = cl_mydb.ExecSelectAuto(strSQL)
        If objDr.Read Then
            strImportPath = CStr(objDr("import_path"))
            strImportMethod = CStr(objDr("import_method"))
            ' owner_id may be NULL; it becomes an empty string here, which DbDataSet turns back
            ' into NULL on save.
            If IsDBNull(objDr("owner_id")) Then
                strOwnerId = ""
            Else
                strOwnerId = CStr(objDr("owner_id"))
            End If
            strGroupNameMethod = CStr(objDr("group_name_method"))
            ' The flag columns hold text, and only the value "1" counts as on; anything else, "0"
            ' included, gives False.
            If objDr("preview_make_flag") = "1" Then
                blnPreviewMakeFlag = True
            Else
                blnPreviewMakeFlag = False
            End If
            If objDr("imported_grp_check") = "1" Then
                blnImportedGrpCheck = True
            Else
                blnImportedGrpCheck = False
            End If
            If objDr("get_date_flag") = "1" Then
                blnGetDateFlag = True
            Else
                blnGetDateFlag = False
            End If
        End If

        objDr.Close()
        'Dbクローズ
        cl_mydb.CloseDb()
    End Sub
    ''' <summary>
    ''' No column names are given, so the VALUES list relies on the table's column order, from
    ''' import_path first to get_date_flag last.
    ''' </summary>
    Public Sub Insert()
        Dim cl_mydb As New clsMyDb(g_strConStr)
        Dim strSQL As String

        DbDataSet()

        strSQL = ""
        strSQL += "INSERT INTO autoimport VALUES("
        strSQL += strInsImportPath + ","
        strSQL += strInsImportMethod + ","
        strSQL += strInsOwnerId + ","
        strSQL += strInsGroupNameMethod + ","
        strSQL += strInsPreviewMakeFlag + ","
        strSQL += strInsImportedGrpCheck + ","
        strSQL += strInsGetDateFlag
        strSQL += ")"

        'INSERT実行
        cl_mydb.ExecAuto(strSQL)
    End Sub
    ''' <summary>
    ''' Rewrites every column except import_path, which is the key in the WHERE clause. Changing
    ''' ImportPath before Update therefore targets the row with the new path, not the one originally
    ''' loaded.
    ''' </summary>
    Public Sub Update()
        Dim cl_mydb As New clsMyDb(g_strConStr)
        Dim strSQL As String

        DbDataSet()

        strSQL = "UPDATE autoimport SET "
        strSQL += "import_method = " + strInsImportMethod + ","
        strSQL += "owner_id = " + strInsOwnerId + ","
        strSQL += "group_name_method = " + strInsGroupNameMethod + ","
        strSQL += "preview_make_flag = " + strInsPreviewMakeFlag + ","
        strSQL += "imported_grp_check = " + strInsImportedGrpCheck + ","
        strSQL += "get_date_flag = " + strInsGetDateFlag
        strSQL += " WHERE import_path = " + strInsImportPath

        'UPDATE実行
        cl_mydb.ExecAuto(strSQL)
    End Sub
    ''' <summary>
    ''' Deletes by the current ImportPath alone, so it does not call DbDataSet and quotes the path
    ''' inline the same way.
    ''' </summary>
    Public Sub Delete()
        Dim cl_mydb As New clsMyDb(g_strConStr)
        Dim strSQL As String

        strSQL = ""
        strSQL += "DELETE FROM autoimport WHERE import_path='" + Replace(strImportPath, "'", "''") + "'"

        'DELETE実行
        cl_mydb.ExecAuto(strSQL)
    End Sub
    ''' <summary>
    ''' Builds the literal text for each column. Strings are wrapped in single quotes with inner
    ''' quotes doubled, so ab'c becomes 'ab''c'. An empty owner becomes the bare word NULL, and each
    ''' flag becomes '1' or '0', matching what the path constructor reads back.
    ''' </summary>
    Private Sub DbDataSet()
        strInsImportPath = "'" + Replace(strImportPath, "'", "''") + "'"
        strInsImportMethod = "'" + Replace(strImportMethod, "'", "''") + "'"
        If strOwnerId = "" Then
            strInsOwnerId = "NULL"
        Else
            strInsOwnerId = "'" + Replace(strOwnerId, "'", "''") + "'"
        End If
        strInsGroupNameMethod = "'" + Replace(strGroupNameMethod, "'", "''") + "'"
        If blnPreviewMakeFlag = True Then
            strInsPreviewMakeFlag = "'1'"
        Else
            strInsPreviewMakeFlag = "'0'"
        End If
        If blnImportedGrpCheck = True Then
            strInsImportedGrpCheck = "'1'"
        Else
            strInsImportedGrpCheck = "'0'"
        End If
        If blnGetDateFlag = True Then
            strInsGetDateFlag = "'1'"
        Else
            strInsGetDateFlag = "'0'"
        End If
    End Sub

    Public Property ImportPath() As String
        Get
            Return strImportPath
        End Get
        Set(ByVal Value As String)
            strImportPath = Value
        End Set
    End Property
    Public Property ImportMethod() As String
        Get
            Return strImportMethod
        End Get
        Set(ByVal Value As String)
            strImportMethod = Value
        End Set
    End Property
    Public Property OwnerId() As String
        Get
            Return strOwnerId
        End Get
        Set(ByVal Value As String)
            strOwnerId = Value
        End Set
    End Property
    Public Property GroupNameMethod() As String
        Get
            Return strGroupNameMethod
        End Get
        Set(ByVal Value As String)
            strGroupNameMethod = Value
        End Set
    End Property
    Public Property PreviewMakeFlag() As Boolean
        Get
            Return blnPreviewMakeFlag
        End Get
        Set(ByVal Value As Boolean)
            blnPreviewMakeFlag = Value
        End Set
    End Property
    Public Property ImportedGrpCheck() As Boolean
        Get
            Return blnImportedGrpCheck
        End Get
        Set(ByVal Value As Boolean)
            blnImportedGrpCheck = Value
        End Set
    End Property
    Public Property GetDateFlag() As Boolean
        Get
            Return blnGetDateFlag
        End Get
        Set(ByVal Value As Boolean)
            blnGetDateFlag = Value
        End Set
    End Property

End Class

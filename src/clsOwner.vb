Imports System.Data.OleDb

''' <summary>
''' Holds one owner row. The key constructor loads it, and Insert, UpdateData and DeleteData write
''' it back through clsMyDb. Each of these first calls DbDataSet to turn the fields into quoted SQL
''' literals.
''' </summary>
Public Class clsOwner

    Dim strOwnerId As String
    Dim strOwnerName As String
    Dim strPassword As String
    Dim blnRootFlag As Boolean

    ''' <summary>
    ''' SQL literal forms of the fields, filled by DbDataSet and current only until a field changes.
    ''' </summary>
    Dim strInsOwnerId As String
    Dim strInsOwnerName As String
    Dim strInsPassword As String
    Dim strInsRootFlag As String

    ''' <summary>
    ''' Empty owner for Insert; RootFlag defaults to False.
    ''' </summary>
    Public Sub New()
        strOwnerId = ""
        strOwnerName = ""
        strPassword = ""
        blnRootFlag = False
    End Sub

    Public Sub New(ByVal p_strOwnerId As String)

        Dim objDr As OleDbDataReader
        Dim objMyDb As New clsMyDb

        ' These defaults remain when no row matches, so an unknown id yields an owner with an
        ' empty OwnerId.
        strOwnerId = ""
        strOwnerName = ""
        strPassword = ""
        blnRootFlag = False

        objMyDb.SetConnectionString = g_strConStr
        ' Single quotes in the id are doubled so the value stays inside the SQL string literal;
        ' ab'c is sent as 'ab''c'.
        objDr = objMyDb.ExecSelectAuto("SELECT owner_id , owner_name , owner_password , root_flag" & _
                                       " FROM owner" & _
                                       " WHERE owner_id='" & Replace(p_strOwnerId, "'", "''") & "'")

        If objDr.Read Then
            strOwnerId = objDr("owner_id")
            strOwnerName = objDr("owner_name")
            strPassword = objDr("owner_password")
            ' Only the text "1" gives True; "0" or any other value gives False.
            If objDr("root_flag") = "1" Then
                blnRootFlag = True
            Else
                blnRootFlag = False
            End If
        End If
        objDr.Close()

        ' Closes the connection that ExecSelectAuto left open.
        objMyDb.CloseDb()

    End Sub

    Public Sub Insert()

        Dim objMyDb As New clsMyDb(g_strConStr)
        Dim strSQL As String

        Call DbDataSet()

        strSQL = ""
        ' The values are listed without column names, so they must follow the owner table's column
        ' order: id, name, password, flag.
        strSQL = strSQL & "INSERT INTO owner VALUES("
        strSQL = strSQL & strInsOwnerId & ","
        strSQL = strSQL & strInsOwnerName & ","
        strSQL = strSQL & strInsPassword & ","
        strSQL = strSQL & strInsRootFlag
        strSQL = strSQL & ")"
        objMyDb.ExecAuto(strSQL)

    End Sub

    Public Sub UpdateData()

        Dim objMyDb As New clsMyDb(g_strConStr)
        Dim strSQL As String

        Call DbDataSet()

        strSQL = ""
        strSQL = strSQL & "UPDATE owner SET "
        strSQL = strSQL & " owner_name=" & strInsOwnerName & ","
        strSQL = strSQL & " owner_password=" & strInsPassword & ","
        strSQL = strSQL & " root_flag=" & strInsRootFlag
        ' The row is found by the current OwnerId, so changing OwnerId before UpdateData targets a
        ' different row rather than renaming the key.
        strSQL = strSQL & " WHERE owner_id='" & Replace(strOwnerId, "'", "''") & "'"
        objMyDb.ExecAuto(strSQL)

    End Sub

    Public Sub DeleteData()

        Dim objMyDb As New clsMyDb(g_strConStr)
        Dim strSQL As String

        ' Only the id is used below; the literals built here are not part of the DELETE statement.
        Call DbDataSet()

        strSQL = "DELETE FROM owner WHERE owner_id='" & Replace(strOwnerId, "'", "''") & "'"
        objMyDb.ExecAuto(strSQL)

    End Sub

    Private Sub DbDataSet()

        strInsOwnerId = "'" & Replace(strOwnerId, "'", "''") & "'"
        strInsOwnerName = "'" & Replace(strOwnerName, "'", "''") & "'"
        strInsPassword = "'" & Replace(strPassword, "'", "''") & "'"
        ' The flag is stored as the text '1' or '0', which matches the check in the loading
        ' constructor.
        If blnRootFlag = True Then
            strInsRootFlag = "'1'"
        Else
            strInsRootFlag = "'0'"
        End If

    End Sub

    Public Property OwnerId() As String
        Get
            Return strOwnerId
        End Get
        Set(ByVal Value As String)
            strOwnerId = Value
        End Set
    End Property

    Public Property OwnerName() As String
        Get
            Return strOwnerName
        End Get
        Set(ByVal Value As String)
            strOwnerName = Value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return strPassword
        End Get
        Set(ByVal Value As String)
            strPassword = Value
        End Set
    End Property

    Public Property RootFlag() As Boolean
        Get
            Return blnRootFlag
        End Get
        Set(ByVal Value As Boolean)
            blnRootFlag = Value
        End Set
    End Property

End Class

Imports System.Data.OleDb
''' <summary>
''' Builds arrays of group, owner and auto-import objects. Each method counts the matching rows with
''' DLookUp and sizes the array from that count. It then selects the keys with the same condition
''' and passes each key to the entity's constructor.
''' </summary>
Public Class clsObjList

    ''' <summary>
    ''' Condition text without the WHERE keyword; empty means all rows.
    ''' </summary>
    Dim strWhere As String
    ''' <summary>
    ''' Order text without ORDER BY; empty leaves the row order to the database.
    ''' </summary>
    Dim strSort As String

    Public Function GetGroupList() As clsPicGroup()

        ' 条件と並び順は呼び出しごとに組み立てる（Where と Sort はそのまま残す）
        Dim strWhere As String = Me.strWhere
        Dim strSort As String = Me.strSort
        Dim objMyDb As New clsMyDb(g_strConStr)
        Dim objDr As OleDbDataReader
        Dim i As Long
        Dim lngRecCount As Long

        ' The count uses the bare condition because DLookUp adds WHERE itself. The alias pg lets
        ' one condition refer to pg columns in both the count and the select.
        lngRecCount = CInt(objMyDb.DLookUp("picgroup pg", "COUNT(*)", strWhere))
        ' The upper bound is count minus one: 3 rows give slots 0 to 2, and 0 rows give bound -1,
        ' an empty array.
        Dim objPicgroup(lngRecCount - 1) As clsPicGroup

        If strWhere <> "" Then
            strWhere = " WHERE " & strWhere
        End If
        If strSort <> "" Then
            strSort = " ORDER BY " & strSort
        End If

        objDr = objMyDb.ExecSelectAuto("SELECT pg.group_id" & _
                                       " FROM picgroup pg " & strWhere & strSort)

        i = 0
        ' The index check stops filling if the select returns more rows than were counted, for
        ' example when rows were added between the two queries.
        Do While (objDr.Read And i <= objPicgroup.Length - 1)
            objPicgroup(i) = New clsPicGroup(objDr("group_id"))
            i += 1
        Loop
        ' The reader is closed here and again by CloseDb, which also closes the connection that
        ' ExecSelectAuto left open.
        objDr.Close()
        objMyDb.CloseDb()

        Return objPicgroup

    End Function

    Public Function GetOwnerList() As clsOwner()

        ' 条件と並び順は呼び出しごとに組み立てる（Where と Sort はそのまま残す）
        Dim strWhere As String = Me.strWhere
        Dim strSort As String = Me.strSort
        Dim objMyDb As New clsMyDb(g_strConStr)
        Dim objDr As OleDbDataReader
        Dim i As Long
        Dim lngRecCount As Long

        lngRecCount = CInt(objMyDb.DLookUp("owner", "COUNT(*)", strWhere))
        Dim objOwner(lngRecCount - 1) As clsOwner

        If strWhere <> "" Then
            strWhere = " WHERE " & strWhere
        End If
        If strSort <> "" Then
            strSort = " ORDER BY " & strSort
        End If

        objDr = objMyDb.ExecSelectAuto("SELECT owner_id" & _
                                       " FROM owner " & strWhere & strSort)

        i = 0
        ' Each row fills the next slot, and the number of slots comes from the earlier COUNT(*)
        ' with the same condition.
        Do While (objDr.Read())
            objOwner(i) = New clsOwner(objDr("owner_id"))
            i += 1
        Loop

        objDr.Close()
        objMyDb.CloseDb()

        Return objOwner

    End Function

    Public Function GetAutoImportList() As clsAutoImport()

        ' 条件と並び順は呼び出しごとに組み立てる（Where と Sort はそのまま残す）
        Dim strWhere As String = Me.strWhere
        Dim strSort As String = Me.strSort
        Dim objMyDb As New clsMyDb(g_strConStr)
        Dim objDr As OleDbDataReader
        Dim i As Long
        Dim lngRecCount As Long

        lngRecCount = CInt(objMyDb.DLookUp("autoimport", "COUNT(*)", strWhere))
        Dim objAutoImport(lngRecCount - 1) As clsAutoImport

        If strWhere <> "" Then
            strWhere = " WHERE " & strWhere
        End If
        If strSort <> "" Then
            strSort = " ORDER BY " & strSort
        End If

        objDr = objMyDb.ExecSelectAuto("SELECT import_path" & _
                                       " FROM autoimport " & strWhere & strSort)

        i = 0
        Do While (objDr.Read())
            objAutoImport(i) = New clsAutoImport(objDr("import_path"))
            i += 1
        Loop

        objDr.Close()
        objMyDb.CloseDb()

        Return objAutoImport

    End Function

    ' Whereプロパティ
    Public Property Where() As String
        ' Get
        Get
            Return strWhere
        End Get
        ' Set
        Set(ByVal Value As String)
            strWhere = Value
        End Set
    End Property

    ' Sortプロパティ
    Public Property Sort() As String
        ' Get
        Get
            Return strSort
        End Get
        ' Set
        Set(ByVal Value As String)
            strSort = Value
        End Set
    End Property

End Class

' Jet データベースエンジン（Microsoft.Jet.OLEDB.4.0）の代替（スタブ）。
' clsMyDb と読出し側のクラスが呼ぶ System.Data.OleDb のメンバーだけを持ち、
' SQL を Mono.Data.Sqlite で接続文字列の Data Source が指す SQLite ファイルに渡す。
' Jet の方言（#日付#、FORMAT(日付,'yyyy') と FORMAT(日付,'mm')）は SQLite の形に直す。
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection

        Private strConnectionString As String = ""
        Private objConnection As SqliteConnection

        Public Property ConnectionString() As String
            Get
                Return strConnectionString
            End Get
            Set(ByVal Value As String)
                strConnectionString = Value
            End Set
        End Property

        ' 接続開始（Data Source の \ 区切りのパスをこの環境のパスにして開く）
        Public Sub Open()
            Dim strPath As String = Regex.Match(strConnectionString, "Data Source=([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value
            strPath = strPath.Replace("\"c, IO.Path.DirectorySeparatorChar)
            objConnection = New SqliteConnection("Data Source=" & strPath & ";Version=3;FailIfMissing=True")
            objConnection.Open()
        End Sub

        Public Sub Close()
            If objConnection IsNot Nothing Then
                objConnection.Close()
                objConnection = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Unlike the real OleDbConnection, where a command keeps the connection itself and needs
        ''' it open only when it runs, this stub hands the command the SQLite connection of that
        ''' moment, so a command created before Open or after Close fails with
        ''' NullReferenceException when executed.
        ''' </summary>
        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand(objConnection)
        End Function

    End Class

    Public Class OleDbCommand

        Private objConnection As SqliteConnection
        Private strCommandText As String = ""

        Public Sub New()
        End Sub

        Friend Sub New(ByVal p_objConnection As SqliteConnection)
            objConnection = p_objConnection
        End Sub

        Public Property CommandText() As String
            Get
                Return strCommandText
            End Get
            Set(ByVal Value As String)
                strCommandText = Value
            End Set
        End Property

        Public Function ExecuteNonQuery() As Integer
            Using objCmd As SqliteCommand = MakeCommand()
                Return objCmd.ExecuteNonQuery()
            End Using
        End Function

        ' 結果は全行をここで読み取る（読出し中に他の接続の書き込みを止めないため）
        Public Function ExecuteReader() As OleDbDataReader
            Using objCmd As SqliteCommand = MakeCommand(), objDr As SqliteDataReader = objCmd.ExecuteReader()
                Return New OleDbDataReader(objDr)
            End Using
        End Function

        Private Function MakeCommand() As SqliteCommand
            Dim objCmd As SqliteCommand = objConnection.CreateCommand()
            objCmd.CommandText = ToSqlite(strCommandText)
            Return objCmd
        End Function

        ' Jet の SQL を SQLite の SQL に直す。文字列リテラルの中は変えない。
        Friend Shared Function ToSqlite(ByVal strSql As String) As String
            strSql = Regex.Replace(strSql, "FORMAT\(([^,()]+),\s*'yyyy'\)", "strftime('%Y',$1)", RegexOptions.IgnoreCase)
            strSql = Regex.Replace(strSql, "FORMAT\(([^,()]+),\s*'mm'\)", "strftime('%m',$1)", RegexOptions.IgnoreCase)
            ' 'で区切った偶数番目が引用符の外側
            Dim strParts() As String = strSql.Split("'"c)
            For i As Integer = 0 To strParts.Length - 1 Step 2
                strParts(i) = Regex.Replace(strParts(i), "#([^#]+)#", AddressOf DateLiteral)
            Next
            Return String.Join("'", strParts)
        End Function

        ' #06/14/2009 10:00:00# と #2009/06/14 10:00:00# のどちらも 'yyyy-MM-dd HH:mm:ss' にする
        Private Shared Function DateLiteral(ByVal objMatch As Match) As String
            Dim dateValue As DateTime
            If Not DateTime.TryParse(objMatch.Groups(1).Value, CultureInfo.InvariantCulture, DateTimeStyles.None, dateValue) Then
                dateValue = DateTime.Parse(objMatch.Groups(1).Value, CultureInfo.CurrentCulture)
            End If
            Return "'" & dateValue.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
        End Function

    End Class

    Public Class OleDbDataReader

        Private strNames As New List(Of String)
        Private objRows As New List(Of Object())
        Private intRow As Integer = -1

        Friend Sub New(ByVal objDr As SqliteDataReader)
            For i As Integer = 0 To objDr.FieldCount - 1
                strNames.Add(objDr.GetName(i))
            Next
            Do While objDr.Read()
                Dim objValues(objDr.FieldCount - 1) As Object
                objDr.GetValues(objValues)
                objRows.Add(objValues)
            Loop
        End Sub

        Public Function Read() As Boolean
            intRow += 1
            Return intRow < objRows.Count
        End Function

        ''' <summary>
        ''' This body is empty in this stub, unlike OleDb, where Close ends the reader and frees the
        ''' connection; here every row was already copied in the constructor, so nothing stays held.
        ''' </summary>
        Public Sub Close()
        End Sub

        Default Public ReadOnly Property Item(ByVal intIndex As Integer) As Object
            Get
                Return objRows(intRow)(intIndex)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal strName As String) As Object
            Get
                Return objRows(intRow)(strNames.FindIndex(Function(s) String.Compare(s, strName, True) = 0))
            End Get
        End Property

    End Class

End Namespace

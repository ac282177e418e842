Imports System.Data.OleDb

''' <summary>
''' Reuses one OleDbConnection that every method reopens with the stored connection string.
''' ExecSelectAuto leaves it open, holding a live reader in dr until CloseDb is called. ExecAuto and
''' DLookUp close it before returning. A reader from ExecSelectAuto must therefore be closed through
''' CloseDb before the same instance runs another query, because Open is called again on the same
''' connection.
''' </summary>
Public Class clsMyDb

    ' 初期化
    Private cn As New OleDbConnection
    ' Connectionオブジェクト
    Private cmd As New OleDbCommand
    ' Commandオブジェクト
    Private dr As OleDbDataReader
    ' DataReaderオブジェクト
    Private strConnectionString As String
    ' ConnectionString [接続文字列]

    ' イニシャライズ(接続情報設定)
    Public Sub New(ByVal p_constr As String)
        strConnectionString = p_constr
    End Sub

    ' イニシャライズ(接続情報設定なし)
    Public Sub New()
        ' With an empty string, the connection string must be set through SetConnectionString
        ' before any query, because each method copies it into the connection right before Open.
        strConnectionString = ""
    End Sub

    ' SELECT文汎用実行メソッド
    Public Function ExecSelectAuto(ByVal strSql As String) As OleDbDataReader
        ' コネクション設定
        cn.ConnectionString = strConnectionString
        ' 接続開始
        cn.Open()
        With cmd
            ' コマンドオブジェクト設定
            cmd = cn.CreateCommand
            ' SQLコマンド設定
            cmd.CommandText = strSql
            ' A failed query shows the error and the SQL and then ends the program, so callers
            ' never get Nothing from this method.
            Try
                ' DataReader取得
                dr = cmd.ExecuteReader
            Catch ex As Exception
                MsgBox(ex.Message & ":" & strSql, MsgBoxStyle.OkOnly, "データベース読み出しエラー")
                End
            End Try
        End With
        ' 戻り値：DataReader
        Return dr
    End Function

    ' コネクション解放メソッド
    Public Sub CloseDb()
        ' Valid only after a reader has been stored in dr; the reader is closed before the
        ' connection it reads from.
        dr.Close()
        ' DataReader解放
        cn.Close()
        ' コネクション解放
    End Sub

    ' INSERT、UPDATE汎用実行メソッド
    Public Sub ExecAuto(ByVal strSql As String)
        ' コネクション設定
        cn.ConnectionString = strConnectionString
        ' 接続開始
        cn.Open()
        With cmd
            ' コマンドオブジェクト設定
            cmd = cn.CreateCommand
            ' SQLコマンド設定
            cmd.CommandText = strSql
            Try
                ' SQL実行
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & strSql, MsgBoxStyle.OkOnly, "データベース書き込みエラー")
                ' The failing SQL is also written to the process log with kind "I" before the
                ' program ends.
                g_objProcLog.write("ExecAuto", "I", strSql)
                End
            End Try
        End With
        ' コネクション解放
        cn.Close()
    End Sub

    ' ルックアップメソッド
    Public Function DLookUp(ByVal strTable As String, ByVal strCol As String, ByVal strWhere As String) As Object

        Dim retValue As Object = Nothing

        ' Callers pass only the condition, so "owner_id='a'" becomes "WHERE owner_id='a'". An
        ' empty condition selects from every row.
        If strWhere <> "" Then
            strWhere = "WHERE " & strWhere
        End If

        ' コネクション設定
        cn.ConnectionString = strConnectionString
        ' 接続開始
        cn.Open()
        ' 問合せに失敗しても接続は閉じる（次の Open のため）
        Try
            With cmd
                ' コマンドオブジェクト設定
                cmd = cn.CreateCommand
                ' SQLコマンド設定
                cmd.CommandText = "SELECT " & strCol & _
                                  " FROM " & strTable & _
                                  " " & strWhere
                ' DataReader取得
                dr = cmd.ExecuteReader
                ' Only the first column of the first row is returned; with no rows the result
                ' stays Nothing.
                If dr.Read() Then
                    ' 戻り値
                    retValue = dr(0)
                End If
                ' DataReader解放
                dr.Close()
            End With
        Finally
            ' コネクション解放
            cn.Close()
        End Try

        Return retValue

    End Function

    ' DBNull値対応メソッド
    Public Function Nvl(ByVal objValue As Object) As String

        ' DBNull becomes an empty string, and any other value is converted to String on return.
        If IsDBNull(objValue) Then
            Return ""
        Else
            Return objValue
        End If

    End Function

    '文字列変換関数（DBに入れるためのシングルクォーテーションの変換）
    Public Function ReplaceStr(ByVal strValue As String) As String

        ' Quotes and commas are replaced with their full-width forms rather than escaped, so the
        ' stored text differs from the input.
        strValue = strValue.Replace("'", "’")
        strValue = strValue.Replace(",", "，")

        Return strValue

    End Function

    ' ConnectionString設定メソッド
    Public Property SetConnectionString() As String

        'Getプロシージャ
        Get
            Return strConnectionString
        End Get

        'Setプロシージャ
        Set(ByVal Value As String)
            strConnectionString = Value
        End Set

    End Property
End Class

''' <summary>
''' Appends comma-separated log lines (timestamp, module name, message kind, message) to one file,
''' then rotates it. After each write, a file larger than 1 MiB is renamed with an ".old" suffix,
''' and any earlier ".old" file is deleted first, so only one previous log is kept. A write failure
''' only shows a message box, and the size check still runs afterwards.
''' </summary>
Public Class clsLog

    Private strFilePathName As String

    ' 初期処理(コンストラクタ)
    Public Sub New(ByVal strPFilePathName As String)
        strFilePathName = strPFilePathName
    End Sub

    'strFilePathName(プロパティ)
    Public Property FilePathName() As String

        'Getプロシージャ
        Get
            Return strFilePathName
        End Get

        'Setプロシージャ
        Set(ByVal Value As String)
            strFilePathName = Value
        End Set

    End Property

    ' ログ書き込みメソッド
    Public Sub write(ByVal strModuleName As String, _
                     ByVal strMesKind As String, _
                     ByVal strMes As String)

        Try

            ' 書き込みに失敗してもファイルは閉じる
            Using objLog As New System.IO.StreamWriter(strFilePathName, True)
                objLog.Write(Now.ToString("yyyy/MM/dd HH:mm:ss") & "," & strModuleName & "," & strMesKind & "," & strMes & vbNewLine)
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ログ書き込みエラー")
        End Try

        ' Rotation runs even after a failed write, so the size check happens once for every write
        ' call.
        Call SwitchLog()

    End Sub

    '' ログスイッチ判定メソッド
    Public Sub SwitchLog()

        Dim objFInfo As New System.IO.FileInfo(strFilePathName)

        Dim strOLDFile As String = strFilePathName & ".old"

        ' 書き込めずにファイルが無いときは切り替えない
        If objFInfo.Exists AndAlso objFInfo.Length > 1024 * 1024 Then
            If System.IO.File.Exists(strOLDFile) Then
                System.IO.File.Delete(strOLDFile)
            End If
            objFInfo.MoveTo(strOLDFile)
        End If

    End Sub

End Class

' Imports JPEG files from a folder tree into the picture database, one picture group per folder,
' while exposing progress and a stop flag that a caller can poll and set. The constructor sets the
' path and folder mode, options may be changed through the properties, and then import is called.
' import checks the folder and counts pending files with GetImportCnt to size the progress. It
' then walks each folder, creating or reopening its clsPicGroup named by SetGNameDate, and
' registers each new .jpg as a clsPicture. ProcInfo, Progress, ImportedCnt and Processing change
' as it goes.
Imports System.Data.OleDb
Imports System.IO

''' <summary>
'''取込クラス
''' </summary>
''' <remarks></remarks>
Public Class clsImport
    Private strImportPath As String
    Private strImportMethod As String
    Private strGroupNameMethod As String
    Private blnPreviewMake As Boolean
    Private blnGetDateInfo As Boolean
    Private blnImportedGrpCheck As Boolean
    Private strOwner As String
    'プロパティにして操作用に
    Private strProcInfo As String
    Private intProgress As Short
    Private intTotalCnt As Integer
    Private intImportedCnt As Integer
    Private blnProcStop As Boolean
    Private blnProcessing As Boolean
    ''' <summary>
    '''マスタプロパティを設定し、初期化します。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal p_strImportPath As String, ByVal p_strImportMethod As String)
        strImportPath = p_strImportPath
        strImportMethod = p_strImportMethod
        strGroupNameMethod = "foldername"
        blnPreviewMake = True
        blnGetDateInfo = True
        strOwner = ""
        blnProcessing = True
    End Sub
    ''' <summary>
    '''取込処理をします。
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub import()
        Dim db As New clsMyDb(g_strConStr)

        ' Any stop request made before this call is cleared, so ProcStop only stops a run already
        ' under way.
        blnProcStop = False
        blnProcessing = True

        intImportedCnt = 0

        strProcInfo = "取込処理中・・・調査中"

        If Not System.IO.Directory.Exists(strImportPath) Then
            blnProcessing = False
            strProcInfo = "取込処理エラー（取込先が存在しません。）"
            Exit Sub
        End If
        ' The count uses the same skip rules as the loop below and serves as the denominator for
        ' Progress. A stop during counting ends the run here, reported as complete.
        intTotalCnt = GetImportCnt()

        If intTotalCnt = 0 Or blnProcStop Then
            blnProcessing = False
            strProcInfo = "取込処理完了"
            Exit Sub
        End If

        ' One timestamp serves as create and update date for every group made in this run.
        Dim dateCreate As Date = Now()

        Dim dateGroupDate As Date

        Dim clGroup As clsPicGroup
        Dim strGroupName As String
        Dim lngMaxId As Long

        Dim clOriginal As clsPicture

        ' The next free group id is 1 for an empty picgroup table, otherwise MAX(group_id) + 1. It
        ' is formatted to five digits, so 12 becomes "00012".
        If CInt(db.DLookUp("picgroup", "COUNT(*)", "")) = 0 Then
            lngMaxId = 1
        Else
            lngMaxId = CInt(db.DLookUp("picgroup", "MAX(group_id)", "")) + 1
        End If

        Dim strDirs() As String
        ' sumgroup treats each direct subfolder as one group, so files in the top folder itself
        ' are not read; onegroup treats the import folder as the only group. Only these two values
        ' fill strDirs.
        If strImportMethod = "sumgroup" Then
            strDirs = System.IO.Directory.GetDirectories(strImportPath)
        ElseIf strImportMethod = "onegroup" Then
            ReDim strDirs(0)
            strDirs(0) = strImportPath
        End If

        Dim i As Integer
        Dim j As Integer

        Dim strFolderName As String
        Dim strFiles() As String
        Dim blnOverlapGrp As Boolean

        For i = 0 To strDirs.Length - 1
            ' JPEG の無いフォルダで前のフォルダのグループとファイルを使わない
            clGroup = Nothing
            strFiles = Nothing
            'グループ名選択
            strFolderName = strDirs(i).Substring(strDirs(i).LastIndexOfAny(New Char() {"\"c, "/"c}) + 1)

            If Array.FindAll(System.IO.Directory.GetFiles(strDirs(i)), Function(s) LCase(s).EndsWith(".jpg")).Length > 0 Then
                ' A folder counts as already imported when picgroup has a row with exactly this
                ' path. Such a folder reopens that group and uses no new id.
                If CInt(db.DLookUp("picgroup", "COUNT(*)", "path='" + Replace(strDirs(i), "'", "''") + "'")) = 0 Then
                    'このフォルダはインポート作業が行われていない
                    blnOverlapGrp = False

                    'グループ名を選択
                    SetGNameDate(strFolderName, strGroupName, dateGroupDate)

                    If Array.FindAll(System.IO.Directory.GetFiles(strDirs(i)), Function(s) LCase(s).EndsWith(".jpg")).Length > 0 Then
                        'グループ作成
                        clGroup = New clsPicGroup
                        'データを入れる

                        clGroup.GroupId = String.Format("{0:00000}", lngMaxId)
                        clGroup.Path = strDirs(i)
                        clGroup.ParentGroupId = String.Format("{0:00000}", lngMaxId)
                        clGroup.GroupName = strGroupName
                        clGroup.GroupDate = dateGroupDate
                        clGroup.OwnerId = strOwner
                        ' Status "I" marks the group while its pictures are being added; it
                        ' becomes "0" once the folder is done.
                        clGroup.Status = "I"
                        clGroup.CreateDate = dateCreate
                        clGroup.UpdateDate = dateCreate
                        clGroup.DataInsert()
                    End If
                Else
                    blnOverlapGrp = True

                    clGroup = New clsPicGroup(strDirs(i))
                End If

                'ファイル取得
                strFiles = Array.FindAll(System.IO.Directory.GetFiles(strDirs(i)), Function(s) LCase(s).EndsWith(".jpg"))

            End If

            '写真を登録
            If (blnImportedGrpCheck = True And strFiles IsNot Nothing) _
                Or (blnImportedGrpCheck = False And blnOverlapGrp = False And strFiles IsNot Nothing) Then

                For j = 0 To strFiles.Length - 1
                    ' picture_id is compared with the full file path, so a file already registered
                    ' is skipped and not counted, as in GetImportCnt.
                    If CInt(db.DLookUp("picture", "COUNT(*)", "picture_id='" + Replace(strFiles(j), "'", "''") + "'")) = 0 Then

                        'ファイル読み込み
                        clOriginal = New clsPicture
                        Try
                            clOriginal.GetPictureFile(strFiles(j))
                        Catch ex As Exception
                            ' 画像として読めないファイル（壊れた JPEG など）は登録しない
                            clOriginal = Nothing
                        End Try

                        If clOriginal IsNot Nothing Then
                            'データを入れる
                            clOriginal.GroupId = clGroup.GroupId
                            clOriginal.PrintCount = 1

                            '登録
                            clOriginal.InsertData()

                            '確認画像作成
                            If blnPreviewMake Then
                                clOriginal.MakePreviewPicture()
                            End If
                        End If

                        clOriginal = Nothing

                        ' Progress is taken before the count is raised, so it shows the share
                        ' finished before this file. With 4 files it reports 0, 25, 50 and 75, and
                        ' the completion message follows.
                        intProgress = CShort(intImportedCnt / intTotalCnt * 100)
                        intImportedCnt += 1
                        strProcInfo = "取込処理中・・・" + CStr(intProgress) + "%"
                    End If

                    ' Stop is checked after every file, whether registered or skipped.
                    If blnProcStop Then
                        Exit For
                    End If
                Next
            End If

            ' Leaving here skips the status update below, so a group interrupted by a stop keeps
            ' status "I".
            If blnProcStop Then
                Exit For
            End If

            ' clGroup is Nothing only for folders without JPEG files, which get no group.
            If Not clGroup Is Nothing Then
                clGroup.Status = "0"
                clGroup.Update()
                ' Only a newly created group took lngMaxId, so only then does the id advance.
                If blnOverlapGrp = False Then
                    lngMaxId += 1
                End If
            End If
        Next

        strProcInfo = "取込処理完了"
        blnProcessing = False
    End Sub

    'インポード可能なファイル数を返す
    Private Function GetImportCnt() As Integer
        Dim db As New clsMyDb(g_strConStr)

        Dim blnImportedGrp As Boolean

        Dim lngCnt As Integer = 0

        Dim strDirs() As String
        If strImportMethod = "sumgroup" Then
            strDirs = System.IO.Directory.GetDirectories(strImportPath)
        ElseIf strImportMethod = "onegroup" Then
            ReDim strDirs(0)
            strDirs(0) = strImportPath
        End If

        Dim i As Integer
        Dim j As Integer

        Dim strFiles() As String

        For i = 0 To strDirs.Length - 1
            'ファイル取得
            strFiles = Array.FindAll(System.IO.Directory.GetFiles(strDirs(i)), Function(s) LCase(s).EndsWith(".jpg"))

            If CInt(db.DLookUp("picgroup", "COUNT(*)", "path='" + Replace(strDirs(i), "'", "''") + "'")) = 0 Then
                'このフォルダはインポート作業が行われていない
                blnImportedGrp = False
            Else
                blnImportedGrp = True
            End If

            '写真を登録
            If blnImportedGrpCheck = True _
                Or (blnImportedGrpCheck = False And blnImportedGrp = False) Then
                For j = 0 To strFiles.Length - 1
                    If CInt(db.DLookUp("picture", "COUNT(*)", "picture_id='" + Replace(strFiles(j), "'", "''") + "'")) = 0 Then

                        lngCnt += 1
                    End If

                    ' Checking ProcStop here lets a stop end a long count; import then sees the
                    ' flag and finishes without registering anything.
                    If blnProcStop Then
                        Exit For
                    End If
                Next
            End If

            If blnProcStop Then
                Exit For
            End If

        Next

        Return lngCnt
    End Function

    ''' <summary>
    '''グループ名を設定する方法によってグループ名を作る
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SetGNameDate(ByVal strValue As String, ByRef strRtnTitle As String, ByRef dateRtnDate As Date)
        'フォルダに日付が入っているかチェック
        Dim db As New clsMyDb(g_strConStr)
        Dim intLen As Short = 0
        Dim strDateStr() As String

        'YYMMDD
        If strValue.Length >= 6 AndAlso IsNumeric(strValue.Substring(0, 6)) Then
            ReDim strDateStr(5)
            ' Six-digit prefixes are read as years 2000 to 2099.
            strDateStr(0) = "20"
            strDateStr(1) = strValue.Substring(0, 2)
            strDateStr(2) = "/"
            strDateStr(3) = strValue.Substring(2, 2)
            strDateStr(4) = "/"
            strDateStr(5) = strValue.Substring(4, 2)
            If IsDate(String.Concat(strDateStr)) Then
                intLen = 6
                dateRtnDate = CDate(String.Concat(strDateStr))
            End If
        End If
        'YYYYMMDD
        If strValue.Length >= 8 AndAlso IsNumeric(strValue.Substring(0, 8)) Then
            intLen = 0
            ReDim strDateStr(4)
            strDateStr(0) = strValue.Substring(0, 4)
            strDateStr(1) = "/"
            strDateStr(2) = strValue.Substring(4, 2)
            strDateStr(3) = "/"
            strDateStr(4) = strValue.Substring(6, 2)
            If IsDate(String.Concat(strDateStr)) Then
                intLen = 8
                dateRtnDate = CDate(String.Concat(strDateStr))
            End If
        End If
        'YYYY-MM-DD
        If strValue.Length >= 10 Then
            ' Reads the year from characters 0-3, the month from 5-6 and the day from 8-9; the
            ' characters at 4 and 7 are not compared.
            ReDim strDateStr(4)
            strDateStr(0) = strValue.Substring(0, 4)
            strDateStr(1) = "/"
            strDateStr(2) = strValue.Substring(5, 2)
            strDateStr(3) = "/"
            strDateStr(4) = strValue.Substring(8, 2)
            If IsDate(String.Concat(strDateStr)) Then
                intLen = 10
                dateRtnDate = CDate(String.Concat(strDateStr))
            End If
        End If
        'YYYY年MM月DD日
        If strValue.Length >= 11 Then
            ReDim strDateStr(4)
            strDateStr(0) = strValue.Substring(0, 4)
            strDateStr(1) = "/"
            strDateStr(2) = strValue.Substring(5, 2)
            strDateStr(3) = "/"
            strDateStr(4) = strValue.Substring(8, 2)
            ' This check also requires 年, 月 and 日 at positions 4, 7 and 10.
            If IsDate(String.Concat(strDateStr)) AndAlso _
                  (strValue.Substring(4, 1) = "年" And strValue.Substring(7, 1) = "月" And strValue.Substring(10, 1) = "日") Then
                intLen = 11
                dateRtnDate = CDate(String.Concat(strDateStr))
            End If
        End If
        ' With date reading off or no prefix recognised, the returned date is the default Date
        ' value, whatever a check above may have set.
        If blnGetDateInfo = False Or intLen = 0 Then
            dateRtnDate = New Date
        End If

        ' The name goes through db.ReplaceStr before the title is chosen, so the prefix length is
        ' cut from that result.
        strValue = db.ReplaceStr(strValue)
        ' foldername keeps the whole name. foldername-date drops the date prefix and falls back to
        ' the whole name when nothing remains. Any other method leaves strRtnTitle as the caller
        ' passed it.
        If strGroupNameMethod = "foldername" Then
            strRtnTitle = strValue
        ElseIf strGroupNameMethod = "foldername-date" Then
            strRtnTitle = strValue.Substring(intLen, strValue.Length - intLen)
            If strRtnTitle = "" Then
                strRtnTitle = strValue
            End If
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
    Public Property GroupNameMethod() As String
        Get
            Return strGroupNameMethod
        End Get
        Set(ByVal Value As String)
            strGroupNameMethod = Value
        End Set
    End Property
    Public Property PreviewMake() As Boolean
        Get
            Return blnPreviewMake
        End Get
        Set(ByVal Value As Boolean)
            blnPreviewMake = Value
        End Set
    End Property
    Public Property GetDateInfo() As Boolean
        Get
            Return blnGetDateInfo
        End Get
        Set(ByVal Value As Boolean)
            blnGetDateInfo = Value
        End Set
    End Property
    Public Property ImportedCheckFlag() As Boolean
        Get
            Return blnImportedGrpCheck
        End Get
        Set(ByVal Value As Boolean)
            blnImportedGrpCheck = Value
        End Set
    End Property
    Public Property Owner() As String
        Get
            Return strOwner
        End Get
        Set(ByVal Value As String)
            strOwner = Value
        End Set
    End Property
    ''' <summary>
    ''' This is the percentage of counted files already finished, as set by import.
    ''' </summary>
    Public ReadOnly Property Progress() As Short
        Get
            Return intProgress
        End Get
    End Property
    Public Property ProcInfo() As String
        Get
            Return strProcInfo
        End Get
        Set(ByVal Value As String)
            strProcInfo = Value
        End Set
    End Property

    ''' <summary>
    ''' The counts are kept as Integer and widened to Long here.
    ''' </summary>
    Public ReadOnly Property TotalCnt() As Long
        Get
            Return intTotalCnt
        End Get
    End Property
    Public ReadOnly Property ImportedCnt() As Long
        Get
            Return intImportedCnt
        End Get
    End Property
    ''' <summary>
    ''' Setting True asks GetImportCnt or import to stop at its next check; import clears it when it
    ''' starts.
    ''' </summary>
    Public Property ProcStop() As Boolean
        Get
            Return blnProcStop
        End Get
        Set(ByVal Value As Boolean)
            blnProcStop = Value
        End Set
    End Property
    ''' <summary>
    ''' This is True from construction until import returns.
    ''' </summary>
    Public ReadOnly Property Processing() As Boolean
        Get
            Return blnProcessing
        End Get
    End Property

End Class

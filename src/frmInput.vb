''' <summary>
''' グループ操作の入力画面。"print_count" は印刷枚数（0から100までの整数）、"group_join" は結合するグループのIDを受け取る。
''' OK で ResultOk を True、InputValue に入力値を設定して閉じる。
''' </summary>
Public Class frmInput

    Private strMode As String
    Private objPicGroup As clsPicGroup
    Private blnResultOk As Boolean = False
    Private strInputValue As String = ""

    ''' <summary>
    ''' The mode is matched exactly against "print_count" and "group_join"; any other value leaves
    ''' the designer's title and prompt and lets OK accept the text unchecked.
    ''' </summary>
    Public Sub New(ByVal p_strMode As String)
        InitializeComponent()
        strMode = p_strMode
    End Sub

    Private Sub frmInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Group はフォーム表示前に設定すること
        lblGroupIdVal.Text = objPicGroup.GroupId
        lblGroupNameVal.Text = objPicGroup.GroupName

        Select Case strMode
            Case "print_count"
                Me.Text = "写真マネージャ2-印刷枚数一括指定"
                lblPrompt.Text = "グループ内の全ての写真の印刷枚数を入力してください。"
            Case "group_join"
                Me.Text = "写真マネージャ2-他グループ結合"
                lblPrompt.Text = "結合するグループのグループIDを入力してください。"
        End Select
    End Sub

    ' OKボタン押下
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim intCount As Integer

        Select Case strMode
            Case "print_count"
                ' OrElse skips the range tests once parsing fails. For example "50" passes, while
                ' "101", "-1", "2.5" and an empty box are all rejected and keep the dialog open.
                If Not Integer.TryParse(txtInput.Text, intCount) OrElse intCount < 0 OrElse intCount > 100 Then
                    ' 100 はメイン画面の印刷枚数欄の上限
                    MsgBox("印刷枚数は0から100までの整数で入力してください。", MsgBoxStyle.Exclamation, Me.Text)
                    txtInput.Focus()
                    Exit Sub
                End If
            Case "group_join"
                If txtInput.Text = "" Then
                    MsgBox("グループIDを入力してください。", MsgBoxStyle.Exclamation, Me.Text)
                    txtInput.Focus()
                    Exit Sub
                End If
                ' This is plain string equality, so the same ID typed with extra spaces or in a
                ' different case is not caught here and goes on to the lookup.
                If txtInput.Text = objPicGroup.GroupId Then
                    MsgBox("現在のグループ自身は結合できません。", MsgBoxStyle.Exclamation, Me.Text)
                    txtInput.Focus()
                    Exit Sub
                End If
                ' 該当するグループが無い場合 GroupId は空のまま
                If New clsPicGroup(txtInput.Text).GroupId = "" Then
                    MsgBox("グループが存在しません。", MsgBoxStyle.Exclamation, Me.Text)
                    txtInput.Focus()
                    Exit Sub
                End If
        End Select

        ' The typed text is stored as is, not intCount, so callers convert it again; in
        ' print_count mode it is known to parse to a value from 0 to 100.
        strInputValue = txtInput.Text
        blnResultOk = True
        Me.Close()
    End Sub

    ' キャンセルボタン押下
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closing with the window's close box also leaves ResultOk False, since only the OK path
        ' sets it to True.
        blnResultOk = False
        Me.Close()
    End Sub

    ' 対象グループ
    Public Property Group() As clsPicGroup
        Get
            Return objPicGroup
        End Get
        Set(ByVal Value As clsPicGroup)
            objPicGroup = Value
        End Set
    End Property

    ' 入力結果（OKで閉じた場合 True）
    Public ReadOnly Property ResultOk() As Boolean
        Get
            Return blnResultOk
        End Get
    End Property

    ' 入力値
    Public ReadOnly Property InputValue() As String
        Get
            Return strInputValue
        End Get
    End Property

End Class

''' <summary>
''' 所有者のログイン画面。成功すると g_objLogonOwner にその所有者を設定し、Logon を True にして閉じる。
''' </summary>
Public Class frmLogon

    ''' <summary>
    ''' Only a successful check sets this, so closing the window any other way reports no logon.
    ''' </summary>
    Private blnLogon As Boolean = False

    ' ログインボタン押下
    Private Sub cmdLogon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogon.Click
        Dim objOwner As clsOwner

        If txtOwnerId.Text = "" Then
            MsgBox("所有者IDを入力してください。", MsgBoxStyle.Exclamation, Me.Text)
            txtOwnerId.Focus()
            Exit Sub
        End If

        objOwner = New clsOwner(txtOwnerId.Text)

        ' 未登録のIDは OwnerId が空のまま
        If objOwner.OwnerId = "" Or objOwner.Password <> txtPassword.Text Then
            MsgBox("所有者IDまたはパスワードが違います。", MsgBoxStyle.Exclamation, Me.Text)
            txtPassword.Focus()
            Exit Sub
        End If

        ' The global owner is set before closing, so the caller can read it as soon as Logon is
        ' True.
        g_objLogonOwner = objOwner
        blnLogon = True
        Me.Close()
    End Sub

    ' キャンセルボタン押下
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        blnLogon = False
        Me.Close()
    End Sub

    ' ログイン結果
    Public ReadOnly Property Logon() As Boolean
        Get
            Return blnLogon
        End Get
    End Property

End Class

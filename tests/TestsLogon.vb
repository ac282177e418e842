' ログイン／ログアウト
<TestFixture>
Public Class TestsLogon
    Inherits TestBase

    <Test>
    Public Sub OwnerLogsOnSeesPrivateGroupsAndLogsOff()
        ' Group 00002 belongs to admin and is passed "1". It stays out of the list until admin
        ' logs on, so that flag keeps it from other viewers.
        AddGroup("00001", "公開", #6/14/2009#)
        AddGroup("00002", "管理者の非公開", #6/15/2009#, "admin", "1")
        Dim frm As frmMain = StartMain()
        Assert.AreEqual("00001", ListIds(frm))

        Dim blnRefused As Boolean
        ' One handler makes three attempts in the same frmLogon. A wrong password must leave
        ' g_objLogonOwner Nothing with the form still visible, which blnRefused captures. An empty
        ' ID comes next, then the right pair. The two OK answers close the two refusal messages.
        Dim objDialogs As New Dialogs(Sub(f)
                                          Dim frmLogin As frmLogon = CType(f, frmLogon)
                                          frmLogin.txtOwnerId.Text = "admin"
                                          frmLogin.txtPassword.Text = "wrong"
                                          frmLogin.cmdLogon.PerformClick()
                                          blnRefused = g_objLogonOwner Is Nothing AndAlso frmLogin.Visible
                                          frmLogin.txtOwnerId.Text = ""
                                          frmLogin.cmdLogon.PerformClick()
                                          frmLogin.txtOwnerId.Text = "admin"
                                          frmLogin.txtPassword.Text = "admin"
                                          frmLogin.cmdLogon.PerformClick()
                                      End Sub,
                                      Sub(f) Answer(f, DialogResult.OK),
                                      Sub(f) Answer(f, DialogResult.OK))
        Using objDialogs
            frm.cmdLogin.PerformClick()
        End Using
        Assert.IsTrue(blnRefused)
        Assert.AreEqual({"写真マネージャ2-ログイン", "所有者IDまたはパスワードが違います。", "所有者IDを入力してください。"}, objDialogs.Seen)
        ' After logon the owner's name is shown, and the private group 00002 joins the list, ahead
        ' of 00001.
        Assert.AreEqual("管理者", frm.lblOwner.Text)
        Assert.AreEqual("00002,00001", ListIds(frm))

        ' Logging out clears the global owner and the label, and the list drops the private 00002
        ' again.
        frm.mnuLogout.PerformClick()
        Assert.IsNull(g_objLogonOwner)
        Assert.AreEqual("", frm.lblOwner.Text)
        Assert.AreEqual("00001", ListIds(frm))
    End Sub

    <Test>
    Public Sub CancelKeepsTheOwnerLoggedOff()
        Dim frm As frmMain = StartMain()
        ' This test opens frmLogon from mnuLogin, while the test above uses cmdLogin. Cancel must
        ' leave no owner set and an empty label.
        Using New Dialogs(Sub(f) CType(f, frmLogon).cmdCancel.PerformClick())
            frm.mnuLogin.PerformClick()
        End Using
        Assert.IsNull(g_objLogonOwner)
        Assert.AreEqual("", frm.lblOwner.Text)
    End Sub

End Class

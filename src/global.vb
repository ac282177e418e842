''' <summary>
''' Program-wide shared values: startup folder, window title, a Jet OLE DB connection string to
''' picmng2.db there, and shared print, owner, ini and log objects.
''' </summary>
Module [global]

    Public g_strCurrentPath As String = Application.StartupPath
    Public Const g_c_strAplTitle As String = "写真マネージャ2"

    Public g_strConStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                                    "Data Source=" & g_strCurrentPath & "\picmng2.db;"

    Public objPrint As clsPrint
    Public g_objLogonOwner As clsOwner
    Public g_objIni As clsIni
    Public g_objProcLog As clsLog

End Module

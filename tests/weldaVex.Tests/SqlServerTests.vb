Imports MySqlConnector

''' <summary>Job: the SQL Server connection (issue 5), against the MariaDB stand-in started by stubs/mariadb/start.sh.</summary>
Public Class SqlServerTests

    ''' <summary>
    ''' The connection the test uses to read and clear the server's tables directly, bypassing the
    ''' program.
    ''' </summary>
    Private Const SERVER As String = "Server=127.0.0.1;Port=3307;Database=filecheck;User ID=filecheck;Password=filecheck"

    ''' <summary>
    ''' Runs SQL on the server rather than on the local database that App.Query uses by default.
    ''' </summary>
    Private Shared Function ServerQuery(sql As String) As List(Of Object())
        Return App.Query(New MySqlConnection(SERVER), sql)
    End Function

    ''' <summary>System settings: fills the SQL Server fields, runs 接続テスト and saves.</summary>
    Private Shared Function ConnectThroughSettings(password As String) As Action(Of Form)
        ' The action is queued as a reply, so Ui runs it on the settings dialog once that dialog
        ' opens.
        Return Sub(f As Form)
                   Dim frm = CType(f, frmSettingSystem)
                   frm.chkSQLServer.Checked = True
                   ' The server and port are entered as "host,port" in one field.
                   frm.TxtIP.Text = "127.0.0.1,3307"
                   frm.TxtDataBase.Text = "filecheck"
                   frm.TxtUser.Text = "filecheck"
                   frm.TxtPassword.Text = password
                   frm.cmdSQLServerConnect.PerformClick()
                   frm.CmdSave.PerformClick()
                   ' If the dialog is still open, saving was refused after a failed test, so
                   ' turning the server off and saving again closes it and keeps the test from
                   ' hanging.
                   If frm.Visible Then
                       frm.chkSQLServer.Checked = False
                       frm.CmdSave.PerformClick()
                   End If
               End Sub
    End Function

    <Fact>
    Public Sub ConnectingToTheServerRegistersAndScansThere()
        ' The server tables are emptied before the run so that rows left by earlier runs don't
        ' affect the asserts.
        For Each table In {"T_FILEINFO", "M_FOLDER", "M_DIV", "T_FOLDER", "T_FOLDER3", "T_EXTEND", "M_FILE_TYPE", "INI_SETTING", "INI_STATUS", "M_EXCLUSION_FOLDER"}
            ServerQuery("delete from " & table)
        Next
        Ui.Run(Sub()
                   App.FreshMachine()
                   App.MakeFile("a.txt")
                   Dim frm = App.StartMain()
                   Ui.Replies.Enqueue(ConnectThroughSettings("filecheck"))
                   frm.CmdSettingSystem.PerformClick()
                   ' Pump lets the modal settings dialog and its queued reply finish before the
                   ' title is checked.
                   Ui.Pump()
                   Assert.EndsWith("【Connect SQL Server】", frm.Text)
                   App.RegisterFolder(frm, App.WorkFolder)
                   frm.CmdSerch.PerformClick()
                   Ui.Pump()
                   Assert.Contains("調査が終了しました.", Ui.Messages)
                   ' On the server the file is stored by its path under the root, "\a.txt", and no
                   ' record is written to the local database.
                   Assert.Equal("\a.txt", ServerQuery("select file_fullname_org from T_FILEINFO")(0)(0))
                   Assert.Empty(App.Query("select * from T_FILEINFO"))
                   ' An excluded subfolder is stored with who added it and on which computer.
                   frm.cmdFolderExclusion.PerformClick()
                   ' Creating sub/c.txt makes the subfolder, and its directory is what gets
                   ' dropped onto the exclusion list.
                   App.Drop(frm, "lstFolderExclusion_DragDrop", Path.GetDirectoryName(App.MakeFile("sub/c.txt")))
                   Assert.Equal({Environment.UserName, Environment.MachineName}, ServerQuery("select MK_LOGINUSER, MK_COMPUTER from M_EXCLUSION_FOLDER")(0))
                   Ui.Replies.Enqueue(Sub(f As Form)
                                          CType(f, frmSettingSystem).chkSQLServer.Checked = False
                                          CType(f, frmSettingSystem).CmdSave.PerformClick()
                                      End Sub)
                   frm.CmdSettingSystem.PerformClick()
                   Ui.Pump()
                   Assert.DoesNotContain("【Connect SQL Server】", frm.Text)
                   ' Back on the local database, whose folder list is empty, no folders are shown.
                   Assert.Equal(0, frm.LstFolder.Items.Count)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AWrongPasswordFailsTheConnectionTestAndStaysOnTheDatabaseFile()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   Ui.Replies.Enqueue(ConnectThroughSettings("wrong"))
                   frm.CmdSettingSystem.PerformClick()
                   Ui.Pump()
                   ' A failed connection test shows a box whose text starts with the failure, and
                   ' ConnectThroughSettings then saves with the server turned off.
                   Assert.Contains(Ui.Messages, Function(m) m.StartsWith("SQLServer接続に失敗しました."))
                   Assert.DoesNotContain("【Connect SQL Server】", frm.Text)
                   frm.Close()
               End Sub)
    End Sub

End Class

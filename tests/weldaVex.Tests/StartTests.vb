''' <summary>Job: the program's start (frmFileCheck Load and Shown).</summary>
Public Class StartTests

    <Fact>
    Public Sub FirstStartMovesTheTemplateUpgradesItAndShowsAnEmptyFolderList()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   Assert.StartsWith("weldaVex ver:", frm.Text)
                   Assert.True(File.Exists(Path.Combine(App.SettingFolder, "fileCheck.mdb")))
                   ' On the first start the template database moves from the exe folder to the
                   ' setting folder.
                   Assert.False(File.Exists(Path.Combine(App.ExeFolder, "fileCheck.mdb")))
                   ' After the upgrade the database holds 20 tables, and M_FILE_TYPE holds 11
                   ' rows.
                   Assert.Equal(20L, App.Query("select count(*) from sqlite_master where type='table'")(0)(0))
                   Assert.Equal(11L, App.Query("select count(*) from M_FILE_TYPE")(0)(0))
                   Assert.Equal(0, frm.LstFolder.Items.Count)
                   Assert.Empty(Ui.Messages)
                   frm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WithoutADatabaseTheStartSaysItCouldNotConnect()
        Ui.Run(Sub()
                   App.FreshMachine()
                   ' Deleting the template leaves nothing to move, so the start has no database.
                   File.Delete(Path.Combine(App.ExeFolder, "fileCheck.mdb"))
                   Dim frm = App.StartMain()
                   Assert.Equal("MDBに接続できませんでした.", frm.lblMessageStatus.Text)
                   ' Scanning stays disabled without a database, and the start shows one box.
                   Assert.False(frm.CmdSerch.Enabled)
                   Assert.Single(Ui.Messages)
                   frm.Close()
               End Sub)
    End Sub

End Class

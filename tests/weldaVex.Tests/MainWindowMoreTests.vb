''' <summary>Main window jobs 15-17 and 20-24: the forms it opens, the data locations, help and exit.</summary>
Public Class MainWindowMoreTests

    ''' <summary>Job 15: 表示 opens the file list of the scanned folder modally; with no selection or no files it refuses.</summary>
    <Fact>
    Public Sub FileListOpensForAScannedFolder()
        ' The first click happens before any folder is registered, so the status label must report
        ' that nothing is selected instead of a form opening.
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   frm.CmdFileList.PerformClick()
                   Assert.Equal(" 選択されていません.", frm.lblMessageStatus.Text)
                   ' After registering the work folder but before any scan, the same button must
                   ' show exactly one message box and open nothing, because the folder has no
                   ' scanned files yet.
                   App.RegisterFolder(frm, App.WorkFolder)
                   frm.CmdFileList.PerformClick()
                   Assert.Equal({"対象のファイルが存在しないか" & vbCrLf & "[調査]が実行されていません."}, Ui.Messages)

                   ' Creating a file and clicking the scan button gives the folder something to
                   ' list; the reply queued next is the handler the test expects to receive the
                   ' file list form.
                   App.MakeFile("a.txt")
                   frm.CmdSerch.PerformClick()
                   Dim seen As String = Nothing
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                             Dim list = DirectCast(f, frmFileList)
                                                             ' frm.Visible is captured while the list is open;
                                                             ' the assert expects False here and True after the
                                                             ' click returns, which checks that the main window
                                                             ' hides during the modal list and comes back when it
                                                             ' closes.
                                                             seen = String.Join("|", list.txtFolderID.Text, list.TxtFolderRoot.Text, frm.Visible)
                                                             f.Close()
                                                         End Sub))
                   frm.CmdFileList.PerformClick()
                   ' The root shown in the list must equal App.WorkFolder exactly, so any trailing
                   ' separator or other path difference fails here.
                   Assert.Equal(String.Join("|", frm.txtFolderID.Text, App.WorkFolder, False), seen)
                   Assert.True(frm.Visible)
               End Sub)
    End Sub

    ''' <summary>Job 16: メモ opens the folder memo for the selected folder.</summary>
    <Fact>
    Public Sub FolderMemoOpensForTheFolder()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   App.RegisterFolder(frm, App.WorkFolder)
                   Dim seen As String = Nothing
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                             ' This is the same hide-while-open check as the file
                                                             ' list, but it closes through the memo's own close
                                                             ' button so that path runs too.
                                                             seen = DirectCast(f, frmFolderMemo).txtFolderID.Text & "|" & frm.Visible
                                                             DirectCast(f, frmFolderMemo).CmdClose.PerformClick()
                                                         End Sub))
                   frm.CmdFolderMemo.PerformClick()
                   Assert.Equal(frm.txtFolderID.Text & "|False", seen)
                   Assert.True(frm.Visible)
               End Sub)
    End Sub

    ''' <summary>Job 17: the open buttons hand their paths to xdg-open; 条件 creates Setting\&lt;id&gt; first.</summary>
    <Fact>
    Public Sub DataLocationsOpen()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   App.RegisterFolder(frm, App.WorkFolder)
                   ' The settings-location button must create Setting\<id> under App.SettingFolder
                   ' before handing it on, which is why the directory is asserted right after this
                   ' click and before the other buttons.
                   frm.CmdWhereComment.PerformClick()
                   Assert.True(Directory.Exists(Path.Combine(App.SettingFolder, frm.txtFolderID.Text)))
                   frm.CmdExploer.PerformClick()
                   frm.cmdLog.PerformClick()
                   frm.cmdAccess.PerformClick()
                   frm.objMenuFolderOpen.PerformClick()
                   ' None of the five open actions may raise a message box.
                   Assert.Empty(Ui.Messages)
                   ' Both sides are sorted because only the set of opened paths is checked, not
                   ' their order; the expected list holds App.WorkFolder twice, so two of the five
                   ' clicks must open it.
                   Assert.Equal({Path.Combine(App.SettingFolder, frm.txtFolderID.Text), App.WorkFolder, Path.Combine(App.ExeFolder, "log"),
                                 Path.Combine(App.SettingFolder, "fileCheck.mdb"), App.WorkFolder}.OrderBy(Function(p) p), App.Opened(5).OrderBy(Function(p) p))
               End Sub)
    End Sub

    ''' <summary>Job 20: system settings open beside the main window; what they save is read back on close.</summary>
    <Fact>
    Public Sub SystemSettingsAreReadBackOnClose()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   App.RegisterFolder(frm, App.WorkFolder)
                   Dim seen As String = Nothing
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                             Dim setting = DirectCast(f, frmSettingSystem)
                                                             ' pintLeft and pintTop on the settings form must
                                                             ' equal the main window's Left and Top, and the main
                                                             ' window must be hidden while the settings form is
                                                             ' open.
                                                             seen = setting.pintLeft & "|" & setting.pintTop & "|" & frm.Visible
                                                             ' The saved text is only observed later, when the
                                                             ' create-folder click after closing uses it, which
                                                             ' proves the saved setting was read back.
                                                             setting.txtFolderChange.Text = "_確認用"
                                                             setting.CmdSave.PerformClick()
                                                         End Sub))
                   frm.CmdSettingSystem.PerformClick()
                   Assert.Equal(frm.Left & "|" & frm.Top & "|False", seen)
                   frm.CmdFileSashiSetting.PerformClick()
                   frm.CmdCreateFolder.PerformClick()
                   ' Only the last message is checked, so any earlier messages from these two
                   ' clicks don't affect the result.
                   Assert.EndsWith("「_確認用」を作成します.", Ui.Messages.Last())
                   Assert.True(Directory.Exists(Path.Combine(App.WorkFolder, "_確認用")))
               End Sub)
    End Sub

    ''' <summary>Job 21: テンプレート opens the template settings for the selected folder.</summary>
    <Fact>
    Public Sub TemplateSettingsOpenForTheFolder()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   App.RegisterFolder(frm, App.WorkFolder)
                   Dim seen As String = Nothing
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                             Dim setting = DirectCast(f, frmSettingFolder)
                                                             ' The root is trimmed before comparison, so padding
                                                             ' in the template form's root box is tolerated;
                                                             ' pintLeft must equal the main window's Left.
                                                             seen = String.Join("|", setting.txtFolderID.Text, setting.TxtFolderRoot.Text.Trim, setting.pintLeft, frm.Visible)
                                                             setting.CmdClose.PerformClick()
                                                         End Sub))
                   frm.cmdSettingFolder.PerformClick()
                   Assert.Equal(String.Join("|", frm.txtFolderID.Text, App.WorkFolder, frm.Left, False), seen)
                   Assert.True(frm.Visible)
               End Sub)
    End Sub

    ''' <summary>Job 22: 差換え needs a replacement folder, opens frmSashi with the folder's data and takes back its counters.</summary>
    <Fact>
    Public Sub ReplacementOpensAndTakesBackTheCounters()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   App.RegisterFolder(frm, App.WorkFolder)
                   ' Without a replacement folder set, the click shows only this one message and
                   ' opens nothing.
                   frm.CmdFileSashi.PerformClick()
                   Assert.Equal({"変更保存フォルダが未設定です."}, Ui.Messages)

                   Dim sashi = Directory.CreateDirectory(Path.Combine(App.WorkFolder, "sashi")).FullName
                   ' The replacement folder is set by invoking the form's txtFolderSashi_DragDrop
                   ' handler through App.Drop rather than by typing it.
                   App.Drop(frm, "txtFolderSashi_DragDrop", sashi)
                   Dim seen As String = Nothing
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                             Dim s = DirectCast(f, frmSashi)
                                                             seen = String.Join("|", s.txtFolderID.Text, s.txtFolderSashi.Text, s.TxtFolderRoot.Text, frm.Visible)
                                                             ' The count of 7 and pCopyFileNew set to True before
                                                             ' closing are what the main window must take back:
                                                             ' afterwards its txtCountAll reads "7" and
                                                             ' M_FOLDER's ファイル数最新 holds 7 for this folder.
                                                             s.txtCountAll.Text = "7"
                                                             basFileCheck.pCopyFileNew = True
                                                             s.cmdClose.PerformClick()
                                                         End Sub))
                   frm.CmdFileSashi.PerformClick()
                   Assert.Equal(String.Join("|", frm.txtFolderID.Text, sashi, App.WorkFolder, False), seen)
                   Assert.Equal("7", frm.txtCountAll.Text)
                   ' CInt keeps the id numeric inside the SQL text; the first column of the first
                   ' row is compared with 7L, so the result must come back as a Long.
                   Assert.Equal(7L, App.Query("select ファイル数最新 from M_FOLDER where folder_id=" & CInt(frm.txtFolderID.Text))(0)(0))
               End Sub)
    End Sub

    ''' <summary>Job 23: ? hands the help address to xdg-open.</summary>
    <Fact>
    Public Sub HelpOpensTheHelpAddress()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   ' With no folder registered, the help button must still open exactly one
                   ' location and show no message.
                   frm.cmdHelp.PerformClick()
                   Assert.Empty(Ui.Messages)
                   Assert.Equal({"http://docs.example/files/FILECHECK.pdf"}, App.Opened(1))
               End Sub)
    End Sub

    ''' <summary>Job 24: closing saves the window settings, hand-typed excluded folders and the log, and the next start restores them; in debug mode closing also backs up the DB.</summary>
    <Fact>
    Public Sub ExitSavesAndTheNextStartRestores()
        Ui.Run(Sub()
                   ' App.Scanned yields a window whose folder is already scanned; entry keeps the
                   ' selected folder text so the restarted window can be compared with it.
                   Dim frm = App.Scanned()
                   Dim entry = frm.LstFolder.Text
                   ' Index 2 of the font size box is expected to be 12, as both the ini line and
                   ' the restored combo text show.
                   frm.CmbFontSize.SelectedIndex = 2
                   frm.cmdFolderExclusion.PerformClick()
                   frm.txtFolderAdd.Text = "bin"
                   frm.cmdFolderAdd.PerformClick()
                   frm.Close()

                   ' The file is read as Shift-JIS and its first three lines are skipped, so only
                   ' the last three are pinned: folder name, font size 12 and a backup marker of
                   ' "-", since debug mode is off at this close.
                   Dim ini = File.ReadAllLines(Path.Combine(App.SettingFolder, "weldaVex_frmFileCheck.ini"), Text.Encoding.GetEncoding("Shift-JIS"))
                   Assert.Equal({"FOLDER_NAME:" & entry, "FONT_SIZE:12", "MDB_BACK_UP:-"}, ini.Skip(3))
                   ' Single() requires exactly one log file matching the pattern, so a second log
                   ' file present here would fail the test.
                   Dim log = Directory.GetFiles(Path.Combine(App.ExeFolder, "log"), "log_lstLog_*.txt").Single()
                   Assert.Contains(File.ReadAllLines(log, Text.Encoding.GetEncoding("Shift-JIS")), Function(l) l.StartsWith(" 開始しました. : " & App.WorkFolder))

                   Dim again = App.StartMain()
                   Assert.Equal(entry, again.LstFolder.Text)
                   Assert.Equal("12", again.CmbFontSize.Text)
                   ' The hand-typed exclusion "bin" must come back as ".\bin<手入力>", a relative
                   ' path with a marker, and must be the only entry.
                   Assert.Equal({".\bin<手入力>"}, again.lstFolderExclusion.Items.Cast(Of String))
                   ' Debug mode is switched on only for the second close, so the dated backup file
                   ' is expected only after it.
                   basFileCheck.pbolDebugMode = True
                   again.Close()
                   Assert.True(File.Exists(Path.Combine(App.SettingFolder, "BackUp", Now.ToString("yyyyMMdd") & "_fileCheck.mdb")))
                   ' A third start must show the backup date on the backup button in yyyy/MM/dd
                   ' form, and pbolDebugMode must read False again afterwards.
                   Assert.Equal(Now.ToString("yyyy/MM/dd"), App.StartMain().cmdBackUpMDB.Text)
                   Assert.False(basFileCheck.pbolDebugMode)
               End Sub)
    End Sub

End Class

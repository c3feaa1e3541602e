''' <summary>Jobs 1-12 of the main window (frmFileCheck): folder list, folder settings, work folders, extensions.</summary>
Public Class MainWindowTests

    ''' <summary>A first start with folders a and b under the work folder registered and listed in that order; b is selected.</summary>
    Private Function TwoFolders() As frmFileCheck
        ' The folders are created on disk before they are registered. Registering a before b gives
        ' folder IDs 00001 and 00002. Later asserts and queries rely on that, for example
        ' txtFolderID "00002" and "where folder_id=2" for b.
        Dim frm = App.FirstStart()
        For Each name In {"a", "b"}
            Directory.CreateDirectory(Path.Combine(App.WorkFolder, name))
            App.RegisterFolder(frm, Path.Combine(App.WorkFolder, name))
        Next
        ' CmdFind reloads the list from M_FOLDER and leaves no entry selected: after a reload,
        ' txtFolderID reads "" in FolderListReloadsAndFontSizeApplies. So Pick must follow for the
        ' body to hold a folder.
        frm.CmdFind.PerformClick()
        Pick(frm, "b")
        Return frm
    End Function

    ''' <summary>Clicks the list entry of a folder under the work folder.</summary>
    Private Sub Pick(frm As frmFileCheck, name As String)
        ' List entries are tab-separated, with the full path between two tabs. Matching the tabs
        ' on both sides keeps "b" from matching another entry whose path only contains that text.
        ' First throws if no entry matches, so a wrong name fails the test here rather than later.
        Dim item = frm.LstFolder.Items.Cast(Of String).First(Function(i) i.Contains(vbTab & Path.Combine(App.WorkFolder, name) & vbTab))
        ' Setting SelectedIndex runs the list's selection handling, which loads the folder's
        ' settings into the body. The asserts after each Pick read txtFolderID and the other
        ' fields it fills.
        frm.LstFolder.SelectedIndex = frm.LstFolder.Items.IndexOf(item)
    End Sub

    ''' <summary>One M_FOLDER value of a folder.</summary>
    Private Function Folder(column As String, Optional name As String = "b") As Object
        ' Only the first column of the first row is returned. Values come back as stored, so flags
        ' compare as Long (1L, 0L) and a column never written compares as DBNull, as the
        ' invalid_flg check for folder a shows.
        Return App.Query("select " & column & " from M_FOLDER where folder_name='" & Path.Combine(App.WorkFolder, name) & "'")(0)(0)
    End Function

    ''' <summary>A reply to the folder dialog: picks the folder and presses OK.</summary>
    Private Function Browse(folder As String) As Action(Of Form)
        ' The returned action plays the user at the folder dialog. It sets SelectedPath on the
        ' FolderBrowserDialog reached through the dialog form's "owner" field, then sets
        ' DialogResult to OK. The code that opened the dialog then sees a confirmed choice of that
        ' path.
        Return Sub(f)
                   CType(Ui.Field(f, "owner"), FolderBrowserDialog).SelectedPath = folder
                   f.DialogResult = DialogResult.OK
               End Sub
    End Function

    ''' <summary>A text file the program keeps in its settings folder.</summary>
    Private Function Setting(name As String) As String
        ' Settings files live in App.SettingFolder under names such as
        ' frmFileCheck_00002.ExtensionExtend.ini, where the folder ID is part of the name.
        Dim full = Path.Combine(App.SettingFolder, name)
        ' The file is decoded as Shift-JIS, the same encoding this class uses when it writes the
        ' exclusion-folder file in SelectingAFolderLoadsItsSettings. A file that was never written
        ' gives "", so DoesNotContain holds and Contains fails instead of throwing.
        Return If(File.Exists(full), File.ReadAllText(full, System.Text.Encoding.GetEncoding("Shift-JIS")), "")
    End Function

    ''' <summary>Job 1: a second start changes no schema, reselects the last folder and shows the list in the saved font size.</summary>
    <Fact>
    Public Sub SecondStartRestoresTheLastFolderAndFontSize()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' The font size is chosen before Close, so the saved value is what the second
                   ' start must bring back: 12 becomes a Font.Size of 12.0F.
                   frm.CmbFontSize.SelectedItem = "12"
                   frm.Close()
                   Dim schema = "select count(*) from sqlite_master m join pragma_table_info(m.name)"
                   Dim columns = App.Query(schema)(0)(0)
                   frm = App.StartMain()
                   Assert.Equal(columns, App.Query(schema)(0)(0))
                   ' After the second start M_FILE_TYPE holds exactly 11 rows, so starting again
                   ' did not insert its file types a second time.
                   Assert.Equal(11L, App.Query("select count(*) from M_FILE_TYPE")(0)(0))
                   ' b was the selected folder when the window closed, so the restart reselects
                   ' 00002 and enables panBody, which holds that folder's settings.
                   Assert.Equal("00002", frm.txtFolderID.Text)
                   Assert.True(frm.panBody.Enabled)
                   Assert.Equal(12.0F, frm.LstFolder.Font.Size)
               End Sub)
    End Sub

    ''' <summary>Job 2: a folder dropped onto the list is registered, lower-cased, listed and selected.</summary>
    <Fact>
    Public Sub DroppedFolderIsRegisteredAndSelected()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   App.RegisterFolder(frm, App.WorkFolder)
                   ' The registered row's title equals the last path segment of the folder. For
                   ' example, a work folder ending in "work" gets the title "work".
                   Dim rows = App.Query("select folder_name, タイトル, サブフォルダフラグ, invalid_flg from M_FOLDER")
                   Assert.Single(rows)
                   Assert.Equal(App.WorkFolder, rows(0)(0))
                   Assert.Equal(Path.GetFileName(App.WorkFolder), rows(0)(1))
                   ' As the only entry, the new folder sits at index 0. Ui.Messages being empty
                   ' shows that a first registration raises no prompt.
                   Assert.Equal(0, frm.LstFolder.SelectedIndex)
                   Assert.Equal(App.WorkFolder, frm.TxtFolderRoot.Text.Trim)
                   Assert.Equal("00001", frm.txtFolderID.Text)
                   Assert.True(frm.panBody.Enabled)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>Job 2 checks: a registered folder again asks Yes/No (Yes adds it, No refuses); a file is refused.</summary>
    <Fact>
    Public Sub RegisteringAgainAsksAndAFileIsRefused()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   App.RegisterFolder(frm, App.WorkFolder)
                   ' The replies are taken in order. No answers the question about registering an
                   ' existing folder again. OK dismisses the notice that follows. This matches
                   ' Messages(0) and Messages(1), and the row count stays at 1.
                   Ui.Replies.Enqueue(DialogResult.No)
                   Ui.Replies.Enqueue(DialogResult.OK)
                   App.RegisterFolder(frm, App.WorkFolder)
                   Assert.Equal(1L, App.Query("select count(*) from M_FOLDER")(0)(0))
                   Assert.StartsWith("既に存在しているものを追加しようとしました.", Ui.Messages(0))
                   Assert.Equal("追加フォルダは既に存在しています.", Ui.Messages(1))
                   ' With no reply queued, the same path is registered a second time, and M_FOLDER
                   ' now holds two rows for one folder.
                   App.RegisterFolder(frm, App.WorkFolder)
                   Assert.Equal(2L, App.Query("select count(*) from M_FOLDER")(0)(0))
                   ' App.MakeFile creates a real file under the work folder. Registering it is
                   ' refused with the last message, and the row count stays at 2.
                   App.RegisterFolder(frm, App.MakeFile("note.txt"))
                   Assert.Equal("ファイルは追加できません.", Ui.Messages.Last())
                   Assert.Equal(2L, App.Query("select count(*) from M_FOLDER")(0)(0))
               End Sub)
    End Sub

    ''' <summary>Job 3: 表示 reloads the list from M_FOLDER, the font size applies, and a listed folder loads again when clicked.</summary>
    <Fact>
    Public Sub FolderListReloadsAndFontSizeApplies()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' The row is written straight into M_FOLDER, not through the window, so only a
                   ' reload can show it. Its path lies outside the work folder, so Pick never
                   ' matches it.
                   App.Query("insert into M_FOLDER (folder_name, タイトル, invalid_flg) values ('/tmp/elsewhere', 'c', 0)")
                   frm.CmdFind.PerformClick()
                   Assert.Equal(3, frm.LstFolder.Items.Count)
                   ' After the reload the list has 3 entries and nothing is selected, so the body
                   ' shows no folder ID until Pick runs.
                   Assert.Equal("", frm.txtFolderID.Text)
                   Pick(frm, "b")
                   Assert.Equal("00002", frm.txtFolderID.Text)
                   ' The font size applies to the list at once, with no reload needed. The reload
                   ' and Pick that follow show that selection still works after the change.
                   frm.CmbFontSize.SelectedItem = "12"
                   Assert.Equal(12.0F, frm.LstFolder.Font.Size)
                   frm.CmdFind.PerformClick()
                   Pick(frm, "b")
                   Assert.Equal("00002", frm.txtFolderID.Text)
               End Sub)
    End Sub

    ''' <summary>Job 4: selecting a folder loads its M_FOLDER row and its own settings files.</summary>
    <Fact>
    Public Sub SelectingAFolderLoadsItsSettings()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' The row is changed and both per-folder settings files are written while b is
                   ' already selected. Picking a and then b makes the window load b again, so the
                   ' asserts see the stored values and not the ones from the first load.
                   App.Query("update M_FOLDER set 拡張子='pdf', FILE_ID管理フラグ=1, ファイル数最新=5 where folder_id=2")
                   ' This settings file holds one "key:value" pair per line. Here ExtensionExtend
                   ' carries the excluded extensions and CHK_ExtensionExtend carries the check box
                   ' state.
                   File.WriteAllText(Path.Combine(App.SettingFolder, "frmFileCheck_00002.ExtensionExtend.ini"), "ExtensionExtend:bak" & vbCrLf & "CHK_ExtensionExtend:True")
                   ' Entries typed by hand are kept as a relative path with the <手入力> marker,
                   ' written in Shift-JIS like the files the program keeps.
                   File.WriteAllText(Path.Combine(App.SettingFolder, "frmFileCheck_00002.ExtensionFolder.ini"), ".\tmp<手入力>", System.Text.Encoding.GetEncoding("Shift-JIS"))
                   Pick(frm, "a")
                   Pick(frm, "b")
                   Assert.Equal("00002", frm.txtFolderID.Text)
                   Assert.Equal("pdf", frm.txtFileExtend.Text)
                   Assert.True(frm.ChkFileID.Checked)
                   Assert.Equal("5", frm.txtCountAll.Text)
                   Assert.Equal("bak", frm.txtFileExclusionExtend.Text)
                   Assert.True(frm.chkExclusionExtend.Checked)
                   ' The entry is listed exactly as stored, marker included. With one excluded
                   ' folder loaded, the exclusion button is LightGreen.
                   Assert.Equal(".\tmp<手入力>", frm.lstFolderExclusion.Items(0))
                   Assert.Equal(Drawing.Color.LightGreen, frm.cmdFolderExclusion.BackColor)
                   Assert.True(frm.panBody.Enabled)
               End Sub)
    End Sub

    ''' <summary>Job 5: the list menu disables a folder and, with 無効表示, re-enables it; 無効フラグ writes at once.</summary>
    <Fact>
    Public Sub FolderIsDisabledAndEnabledAgain()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' With b selected, the menu shows a confirmation and sets invalid_flg to 1. The
                   ' list then leaves the disabled folder out, so only a remains.
                   frm.objMenuFolderDel.PerformClick()
                   Assert.Equal("フォルダを削除(無効)にします.", Ui.Messages(0))
                   Assert.Equal(1L, Folder("invalid_flg"))
                   Assert.Equal(1, frm.LstFolder.Items.Count)
                   ' Checking ChkInvalid relists with disabled folders included, bringing the
                   ' count back to 2. Selecting b then shows ChkInvalidEdit checked, which mirrors
                   ' invalid_flg 1.
                   frm.ChkInvalid.Checked = True
                   Assert.Equal(2, frm.LstFolder.Items.Count)
                   Pick(frm, "b")
                   Assert.True(frm.ChkInvalidEdit.Checked)
                   ' The enable item writes 0 at once. Checking ChkInvalidEdit writes 1 again
                   ' without any save button.
                   frm.objMenuFolderOn.PerformClick()
                   Assert.Equal(0L, Folder("invalid_flg"))
                   frm.ChkInvalidEdit.Checked = True
                   Assert.Equal(1L, Folder("invalid_flg"))
                   ' Disabling a folder that is already disabled leaves invalid_flg at 1. Folder a
                   ' was never touched, so its invalid_flg is still DBNull from registration.
                   frm.objMenuFolderDel.PerformClick()
                   Assert.Equal(1L, Folder("invalid_flg"))
                   Assert.IsType(Of DBNull)(Folder("invalid_flg", "a"))
               End Sub)
    End Sub

    ''' <summary>Job 6: a title changed in frmSettingFolderTitle shows in the reloaded list, same entry selected.</summary>
    <Fact>
    Public Sub NewTitleShowsInTheList()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' The queued action runs against frmSettingFolderTitle once it opens: it types
                   ' a title and clicks its save button. The main window then reloads the list and
                   ' reselects the same folder.
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                               CType(f, frmSettingFolderTitle).txtTitle.Text = "Zeta"
                                                               CType(f, frmSettingFolderTitle).CmdSave.PerformClick()
                                                           End Sub))
                   frm.cmdSettingFolderTitle.PerformClick()
                   Assert.Equal("Zeta", Folder("タイトル"))
                   ' List entries begin with the title, so the selected entry's text starts with
                   ' "Zeta".
                   Assert.StartsWith("Zeta", frm.LstFolder.Text)
                   Assert.Equal("00002", frm.txtFolderID.Text)
               End Sub)
    End Sub

    ''' <summary>Job 7: a root path changed in frmRootFolder shows in the reloaded list and the body.</summary>
    <Fact>
    Public Sub NewRootShowsInTheList()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' The new root "c" is never created on disk. The asserts still find it in
                   ' M_FOLDER, in the list entry (between tabs) and in TxtFolderRoot.
                   Dim moved = Path.Combine(App.WorkFolder, "c")
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                               CType(f, frmRootFolder).txtFolderRootChange.Text = moved
                                                               CType(f, frmRootFolder).CmdSave.PerformClick()
                                                           End Sub))
                   frm.CmdChangeRootFolder.PerformClick()
                   Assert.Equal(moved, App.Query("select folder_name from M_FOLDER where folder_id=2")(0)(0))
                   Assert.Contains(vbTab & moved & vbTab, frm.LstFolder.Text)
                   Assert.Equal(moved, frm.TxtFolderRoot.Text.Trim)
                   ' The main window is still visible after the root dialog closes.
                   Assert.True(frm.Visible)
               End Sub)
    End Sub

    ''' <summary>Jobs 6 and 7: the title and root-folder dialogs are disposed once closed (Mono would finalise them later, on its own thread, and end the program).</summary>
    <Fact>
    Public Sub ClosedDialogsAreDisposed()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' The queued actions add each dialog to this list and close it without saving.
                   ' The list therefore holds the two dialog instances in the order their buttons
                   ' were clicked.
                   Dim dialogs As New List(Of Form)
                   ' The title button is clicked first and the root button second, which fixes the
                   ' expected type-name order in the assert below.
                   For Each button As Button In {frm.cmdSettingFolderTitle, frm.CmdChangeRootFolder}
                       Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                                   dialogs.Add(f)
                                                                   f.Close()
                                                               End Sub))
                       button.PerformClick()
                   Next
                   Assert.Equal({"frmSettingFolderTitle", "frmRootFolder"}, dialogs.Select(Function(f) f.GetType().Name))
                   Assert.All(dialogs, Sub(f) Assert.True(f.IsDisposed))
               End Sub)
    End Sub

    ''' <summary>Job 8: work folders are created under the root, dropped, cleared, each saved in M_FOLDER.</summary>
    <Fact>
    Public Sub WorkFoldersAreCreatedDroppedAndCleared()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' root is b's folder. Both work folders are created under it with fixed names:
                   ' _変更保存フォルダ and _差換えフォルダ.
                   Dim root = Path.Combine(App.WorkFolder, "b")
                   ' CmdFileSashiSetting shows panSashi. Its create buttons are clicked in order,
                   ' and each shows a message before it acts.
                   frm.CmdFileSashiSetting.PerformClick()
                   Assert.True(frm.panSashi.Visible)
                   frm.CmdCreateFolder.PerformClick()
                   frm.CmdCreateFolderSashi.PerformClick()
                   ' The change-save folder is checked on disk. Both paths are checked in
                   ' M_FOLDER.
                   Assert.True(Directory.Exists(Path.Combine(root, "_変更保存フォルダ")))
                   Assert.Equal(Path.Combine(root, "_変更保存フォルダ"), Folder("フォルダ変更保存"))
                   Assert.Equal(Path.Combine(root, "_差換えフォルダ"), Folder("フォルダ差換え"))
                   ' App.Drop feeds the given paths to the named DragDrop handler. A single folder
                   ' dropped here replaces the stored replacement folder at once.
                   App.Drop(frm, "txtFolderSashi_DragDrop", Path.Combine(App.WorkFolder, "a"))
                   Assert.Equal(Path.Combine(App.WorkFolder, "a"), Folder("フォルダ差換え"))
                   ' Clearing stores "" in フォルダ変更保存 rather than DBNull.
                   frm.CmdOpenFolderClear.PerformClick()
                   Assert.Equal("", Folder("フォルダ変更保存"))
                   frm.cmdCloseSashi.PerformClick()
                   Assert.False(frm.panSashi.Visible)
                   ' Only the first line of each message is compared, split at vbCr, so any detail
                   ' lines after it do not matter.
                   Assert.Equal({"変更保存フォルダを作成します.", "差換えフォルダを作成します.", "変更保存フォルダを空白(クリア)します."}, Ui.Messages.Select(Function(m) m.Split(vbCr)(0)))
               End Sub)
    End Sub

    ''' <summary>Job 8 checks: a browsed root or other work folder is refused, a browsed folder is saved; drops of several items or a file are refused.</summary>
    <Fact>
    Public Sub WorkFolderChecks()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   Dim root = Path.Combine(App.WorkFolder, "b")
                   Dim other = Path.Combine(App.WorkFolder, "a")
                   frm.CmdFileSashiSetting.PerformClick()
                   ' Each CmdRef click opens the folder dialog. Choosing root itself is refused,
                   ' and the queued OK dismisses that notice. The second click chooses a, which is
                   ' accepted and saved.
                   Ui.Replies.Enqueue(Browse(root))
                   Ui.Replies.Enqueue(DialogResult.OK)
                   frm.CmdRef.PerformClick()
                   Ui.Replies.Enqueue(Browse(other))
                   frm.CmdRef.PerformClick()
                   Assert.Equal(other, Folder("フォルダ変更保存"))
                   ' a is now the change-save folder, so choosing it as the replacement folder is
                   ' refused as the same folder.
                   Ui.Replies.Enqueue(Browse(other))
                   Ui.Replies.Enqueue(DialogResult.OK)
                   frm.CmdRefSashi.PerformClick()
                   ' Two paths in one drop are refused. So is a file. The replacement folder is
                   ' left at "".
                   App.Drop(frm, "txtFolderChange_DragDrop", root, other)
                   App.Drop(frm, "txtFolderSashi_DragDrop", App.MakeFile("note.txt"))
                   Assert.Equal("", Folder("フォルダ差換え"))
                   Assert.Equal({"変更保存フォルダと調査フォルダが同じです.", "差換えフォルダと保存変更フォルダが同じです.", "複数のフォルダは追加できません.", "ファイルは追加できません."}, Ui.Messages.Select(Function(m) m.Split(vbCr)(0)))
               End Sub)
    End Sub

    ''' <summary>Job 9: the extension panel adds and checks entries, closing merges them into the text and saves the list; s sorts.</summary>
    <Fact>
    Public Sub ExtensionListFillsTheTargetExtensions()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' "XLS" is already in the text before the panel opens. After closing it comes
                   ' back lower-case beside the checked entries.
                   frm.txtFileExtend.Text = "XLS"
                   frm.cmdExtendList.PerformClick()
                   Assert.True(frm.panExtendList.Visible)
                   frm.txtExtendAdd.Text = "PDF"
                   ' "PDF" is added twice. It is stored as "pdf", and the second add creates no
                   ' second entry: the later count of 12 includes it once, and only "pdf" is
                   ' checked after the Office set is added.
                   frm.cmdExtendAdd.PerformClick()
                   frm.cmdExtendAdd.PerformClick()
                   frm.cmdExtendAddOffice.PerformClick()
                   Assert.Equal(12, frm.lstExtension.Items.Count)
                   Assert.Equal({"pdf"}, frm.lstExtension.CheckedItems.Cast(Of String))
                   ' Select all and unselect all leave nothing checked, so only doc and pdf are
                   ' checked when the panel closes.
                   frm.cmdExtendSelectAll.PerformClick()
                   frm.cmdExtendUnSelectAll.PerformClick()
                   frm.lstExtension.SetItemChecked(frm.lstExtension.Items.IndexOf("doc"), True)
                   frm.lstExtension.SetItemChecked(frm.lstExtension.Items.IndexOf("pdf"), True)
                   ' Closing merges the checked entries with the text. For example, "XLS" plus doc
                   ' and pdf gives "doc,pdf,xls": lower-case, sorted and comma-joined. This is
                   ' stored in 拡張子, and the panel's list is saved to a settings file with no
                   ' folder ID in its name.
                   frm.cmdCloseExtend.PerformClick()
                   Assert.False(frm.panExtendList.Visible)
                   Assert.Equal("doc,pdf,xls", frm.txtFileExtend.Text)
                   Assert.Equal("doc,pdf,xls", Folder("拡張子"))
                   Assert.Contains("pdf", Setting("frmFileCheck.Extension.ini"))
                   frm.cmdExtendList.PerformClick()
                   ' Clearing empties the list, and closing rewrites frmFileCheck.Extension.ini
                   ' without pdf.
                   frm.cmdClearExt.PerformClick()
                   Assert.Equal(0, frm.lstExtension.Items.Count)
                   frm.cmdCloseExtend.PerformClick()
                   Assert.DoesNotContain("pdf", Setting("frmFileCheck.Extension.ini"))
                   ' Ui.Fire calls the named handler directly, because a Label has no
                   ' PerformClick. This clear empties the text with no reply queued.
                   Ui.Fire(frm, "lblExtendClear_Click")
                   Assert.Equal("", frm.txtFileExtend.Text)
               End Sub)
    End Sub

    ''' <summary>Job 10: excluded extensions picked in frmExtend come back to the main window and are saved by 保存.</summary>
    <Fact>
    Public Sub ExcludedExtensionsComeBackFromFrmExtend()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' This T_EXTEND row for folder 2 is the only candidate frmExtend can list. The
                   ' queued action selects it, adds it, runs the dialog's save handler and closes.
                   App.Query("insert into T_EXTEND (folder_id, file_extend) values (2, 'txt')")
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                               Dim dlg = CType(f, frmExtend)
                                                               dlg.lstExtend.SelectedIndex = 0
                                                               dlg.cmdAdd1.PerformClick()
                                                               dlg.cmdAdd.PerformClick()
                                                               Ui.Fire(dlg, "CmdSave_Click")
                                                               dlg.cmdClose.PerformClick()
                                                           End Sub))
                   frm.cmdEditExclusionExtend.PerformClick()
                   Assert.Equal("txt", frm.txtFileExclusionExtend.Text)
                   ' The excluded extensions are written to the per-folder file by 保存, not when
                   ' they come back from frmExtend. The file ends up with an "ExtensionExtend:txt"
                   ' line and a "CHK_ExtensionExtend:True" line.
                   frm.chkExclusionExtend.Checked = True
                   frm.CmdSave.PerformClick()
                   Assert.Contains("ExtensionExtend:txt", Setting("frmFileCheck_00002.ExtensionExtend.ini"))
                   Assert.Contains("CHK_ExtensionExtend:True", Setting("frmFileCheck_00002.ExtensionExtend.ini"))
                   ' Both clear clicks show the same confirmation. No keeps the text. The second
                   ' click, with no reply queued, clears it. The message therefore appears twice
                   ' in Messages.
                   Ui.Replies.Enqueue(DialogResult.No)
                   Ui.Fire(frm, "lblExclusionExtend_Click")
                   Assert.Equal("txt", frm.txtFileExclusionExtend.Text)
                   Ui.Fire(frm, "lblExclusionExtend_Click")
                   Assert.Equal("", frm.txtFileExclusionExtend.Text)
                   Assert.Equal({"除外拡張子を、全て削除します.", "除外拡張子を、全て削除します."}, Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>Job 11: excluded subfolders: a drop is saved at once, a typed one on exit, a deleted one at once.</summary>
    <Fact>
    Public Sub ExcludedSubfoldersAreKept()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' The exclusion list of folder 00002 is kept in this file, and the asserts read
                   ' it after each step.
                   Dim ini = "frmFileCheck_00002.ExtensionFolder.ini"
                   frm.cmdFolderExclusion.PerformClick()
                   Assert.True(frm.panFolderExclusion.Visible)
                   ' A drop is written to the file at once.
                   App.Drop(frm, "lstFolderExclusion_DragDrop", Path.Combine(App.WorkFolder, "a"))
                   Assert.Contains(Path.Combine(App.WorkFolder, "a"), Setting(ini))
                   frm.txtFolderAdd.Text = "old"
                   ' A typed name becomes a relative ".\name<手入力>" entry. For example, "old"
                   ' becomes ".\old<手入力>". It is listed, but it is not in the file until the
                   ' window closes.
                   frm.cmdFolderAdd.PerformClick()
                   Assert.Equal({Path.Combine(App.WorkFolder, "a"), ".\old<手入力>"}, frm.lstFolderExclusion.Items.Cast(Of String))
                   Assert.DoesNotContain("old", Setting(ini))
                   frm.lstFolderExclusion.SelectedIndex = 0
                   ' Deleting the selected entry through the menu rewrites the file at once
                   ' without it.
                   frm.objMenuFolderDelExclusion.PerformClick()
                   Assert.DoesNotContain(Path.Combine(App.WorkFolder, "a"), Setting(ini))
                   ' Two paths in one drop are refused, and so is a file, each with its own
                   ' message.
                   App.Drop(frm, "lstFolderExclusion_DragDrop", Path.Combine(App.WorkFolder, "a"), App.WorkFolder)
                   App.Drop(frm, "lstFolderExclusion_DragDrop", App.MakeFile("note.txt"))
                   Assert.Equal({"複数のフォルダは追加できません.", "ファイルは追加できません."}, Ui.Messages)
                   ' Closing the panel keeps the button LightGreen, because the typed entry is
                   ' still listed.
                   frm.cmdCloseFolderExculusion.PerformClick()
                   Assert.Equal(Drawing.Color.LightGreen, frm.cmdFolderExclusion.BackColor)
                   ' Closing the window writes the typed entry.
                   frm.Close()
                   Assert.Contains(".\old<手入力>", Setting(ini))
               End Sub)
    End Sub

    ''' <summary>Job 12: subfolder/FILE_ID/rename and ReadOnly are written at once; DSO and TEXT Editor by 保存.</summary>
    <Fact>
    Public Sub ScanOptionsAreSaved()
        Ui.Run(Sub()
                   Dim frm = TwoFolders()
                   ' Each of these options writes M_FOLDER as soon as it changes. b is picked
                   ' again after each change, because the write reloads the folder and leaves
                   ' nothing selected.
                   frm.ChkSubFolder.Checked = False
                   Assert.Equal(0L, Folder("サブフォルダフラグ"))
                   Pick(frm, "b")
                   frm.ChkFileID.Checked = True
                   Assert.Equal(1L, Folder("FILE_ID管理フラグ"))
                   Pick(frm, "b")
                   frm.chkModeReadOnly.Checked = True
                   Assert.Equal(1L, Folder("MODE_READ_ONLY"))
                   ' The DSO and text-editor boxes and the extension text are changed together,
                   ' then 保存 writes them.
                   frm.chkDSONoSerach.Checked = True
                   frm.chkTextEdtior.Checked = True
                   ' The extension text is typed without leaving the field, so only 保存 brings
                   ' "pdf" into 拡張子.
                   frm.txtFileExtend.Text = "pdf"
                   Assert.Equal(1L, Folder("DSO_SERACH_FLG"))
                   frm.CmdSave.PerformClick()
                   ' This assert fixes what 保存 stores for folder_id=2: the DSO and text-editor
                   ' flags and the extension text.
                   Assert.Equal({0L, 0L, "pdf"}, App.Query("select DSO_SERACH_FLG, TEXT_EDITOR_FLG, 拡張子 from M_FOLDER where folder_id=2")(0))
                   ' 保存 also writes the per-folder settings files. Setting_00002_Ext.ini begins
                   ' with a header line that names the saved folder ID.
                   Assert.Contains("ExtensionExtend:", Setting("frmFileCheck_00002.ExtensionExtend.ini"))
                   Assert.Contains("# Save Folder ID    : 00002", Setting("Setting_00002_Ext.ini"))
               End Sub)
    End Sub

End Class

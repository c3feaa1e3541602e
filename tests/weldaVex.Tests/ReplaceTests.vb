Imports ClosedXML.Excel

''' <summary>Jobs 1-6 of the file replacement (frmSashi, opened by the main window's 差換え) and frmHistory.</summary>
Public Class ReplaceTests

    ''' <summary>Job 1: the list shows the replacement folder's files; selecting one reads its FILE_ID from the Subject.</summary>
    <Fact>
    Public Sub ListsTheReplacementFolderAndReadsTheSelectedFilesFileId()
        Ui.Run(Sub()
                   ' Scanned gives report.xlsx FILE_ID 00001 and an empty replacement folder.
                   ' Ui.OnDialog runs the action against the frmSashi that CmdFileSashi shows.
                   Dim main = Scanned("docs/report.xlsx")
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             ' An empty replacement folder is listed as the single
                                             ' entry "#ファイルなし".
                                             Assert.Equal({"#ファイルなし"}, s.LstFile.Items.Cast(Of String)())
                                             ' The file is copied in while the dialog is open, so
                                             ' only cmdRefresh brings it into the list. The copy
                                             ' carries the original's Subject, which is why
                                             ' selecting it shows FILE_ID 00001.
                                             File.Copy(Path.Combine(App.WorkFolder, "docs", "report.xlsx"), Path.Combine(main.txtFolderSashi.Text, "report.xlsx"))
                                             s.cmdRefresh.PerformClick()
                                             Assert.Equal({"report.xlsx"}, s.LstFile.Items.Cast(Of String)())
                                             s.LstFile.SelectedIndex = 0
                                             Assert.Equal("00001", s.TxtFileIDCurr.Text)
                                         End Sub)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>Job 2: dropped files are copied into the folder; a folder in the drop stops it; listed names are skipped.</summary>
    <Fact>
    Public Sub DroppedFilesAreCopiedInAndAFolderStopsTheDrop()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx")
                   Dim report = Path.Combine(App.WorkFolder, "docs", "report.xlsx")
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             ' A drop that contains a folder is refused as a
                                             ' whole. Even the file in the same drop is not
                                             ' copied.
                                             App.Drop(s, "LstFile_DragDrop", report, Path.Combine(App.WorkFolder, "docs"))
                                             Assert.Equal("対象にフォルダが含まれていました.処理を中止します.", Ui.Messages.Last())
                                             Assert.False(File.Exists(Path.Combine(main.txtFolderSashi.Text, "report.xlsx")))
                                             App.Drop(s, "LstFile_DragDrop", report)
                                             ' The copy message reports how many files were copied
                                             ' and how many were already there. vbCr is stripped
                                             ' so the check works on vbLf line ends alone.
                                             Assert.StartsWith("差換えフォルダにファイルを複写しました." & vbLf & " 成功.1" & vbLf & " あり.0", Ui.Messages.Last().Replace(vbCr, ""))
                                             Assert.Equal({"report.xlsx"}, s.LstFile.Items.Cast(Of String)())
                                             Assert.True(File.Exists(Path.Combine(main.txtFolderSashi.Text, "report.xlsx")))
                                             ' Dropping the same name again copies nothing, and
                                             ' the already-there count goes to 1.
                                             App.Drop(s, "LstFile_DragDrop", report)
                                             Assert.Contains(" あり.1", Ui.Messages.Last())
                                         End Sub)
               End Sub)
    End Sub

    ''' <summary>Jobs 3 and 4: 検索 finds the original by FILE_ID and replaces it: backup, Subject stamp, source moved, T_FILEINFO and T_FILE_CHANGE.</summary>
    <Fact>
    Public Sub TheOriginalFoundByFileIdIsReplacedWithABackupAndAStampedSubject()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx")
                   ' After scanning, the original's Subject is "FILE_ID:00001@00000". The number
                   ' after @ counts replacements, and A1 holds v1.
                   Dim original = Path.Combine(App.WorkFolder, "docs", "report.xlsx")
                   Dim folder = main.txtFolderSashi.Text
                   File.Copy(original, Path.Combine(folder, "report.xlsx"))
                   ' Only A1 of the copy is edited. Its Subject still carries FILE_ID 00001, so 検索
                   ' finds the original by FILE_ID.
                   Edit(Path.Combine(folder, "report.xlsx"), "v2")
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             s.LstFile.SelectedIndex = 0
                                             s.cmdFileList.PerformClick()
                                             ' After the replacement the source has left the
                                             ' folder, so the list shows the placeholder again.
                                             Assert.Equal({"#ファイルなし"}, s.LstFile.Items.Cast(Of String)())
                                         End Sub)
                   Assert.Equal("一致したファイルがありました." & vbCrLf & "ファイルの差換えをします.", Ui.Messages.Single())
                   ' The original now holds the new content, and its Subject counter has moved
                   ' from 00000 to 00001.
                   Assert.Equal("FILE_ID:00001@00001/v2", Props(original))
                   ' Backups are named FILE_ID_name_count plus the extension. For example,
                   ' "00001_report.xlsx_00000.xlsx" is FILE_ID 00001, file report.xlsx, count
                   ' 00000. 退避_オリジナル keeps the old original and 退避_差換え元 keeps the source as it
                   ' was.
                   Assert.Equal("FILE_ID:00001@00000/v1", Props(Path.Combine(folder, "退避_オリジナル", "00001_report.xlsx_00000.xlsx")))
                   Assert.Equal("FILE_ID:00001@00000/v2", Props(Path.Combine(folder, "退避_差換え元", "00001_report.xlsx_00000.xlsx")))
                   Assert.Equal({1L, "FILE_ID:00001@00001"}, App.Query("select 差換え回数, DSO_件名 from T_FILEINFO where file_id = 1")(0))
                   ' The T_FILE_CHANGE row logs the count as it was before this replacement (0),
                   ' with the from and to names.
                   Assert.Equal({1L, 0L, "report.xlsx", "report.xlsx"}, App.Query("select file_id, 差換え回数, file_from, file_to from T_FILE_CHANGE")(0))
               End Sub)
    End Sub

    ''' <summary>Jobs 3 and 4: a file renamed since gets asked about, replaces the original under its new name, and the list shows it where it is.</summary>
    <Fact>
    Public Sub ARenamedFileReplacesTheOriginalUnderItsNewName()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx")
                   Dim renamed = Path.Combine(App.WorkFolder, "docs", "report_v2.xlsx")
                   ' The copy has a new name but the same Subject, so the FILE_ID still finds
                   ' report.xlsx. The question about the differing names is the only message, and
                   ' no reply is queued.
                   File.Copy(Path.Combine(App.WorkFolder, "docs", "report.xlsx"), Path.Combine(main.txtFolderSashi.Text, "report_v2.xlsx"))
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             s.LstFile.SelectedIndex = 0
                                             s.cmdFileList.PerformClick()
                                         End Sub)
                   Assert.Equal("差換え前後でファイル名が違います." & vbCrLf & "FILE_IDは同一です." & vbCrLf & "宜しいですか?", Ui.Messages.Single())
                   Assert.False(File.Exists(Path.Combine(App.WorkFolder, "docs", "report.xlsx")))
                   Assert.Equal("FILE_ID:00001@00001/v1", Props(renamed))
                   ' T_FILEINFO takes the new name and the new path relative to the work folder,
                   ' written with backslashes.
                   Assert.Equal({"report_v2.xlsx", "\docs\report_v2.xlsx"}, App.Query("select file_name_org, file_fullname_org from T_FILEINFO where file_id = 1")(0))
                   Ui.OnDialog(Of frmFileList)(AddressOf main.CmdFileList.PerformClick,
                                            Sub(l)
                                                l.cmdSerachFile.PerformClick()
                                                ' Grid column 28 holds the full path. Backslashes
                                                ' are turned into "/" so the comparison holds
                                                ' whichever separator the grid value uses.
                                                Assert.Equal(renamed, l.objGrid.Item(28, 0).Value.ToString().Replace("\", "/"))
                                            End Sub)
               End Sub)
    End Sub

    ''' <summary>Jobs 3 and 4: a new name with an apostrophe is stored as 調査 stores it, so the next 調査 keeps the file's one row.</summary>
    <Fact>
    Public Sub ANewNameWithAnApostropheKeepsTheFilesOneRow()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx")
                   ' Copying keeps the Subject, so the FILE_ID finds the original while the name
                   ' carries an apostrophe.
                   File.Copy(Path.Combine(App.WorkFolder, "docs", "report.xlsx"), Path.Combine(main.txtFolderSashi.Text, "Bob's report.xlsx"))
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             s.LstFile.SelectedIndex = 0
                                             s.cmdFileList.PerformClick()
                                         End Sub)
                   main.CmdSerch.PerformClick()
                   ' Single() fails unless the second 調査 leaves exactly one row. The stored search
                   ' name is lower-cased with the straight apostrophe turned typographic: "Bob's
                   ' report.xlsx" becomes "bob’s report.xlsx".
                   Assert.Equal("bob’s report.xlsx", App.Query("select file_name_find from T_FILEINFO").Single()(0))
               End Sub)
    End Sub

    ''' <summary>Job 3: with several hits the user double-clicks the FILE_ID cell; later 検索 prefers the entry already replaced (chkDuplicate, kept on reopening).</summary>
    <Fact>
    Public Sub SeveralHitsAreChosenByTheUserThenTheEntryWithMoreReplacementsIsPreferred()
        Ui.Run(Sub()
                   ' The same name exists in folders a and b. idB is the FILE_ID of the b file,
                   ' found by its relative path.
                   Dim main = Scanned("a/report.xlsx", "b/report.xlsx")
                   Dim folder = main.txtFolderSashi.Text
                   Dim idB = CLng(App.Query("select file_id from T_FILEINFO where file_fullname_org = '\b\report.xlsx'")(0)(0))
                   ' MakeXlsx sets no Subject, so this source carries no FILE_ID stamp, and both
                   ' same-named files come up as hits.
                   MakeXlsx(Path.Combine(folder, "report.xlsx"), "v2")
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             s.LstFile.SelectedIndex = 0
                                             s.cmdFileList.PerformClick()
                                             ' The file list opened from frmSashi is found by its
                                             ' Tag. Single fails unless exactly one such list is
                                             ' open.
                                             Dim list = Application.OpenForms.OfType(Of frmFileList)().Single(Function(f) CStr(f.Tag) = "frmsashi")
                                             Assert.Equal(2, list.objGrid.Rows.Count)
                                             ' The row for b is found by its FILE_ID in column 1.
                                             ' Making its cell current and firing the double-click
                                             ' hands that file back to frmSashi as the target.
                                             Dim row = list.objGrid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CLng(r.Cells(1).Value) = idB)
                                             list.objGrid.CurrentCell = row.Cells(1)
                                             Ui.Fire(list, "objGrid_DoubleClick")
                                             Assert.Equal("report.xlsx", s.txtFileNameSashi.Text)
                                             s.cmdSashi.PerformClick()
                                             ' chkDuplicate is unchecked before the dialog closes.
                                             ' On reopening it is still unchecked, which shows the
                                             ' setting is kept.
                                             s.chkDuplicate.Checked = False
                                         End Sub)
                   Assert.Equal("ファイルの差換えをします.", Ui.Messages.Single())
                   Assert.EndsWith("/v1", Props(Path.Combine(App.WorkFolder, "a", "report.xlsx")))
                   Assert.EndsWith("/v2", Props(Path.Combine(App.WorkFolder, "b", "report.xlsx")))
                   MakeXlsx(Path.Combine(folder, "report.xlsx"), "v3")
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             Assert.False(s.chkDuplicate.Checked)
                                             s.chkDuplicate.Checked = True
                                             ' The entry is picked by name rather than by
                                             ' position.
                                             s.LstFile.SelectedIndex = s.LstFile.Items.IndexOf("report.xlsx")
                                             s.cmdFileList.PerformClick()
                                         End Sub)
                   ' With chkDuplicate on and b already replaced once, 検索 picks b without asking.
                   ' b's count goes from 1 to 2.
                   Assert.Equal("一致したファイルがありました." & vbCrLf & "ファイルの差換えをします.", Ui.Messages.Last())
                   Assert.EndsWith("/v3", Props(Path.Combine(App.WorkFolder, "b", "report.xlsx")))
                   Assert.Equal(2L, App.Query("select 差換え回数 from T_FILEINFO where file_id = " & idB)(0)(0))
               End Sub)
    End Sub

    ''' <summary>Job 4 checks: no target chosen, the source gone, the original gone.</summary>
    <Fact>
    Public Sub ReplaceRefusesWithoutATargetOrWhenASideIsMissing()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx")
                   Dim original = Path.Combine(App.WorkFolder, "docs", "report.xlsx")
                   Dim source = Path.Combine(main.txtFolderSashi.Text, "report.xlsx")
                   File.Copy(original, source)
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             s.LstFile.SelectedIndex = 0
                                             ' Replacing before any target is chosen is refused.
                                             s.cmdSashi.PerformClick()
                                             Assert.Equal("差換え先のファイルが未指定です.", Ui.Messages.Last())
                                             ' While the source is moved away, 検索 refuses. After
                                             ' it is back and the original is deleted, 差換え refuses
                                             ' because the target is missing.
                                             File.Move(source, source & ".away")
                                             s.cmdFileList.PerformClick()
                                             Assert.Equal("差替え元のファイルが存在しません." & vbCrLf & " report.xlsx", Ui.Messages.Last())
                                             File.Move(source & ".away", source)
                                             File.Delete(original)
                                             s.cmdSashi.PerformClick()
                                             Assert.Equal("差替え先のファイルが存在しません." & vbCrLf & " report.xlsx", Ui.Messages.Last())
                                         End Sub)
                   ' None of the refusals logged a change or moved the source.
                   Assert.Empty(App.Query("select * from T_FILE_CHANGE"))
                   Assert.True(File.Exists(source))
               End Sub)
    End Sub

    ''' <summary>Job 5: 新規 copies the file into the chosen file's folder, keeps a copy_ backup, removes the source and registers it; counts go back to the main window.</summary>
    <Fact>
    Public Sub CopyAsANewFileRegistersItBesideTheChosenFile()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx")
                   Dim folder = main.txtFolderSashi.Text
                   MakeXlsx(Path.Combine(folder, "memo.xlsx"), "new")
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             ' ChkCopy switches to copying as a new file.
                                             ' memo.xlsx matches nothing, so the list opens empty
                                             ' with the name, without its extension, prefilled as
                                             ' the search text.
                                             s.ChkCopy.Checked = True
                                             s.LstFile.SelectedIndex = 0
                                             s.cmdFileList.PerformClick()
                                             Dim list = Application.OpenForms.OfType(Of frmFileList)().Single(Function(f) CStr(f.Tag) = "frmsashi")
                                             Assert.Equal(0, list.objGrid.Rows.Count)
                                             Assert.Equal("memo", list.txtFileNm.Text)
                                             ' Searching "report" and choosing its row makes
                                             ' report.xlsx's folder the place the copy goes.
                                             list.txtFileNm.Text = "report"
                                             list.cmdSerachFile.PerformClick()
                                             list.objGrid.CurrentCell = list.objGrid.Item(1, 0)
                                             Ui.Fire(list, "objGrid_DoubleClick")
                                             s.cmdSashi.PerformClick()
                                         End Sub)
                   Assert.Equal("新規ファイルの複写をします.", Ui.Messages.Last())
                   ' The copied file gets the next FILE_ID, 00002, with a replacement count of
                   ' 00000. A copy_ backup is kept, the source is removed, and the row is stored
                   ' with its relative path.
                   Assert.Equal("FILE_ID:00002@00000/new", Props(Path.Combine(App.WorkFolder, "docs", "memo.xlsx")))
                   Assert.True(File.Exists(Path.Combine(folder, "退避_オリジナル", "copy_memo.xlsx")))
                   Assert.False(File.Exists(Path.Combine(folder, "memo.xlsx")))
                   Assert.Equal("\docs\memo.xlsx", App.Query("select file_fullname_org from T_FILEINFO where file_id = 2")(0)(0))
                   Assert.Equal("2", main.txtCountAll.Text)
               End Sub)
    End Sub

    ''' <summary>Job 5 checks: the target already there, a copy_ backup already there, the source gone.</summary>
    <Fact>
    Public Sub CopyAsANewFileRefusesExistingFilesAndAMissingSource()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx")
                   Dim folder = main.txtFolderSashi.Text
                   ' This source has the same name as the original, so copying it beside the
                   ' original is refused at once.
                   MakeXlsx(Path.Combine(folder, "report.xlsx"), "v2")
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             s.ChkCopy.Checked = True
                                             s.LstFile.SelectedIndex = 0
                                             s.cmdFileList.PerformClick()
                                             Assert.Equal("既に複写先にファイルが存在します." & vbCrLf & " report.xlsx", Ui.Messages.Last())
                                             ' Moving the original away clears the first refusal.
                                             ' The copy_ backup made here then blocks the next
                                             ' try, and deleting the source gives the third
                                             ' refusal.
                                             File.Move(Path.Combine(App.WorkFolder, "docs", "report.xlsx"), Path.Combine(App.WorkFolder, "docs", "old.xlsx"))
                                             MakeXlsx(Path.Combine(folder, "退避_オリジナル", "copy_report.xlsx"), "x")
                                             s.cmdSashi.PerformClick()
                                             Assert.StartsWith("既にバックアップ先にファイルが存在します.", Ui.Messages.Last())
                                             File.Delete(Path.Combine(folder, "report.xlsx"))
                                             s.cmdSashi.PerformClick()
                                             Assert.Equal("複写元のファイルが存在しません." & vbCrLf & " report.xlsx", Ui.Messages.Last())
                                         End Sub)
                   ' None of the refused copies registered a file.
                   Assert.Equal(1L, App.Query("select count(*) from T_FILEINFO")(0)(0))
               End Sub)
    End Sub

    ''' <summary>Job 6: 自動 replaces every file with exactly one hit by name, without asking, and logs them; an empty list is refused.</summary>
    <Fact>
    Public Sub AutoReplacesAllFilesWithOneHitAndRefusesAnEmptyList()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx", "docs/plan.xlsx")
                   Dim folder = main.txtFolderSashi.Text
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             ' With the replacement folder empty, 自動 is refused
                                             ' with a single message.
                                             s.cmdAuto.PerformClick()
                                             Assert.Equal("ファイルが存在しません.", Ui.Messages.Single())
                                             ' report.xlsx matches one scanned file by name.
                                             ' other.xlsx matches none.
                                             MakeXlsx(Path.Combine(folder, "report.xlsx"), "v2")
                                             MakeXlsx(Path.Combine(folder, "other.xlsx"), "v2")
                                             s.cmdRefresh.PerformClick()
                                             s.cmdAuto.PerformClick()
                                             ' The first message is the empty-list refusal, so it
                                             ' is skipped. The rest are the start notice, two
                                             ' no-match notices and the final count of one file.
                                             Assert.Equal({"一括処理を行います.", "条件に一致するデータはありませんでした.", "条件に一致するデータはありませんでした.", "自動的には差換しました.  1 件、処理しました."}, Ui.Messages.Skip(1))
                                             Assert.True(s.LstChange.Visible)
                                             ' Replaced files move to LstChange, and LstFile keeps
                                             ' only the file that found no match.
                                             Assert.Equal({"report.xlsx"}, s.LstChange.Items.Cast(Of String)())
                                             Assert.Equal({"other.xlsx"}, s.LstFile.Items.Cast(Of String)())
                                         End Sub)
                   ' report.xlsx is stamped with count 00001 and holds v2. plan.xlsx is untouched.
                   Assert.EndsWith("@00001/v2", Props(Path.Combine(App.WorkFolder, "docs", "report.xlsx")))
                   Assert.EndsWith("@00000/v1", Props(Path.Combine(App.WorkFolder, "docs", "plan.xlsx")))
               End Sub)
    End Sub

    ''' <summary>frmHistory: the file list's 差換え履歴 shows the T_FILE_CHANGE rows and the file's backups; selecting a backup shows its size and dates.</summary>
    <Fact>
    Public Sub HistoryShowsTheReplacementsAndTheBackups()
        Ui.Run(Sub()
                   Dim main = Scanned("docs/report.xlsx")
                   ' One replacement is made first, so the history has one T_FILE_CHANGE row and
                   ' one backup.
                   File.Copy(Path.Combine(App.WorkFolder, "docs", "report.xlsx"), Path.Combine(main.txtFolderSashi.Text, "report.xlsx"))
                   Ui.OnDialog(Of frmSashi)(AddressOf main.CmdFileSashi.PerformClick,
                                         Sub(s)
                                             s.LstFile.SelectedIndex = 0
                                             s.cmdFileList.PerformClick()
                                         End Sub)
                   Ui.OnDialog(Of frmFileList)(AddressOf main.CmdFileList.PerformClick,
                                            Sub(l)
                                                l.cmdSerachFile.PerformClick()
                                                ' Making a cell of row 0 current chooses the file
                                                ' whose history the menu opens. Pump runs before
                                                ' frmHistory is looked up among the open forms.
                                                l.objGrid.CurrentCell = l.objGrid.Item(6, 0)
                                                l.objMenuOpenHistory.PerformClick()
                                                Pump()
                                                Dim h = Application.OpenForms.OfType(Of frmHistory)().Single()
                                                Assert.Equal(1, h.objGrid.Rows.Count)
                                                ' Column 0 holds the count logged before the
                                                ' replacement, as text, and columns 2 and 3 hold the
                                                ' from and to names.
                                                Assert.Equal({"0", "report.xlsx", "report.xlsx"}, {h.objGrid.Item(0, 0).Value.ToString(), h.objGrid.Item(2, 0).Value, h.objGrid.Item(3, 0).Value})
                                                Assert.Equal({"00001_report.xlsx_00000.xlsx"}, h.LstFile.Items.Cast(Of String)())
                                                h.LstFile.SelectedIndex = 0
                                                Assert.Equal(Today.ToString("yyyy/MM/dd"), h.txtDateUpdateSelect.Text)
                                                ' The size is shown in MiB as Length / 1024^2 with
                                                ' two decimals. For example, an 8000-byte backup
                                                ' gives 0.0076, shown as "0.01".
                                                Assert.Equal((New FileInfo(Path.Combine(main.txtFolderSashi.Text, "退避_オリジナル", "00001_report.xlsx_00000.xlsx")).Length / 1024 ^ 2).ToString("#,0.00"), h.txtFileSizeSelect.Text)
                                            End Sub)
               End Sub)
    End Sub

    ''' <summary>
    ''' A first start with .xlsx files made under the work folder, FILE_ID on (the folder is selected again
    ''' and the program restarted, as the option's reload drops the selection), a replacement folder made
    ''' by 差換え設定「作成」, and 調査 run. Messages are cleared.
    ''' </summary>
    Private Shared Function Scanned(ParamArray files() As String) As frmFileCheck
        ' The workbooks are made before the program starts, so 調査 finds them under the registered
        ' work folder.
        App.FreshMachine()
        For Each f In files
            MakeXlsx(Path.Combine(App.WorkFolder, f), "v1")
        Next
        Dim main = App.StartMain()
        App.RegisterFolder(main, App.WorkFolder)
        main.ChkFileID.Checked = True
        main.LstFolder.SelectedIndex = 0
        main.Close()
        main = App.StartMain()
        ' The replacement folder is created through the settings panel. Its path is then held in
        ' txtFolderSashi, which the tests copy files into.
        main.CmdFileSashiSetting.PerformClick()
        main.CmdCreateFolderSashi.PerformClick()
        main.cmdCloseSashi.PerformClick()
        ' 調査 stamps each workbook's Subject with its FILE_ID. Pump runs before Messages is
        ' cleared, so each test counts only its own messages.
        main.CmdSerch.PerformClick()
        Pump()
        Ui.Messages.Clear()
        Return main
    End Function

    ''' <summary>
    ''' Parent folders are created first, so nested paths such as "a/report.xlsx" work. The workbook
    ''' gets a single sheet with the text in A1 and no Subject.
    ''' </summary>
    Private Shared Sub MakeXlsx(full As String, text As String)
        Directory.CreateDirectory(Path.GetDirectoryName(full))
        Using book As New XLWorkbook()
            book.AddWorksheet("s").Cell(1, 1).Value = text
            book.SaveAs(full)
        End Using
    End Sub

    ''' <summary>
    ''' The workbook is opened and saved in place, so the document properties stay. A copied file
    ''' keeps its FILE_ID Subject while only A1 changes.
    ''' </summary>
    Private Shared Sub Edit(full As String, text As String)
        Using book As New XLWorkbook(full)
            book.Worksheet(1).Cell(1, 1).Value = text
            book.Save()
        End Using
    End Sub

    ''' <summary>The workbook's Subject and its cell A1, as "subject/text".</summary>
    Private Shared Function Props(full As String) As String
        ' The result reads like "FILE_ID:00001@00000/v1". GetString gives A1 as text.
        Using book As New XLWorkbook(full)
            Return book.Properties.Subject & "/" & book.Worksheet(1).Cell(1, 1).GetString()
        End Using
    End Function

End Class

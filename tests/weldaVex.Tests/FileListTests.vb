
''' <summary>Jobs 1-12 of the file list (frmFileList), opened from the main window's 表示 button.</summary>
Public Class FileListTests

    ''' <summary>
    ''' 表示 opens the list modally. Its Shown pumps messages, so the modal reply can come while Shown
    ''' still runs: the body waits on a timer for Shown's end (mbolEvents cleared), then the list closes.
    ''' </summary>
    Private Shared Sub OpenList(main As frmFileCheck, body As Action(Of frmFileList))
        ' The click is the action that shows the modal list, and body receives the frmFileList it
        ' opens. Each test does all its work on the form inside that body. Anything a test checks
        ' after OpenList returns therefore sees the state left once the list has closed.
        Ui.OnDialog(Sub() main.CmdFileList.PerformClick(), body)
    End Sub

    ''' <summary>検索 (search); the file names listed, in grid order.</summary>
    Private Shared Function Search(frm As frmFileList) As String()
        ' The grid is read straight after the click, so the search is taken to have filled it by
        ' the time PerformClick returns. Tests that expect a prompt during the search queue its
        ' answer in Ui.Replies before calling this.
        frm.cmdSerachFile.PerformClick()
        Return Listed(frm)
    End Function

    ''' <summary>The file names the grid lists, in order.</summary>
    Private Shared Function Listed(frm As frmFileList) As String()
        ' Rows is a non-generic collection, so Cast is needed before Select. Column 6 holds the
        ' file name, the same column Pick makes current.
        Return frm.objGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(6).Value)).ToArray()
    End Function

    ''' <summary>Sets columns of the T_FILEINFO row of a file name.</summary>
    Private Shared Sub SetRow(name As String, assignments As String)
        ' assignments is spliced in verbatim as SQL, for example "差換え回数 = 2". The row is found by
        ' file_name_org alone, which holds the bare name: the file scanned as "sub/b.txt" is
        ' matched as "b.txt". So the tests keep names unique across folders.
        App.Query("update T_FILEINFO set " & assignments & " where file_name_org = '" & name & "'")
    End Sub

    ''' <summary>One T_FILEINFO value of a file name.</summary>
    Private Shared Function Cell(name As String, column As String) As Object
        ' Takes the first column of the first row and assumes one row matches. A null column comes
        ' back as DBNull.Value, which later asserts compare against.
        Return App.Query("select " & column & " from T_FILEINFO where file_name_org = '" & name & "'")(0)(0)
    End Function

    ''' <summary>Makes a listed file's name cell current, as a click does; returns its row.</summary>
    Private Shared Function Pick(frm As frmFileList, name As String) As Integer
        ' IndexOf gives -1 for a name the grid does not list, and Item(6, -1) is out of range for
        ' a DataGridView. Callers therefore run Search first.
        Dim row = Array.IndexOf(Listed(frm), name)
        ' Setting CurrentCell moves the grid's current row as a click would. The double-click
        ' handlers and menu commands fired afterwards act on that row.
        frm.objGrid.CurrentCell = frm.objGrid.Item(6, row)
        Return row
    End Function

    ''' <summary>The document properties (title, subject, comments) of an Office file.</summary>
    Private Shared Function Properties(file As String) As System.IO.Packaging.PackageProperties
        ' Read access lets the properties be read even from a file left read-only, as the
        ' attribute tests need. Only the package's core properties (title, subject, description)
        ' are used.
        Using pack = System.IO.Packaging.Package.Open(file, FileMode.Open, FileAccess.Read)
            Return pack.PackageProperties
        End Using
    End Function

    ''' <summary>A date n days from now at the given hour, in the stored form.</summary>
    Private Shared Function Day(n As Integer, hour As Integer) As String
        ' Day(-2, 12) yields midnight two days back plus twelve hours, formatted and wrapped in
        ' single quotes. The result can be dropped straight into a SetRow assignment such as
        ' "open_file_date = " & Day(-2, 12).
        Return "'" & DateTime.Today.AddDays(n).AddHours(hour).ToString("yyyy-MM-dd HH:mm:ss") & "'"
    End Function

    ''' <summary>Job 1: opening the list migrates the old comments once and seeds the comment statuses.</summary>
    <Fact>
    Public Sub OpeningMigratesOldCommentsOnceAndSeedsCommentStatuses()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt")
                   ' An old-style comment row with comment01 and comment03 filled and comment02
                   ' left null. Migration is expected to carry only the two filled texts, as
                   ' separate rows ordered by ren_no.
                   App.Query("insert into T_FILECOMMENT (file_id, comment01, comment03) values (1, 'old note', 'third')")
                   ' The count is taken after scanning, so the final check can show that opening
                   ' the list twice raises no message of its own.
                   Dim scanMessages = Ui.Messages.Count
                   ' Opening twice is the point. The second opening must not migrate or seed
                   ' again, which is why two comment rows and seven statuses are expected rather
                   ' than doubled counts.
                   For i = 1 To 2
                       OpenList(main, Sub(frm)
                                          ' The caption is expected to end with the folder number
                                          ' padded to five digits in parentheses, followed by the
                                          ' work folder.
                                          Assert.EndsWith("-(00001)-" & App.WorkFolder, frm.Text)
                                          ' A dashed placeholder comes first, then the seven
                                          ' statuses. The placeholder is why index 2 in the
                                          ' comment test selects "2.確  認".
                                          Assert.Equal({"--------", "1.追  加", "2.確  認", "3.再確認", "5.変  更", "7.削  除", "9.完  了"},
                                                       frm.cmbCommentStatus.Items.Cast(Of String)())
                                      End Sub)
                   Next
                   ' T_FILECOMMNET_EXT is spelled as the schema spells it. Every query in this
                   ' class uses the same spelling.
                   Assert.Equal({"old note", "third"}, App.Query("select comment1 from T_FILECOMMNET_EXT where file_id = 1 order by ren_no").Select(Function(r) r(0)))
                   ' Both folder flags set to 1 record that migration and seeding are done; these
                   ' are what keep the second opening from repeating them.
                   Assert.Equal({1L, 1L}, App.Query("select コメント移行フラグ, コメント状態設定フラグ from M_FOLDER")(0))
                   Assert.Equal(7L, App.Query("select count(*) from M_COMMENT_STATUS")(0)(0))
                   Assert.Equal(scanMessages, Ui.Messages.Count)
               End Sub)
    End Sub

    ''' <summary>Job 2: the search conditions: names, folder match modes, extension, deleted, replaced, bookmark, file ID, company and extension lists.</summary>
    <Fact>
    Public Sub SearchConditionsNarrowTheList()
        Ui.Run(Sub()
                   ' Four files in three folders. "other/subx" contains the text "\sub" without
                   ' starting with it, which lets the folder test tell 含む from 始まる.
                   Dim main = App.Scanned("a.txt", "sub/b.txt", "sub/deep/c.doc", "other/subx/d.txt")
                   ' file_find_flg = 0 marks a.txt as gone. The plain search leaves it out, and it
                   ' only returns when ChkFileDelete is checked.
                   SetRow("a.txt", "file_find_flg = 0")
                   SetRow("b.txt", "差換え回数 = 2")
                   SetRow("c.doc", "BOOK_MARK_NM = 'k1'")
                   SetRow("d.txt", "DSO_会社名 = 'acme'")
                   ' The bookmark name is registered as valid in M_BOOKMARK before the list opens,
                   ' presumably so cmbWhereBookMark can offer it.
                   App.Query("insert into M_BOOKMARK (FOLDER_ID, BOOK_MARK_NM, INVALID_FLG) values (1, 'k1', 0)")
                   OpenList(main, Sub(frm)
                                      ' The expected order is the grid's own, d.txt before b.txt,
                                      ' not alphabetical order.
                                      Assert.Equal({"d.txt", "b.txt", "c.doc"}, Search(frm))
                                      frm.cmbName.Text = "b"
                                      Assert.Equal({"b.txt"}, Search(frm))
                                      frm.cmbName.Text = ""
                                      ' The dot is escaped with a backslash, as a
                                      ' regular-expression pattern would write it. Only c.doc is
                                      ' expected to match.
                                      frm.txtFileNm.Text = "c\.doc"
                                      Assert.Equal({"c.doc"}, Search(frm))
                                      frm.txtFileNm.Text = ""
                                      frm.cmbFolder.Text = "\sub"
                                      frm.cmbFolderWhere.Text = "一致"
                                      ' 一致 is an exact folder match: \sub lists b.txt but not the
                                      ' file in \sub\deep.
                                      Assert.Equal({"b.txt"}, Search(frm))
                                      frm.cmbFolderWhere.Text = "始まる"
                                      ' 始まる also takes \sub\deep, but not \other\subx.
                                      Assert.Equal({"b.txt", "c.doc"}, Search(frm))
                                      frm.cmbFolderWhere.Text = "含む"
                                      ' 含む matches anywhere in the folder path, so \other\subx
                                      ' joins as well.
                                      Assert.Equal({"d.txt", "b.txt", "c.doc"}, Search(frm))
                                      ' The root folder is named "\(root)" in the condition. Only
                                      ' with the deleted box checked does the root's deleted a.txt
                                      ' appear.
                                      frm.cmbFolder.Text = "\(root)"
                                      frm.ChkFileDelete.Checked = True
                                      Assert.Equal({"a.txt"}, Search(frm))
                                      frm.cmbFolder.Text = ""
                                      frm.ChkFileDelete.Checked = False
                                      frm.cmbExtend.Text = "doc"
                                      Assert.Equal({"c.doc"}, Search(frm))
                                      frm.cmbExtend.Text = ""
                                      frm.ChkFileSashi.Checked = True
                                      Assert.Equal({"b.txt"}, Search(frm))
                                      frm.ChkFileSashi.Checked = False
                                      frm.cmbWhereBookMark.Text = "k1"
                                      Assert.Equal({"c.doc"}, Search(frm))
                                      frm.cmbWhereBookMark.Text = ""
                                      frm.chkCompany.Checked = True
                                      ' IndexOf would give -1, and SetItemChecked would fail, if
                                      ' "acme" were not listed. So the company list is expected to
                                      ' be built from DSO_会社名 values.
                                      frm.lstCompany.SetItemChecked(frm.lstCompany.Items.IndexOf("acme"), True)
                                      Assert.Equal({"d.txt"}, Search(frm))
                                      frm.chkCompany.Checked = False
                                      frm.chkExtend.Checked = True
                                      ' Unchecking txt leaves only doc, which shows the extension
                                      ' list starts with every entry checked.
                                      frm.lstExtension.SetItemChecked(frm.lstExtension.Items.IndexOf("txt"), False)
                                      Assert.Equal({"c.doc"}, Search(frm))
                                      frm.chkExtend.Checked = False
                                      ' A file-ID condition is expected to find a.txt even though
                                      ' it is marked gone and ChkFileDelete is off.
                                      frm.TxtFileIDWhere.Text = App.Query("select file_id from T_FILEINFO where file_name_org = 'a.txt'")(0)(0).ToString
                                      Assert.Equal({"a.txt"}, Search(frm))
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 2: opened today / 3 days / updated today / latest additions, status presets and live comments narrow the list.</summary>
    <Fact>
    Public Sub SearchByDatesStatusesAndComments()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt", "c.txt", "d.txt")
                   ' Setting the survey count to 2 is what the new-file condition depends on; the
                   ' form is expected to show ChkNewFile only then.
                   App.Query("update M_FOLDER set 調査回数 = 2")
                   ' Deselecting first forces SelectedIndexChanged on reselecting index 0. Setting
                   ' an index that is already selected raises no event, so the main window would
                   ' not reload the folder.
                   main.LstFolder.SelectedIndex = -1
                   main.LstFolder.SelectedIndex = 0
                   OpenList(main, Sub(frm)
                                      Assert.True(frm.ChkNewFile.Visible)
                                      ' The status is written with the checkbox's own caption, so
                                      ' the test holds whatever text ChkStatus01 shows.
                                      SetRow("a.txt", "open_file_date = " & Day(0, 8) & ", 状態 = '" & frm.ChkStatus01.Text & "'")
                                      SetRow("b.txt", "open_file_date = " & Day(-2, 12) & ", 状態 = '" & frm.ChkStatus05.Text & "'")
                                      ' c.txt is opened and created ten days back, outside every
                                      ' recent-date condition.
                                      SetRow("c.txt", "open_file_date = " & Day(-10, 12) & ", mk_date = " & Day(-10, 12))
                                      ' d.txt is the only file whose up_date is moved back. That
                                      ' is why 更新日 today lists a, b and c only.
                                      SetRow("d.txt", "up_date = " & Day(-5, 12))
                                      ' Comment rows are built from an inline table joined on file
                                      ' name, so file_ids come from T_FILEINFO. b.txt gets two
                                      ' live rows; d.txt's "head" row is invalid.
                                      App.Query("insert into T_FILECOMMNET_EXT (file_id, comment1, comment2, invalid_flg) select file_id, c1, c2, f from T_FILEINFO join " &
                                                "(select 'b.txt' n, 'fix the header' c1, '' c2, 0 f union all select 'b.txt', 'p.2', 'header', 0 union all select 'c.txt', 'other', '', 0 union all select 'd.txt', 'head', '', 1) on file_name_org = n")
                                      frm.ChkToday.Checked = True
                                      Assert.Equal({"a.txt"}, Search(frm))
                                      frm.Chk3Day.Checked = True
                                      ' The 3-day box widens the result. b.txt, opened two days
                                      ' ago, joins a.txt; c.txt, at ten days, stays out.
                                      Assert.Equal({"a.txt", "b.txt"}, Search(frm))
                                      frm.ChkToday.Checked = False
                                      frm.Chk3Day.Checked = False
                                      frm.ChkTodayUpdate.Checked = True
                                      Assert.Equal({"a.txt", "b.txt", "c.txt"}, Search(frm))
                                      frm.ChkTodayUpdate.Checked = False
                                      frm.ChkNewFile.Checked = True
                                      ' c.txt, whose mk_date was moved back ten days, is the one
                                      ' left out of the latest additions.
                                      Assert.Equal({"a.txt", "b.txt", "d.txt"}, Search(frm))
                                      frm.ChkNewFile.Checked = False
                                      frm.cmbStatus.SelectedItem = "確認中"
                                      ' The 確認中 preset is expected to check the first four status
                                      ' boxes and leave the fifth clear.
                                      Assert.Equal({True, True, True, True, False}, {frm.ChkStatus01.Checked, frm.ChkStatus02.Checked, frm.ChkStatus03.Checked, frm.ChkStatus04.Checked, frm.ChkStatus05.Checked})
                                      Assert.Equal({"a.txt"}, Search(frm))
                                      frm.cmbStatus.SelectedItem = "未処理"
                                      ' 未処理 lists the files with no status at all: c.txt and
                                      ' d.txt.
                                      Assert.Equal({"c.txt", "d.txt"}, Search(frm))
                                      frm.cmbStatus.SelectedItem = "済(全て)"
                                      Assert.Equal({"b.txt"}, Search(frm))
                                      ' The status boxes set by the presets are cleared, so the
                                      ' comment condition alone narrows the next search.
                                      frm.cmdStatusClear.PerformClick()
                                      frm.cmbWhereComment1.Text = "head"
                                      ' b.txt matches "head" in two live comment rows yet is
                                      ' listed once. d.txt's exact "head" is ignored because its
                                      ' row has invalid_flg = 1.
                                      Assert.Equal({"b.txt"}, Search(frm))
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 2 checks: above 10,000 rows a No leaves the list empty; 中止 stops the listing; no match says so.</summary>
    <Fact>
    Public Sub SearchAsksAboveTenThousandRowsCanStopAndSaysWhenNothingMatches()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt")
                   ' The recursive CTE inserts x1 to x10001 into folder 1's root, with ids from
                   ' 101 up so they cannot clash with a.txt. Together with a.txt that makes the
                   ' 10,002 rows the prompt reports.
                   App.Query("with recursive n(i) as (select 1 union all select i + 1 from n where i < 10001) " &
                             "insert into T_FILEINFO (file_id, folder_id, file_name_org, file_name_find, file_fullname_org, file_foldername_org, file_find_flg) " &
                             "select 100 + i, 1, 'x' || i || '.txt', 'x' || i || '.txt', '\x' || i || '.txt', '\', 1 from n")
                   OpenList(main, Sub(frm)
                                      ' No answers the size prompt, and the grid is expected to
                                      ' stay empty.
                                      Ui.Replies.Enqueue(DialogResult.No)
                                      Assert.Empty(Search(frm))
                                      Assert.Equal(" 10,002 行のデータを表示します." & vbCrLf & " 出力に時間がかかります." & vbCrLf & " よいですか?", Ui.Messages.Last())
                                      frm.cmbName.Text = "x1"
                                      ' The timer clicks 中止 as soon as the progress bar shows. A
                                      ' Windows Forms timer ticks only while messages are pumped,
                                      ' so the stop is seen only if the listing pumps messages as
                                      ' it fills.
                                      Dim stopper As New Timer With {.Interval = 10}
                                      AddHandler stopper.Tick, Sub()
                                                                   If frm.objProgressBar.Visible Then frm.cmdStop.PerformClick()
                                                               End Sub
                                      stopper.Start()
                                      Dim listed = Search(frm).Length
                                      stopper.Stop()
                                      ' Where the stop lands depends on timing, so only a range is
                                      ' checked, not an exact count.
                                      Assert.InRange(listed, 0, 1112)
                                      frm.cmbName.Text = "zzz"
                                      Assert.Empty(Search(frm))
                                      ' A search with no match is expected to report it by message
                                      ' rather than leave the grid silently empty.
                                      Assert.Equal("条件に一致するデータはありませんでした.", Ui.Messages.Last())
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 2 (issue 8): 条件クリア lists the name history in frmWhereList; closing unchanged keeps three entries, deleting one leaves two.</summary>
    <Fact>
    Public Sub WhereListRemovesNameHistoryEntries()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt", "c.txt")
                   OpenList(main, Sub(frm)
                                      ' Before any search there is no history, so 条件クリア only
                                      ' reports that no condition is set and opens no list.
                                      frm.cmdWhereClearName.PerformClick()
                                      Assert.Equal("条件は設定されていません.", Ui.Messages.Last())
                                      ' Each search is expected to add its name text to the
                                      ' history.
                                      For Each name In {"a", "b", "c"}
                                          frm.cmbName.Text = name
                                          Search(frm)
                                      Next
                                      ' A queued reply can be an Action(Of Form) that drives the
                                      ' dialog. Here it closes frmWhereList without changes.
                                      Ui.Replies.Enqueue(New Action(Of Form)(Sub(f) CType(f, frmWhereList).CmdClose.PerformClick()))
                                      frm.cmdWhereClearName.PerformClick()
                                      ' Closing unchanged leaves the three entries in the order
                                      ' they were searched.
                                      Assert.Equal({"a", "b", "c"}, frm.cmbName.Items.Cast(Of String)())
                                      Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                                                 Dim w = CType(f, frmWhereList)
                                                                                 ' Index 1 is "b", the middle entry.
                                                                                 w.LstWhere.SelectedIndex = 1
                                                                                 w.CmdDelete.PerformClick()
                                                                                 w.CmdClose.PerformClick()
                                                                             End Sub))
                                      frm.cmdWhereClearName.PerformClick()
                                      For Each box In {frm.cmbName, frm.cmbName2, frm.cmbName3}
                                          ' After the deletion all three name combos are expected
                                          ' to be rebuilt from the history, each with an empty
                                          ' first item.
                                          Assert.Equal({"", "a", "c"}, box.Items.Cast(Of String)())
                                      Next
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 3: ツリー shows the folders; clicking one lists its files; 「-」 reloads the folders and 検索 still works.</summary>
    <Fact>
    Public Sub FolderTreeListsAFoldersFiles()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "sub/b.txt", "sub/deep/c.txt")
                   OpenList(main, Sub(frm)
                                      frm.ChkTree.Checked = True
                                      Assert.True(frm.lstFolder.Visible)
                                      ' Each tree item holds tab-separated fields, the second
                                      ' being the folder path. The order shown is root first, then
                                      ' \sub, then \sub\deep.
                                      Assert.Equal({"\(root)", "\sub", "\sub\deep"}, frm.lstFolder.Items.Cast(Of String)().Select(Function(s) s.Split(vbTab)(1)))
                                      ' Selecting \sub\deep lists only its own file, not files of
                                      ' parent folders.
                                      frm.lstFolder.SelectedIndex = 2
                                      Assert.Equal({"c.txt"}, Listed(frm))
                                      frm.lstFolder.SelectedIndex = 0
                                      ' The root entry is likewise expected to list a.txt alone,
                                      ' not the files of its subfolders.
                                      Assert.Equal({"a.txt"}, Listed(frm))
                                      ' The folder row is written straight to T_FOLDER3, so only
                                      ' the refresh button can bring it into the tree.
                                      App.Query("insert into T_FOLDER3 (FOLDER_ID, FILE_FOLDERNAME3, ファイル数, 階層数3) values (1, '\new', 0, 1)")
                                      frm.cmdRefrashTree.PerformClick()
                                      ' The item is expected to start with the path and its file
                                      ' count in angle brackets; the count here is the inserted 0.
                                      Assert.Contains(frm.lstFolder.Items.Cast(Of String)(), Function(s) s.StartsWith("\new < 0 >"))
                                      frm.cmbName.Text = "zzz"
                                      ' The search is expected to work as before after using the
                                      ' tree.
                                      Assert.Empty(Search(frm))
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 4: 検索 in the list moves to the next row whose name holds the text; no match leaves the row.</summary>
    <Fact>
    Public Sub FindInListMovesToTheNextMatch()
        Ui.Run(Sub()
                   Dim main = App.Scanned("plan1.txt", "memo.txt", "plan2.txt")
                   OpenList(main, Sub(frm)
                                      Search(frm)
                                      ' The upper-case "PLAN" still finds "plan1.txt", so the
                                      ' in-grid find is expected to ignore case.
                                      frm.txtFileNm.Text = "PLAN"
                                      frm.cmdSerchGrid.PerformClick()
                                      Assert.Equal("plan1.txt", frm.objGrid.CurrentCell.Value)
                                      ' A second click continues past the current row, skipping
                                      ' memo.txt to reach plan2.txt.
                                      frm.cmdSerchGrid.PerformClick()
                                      Assert.Equal("plan2.txt", frm.objGrid.CurrentCell.Value)
                                      frm.txtFileNm.Text = "none"
                                      frm.cmdSerchGrid.PerformClick()
                                      ' With no match the current cell stays where it was.
                                      Assert.Equal("plan2.txt", frm.objGrid.CurrentCell.Value)
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 5: a double-clicked name opens the file: missing and executable files are refused, ReadOnly mode offers read-only, a change-save copy is offered, the open date is written.</summary>
    <Fact>
    Public Sub OpeningAFileChecksItAndRecordsTheOpenDate()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt", "gone.txt", "tool.exe")
                   ' The change-save folder sits inside the work folder and is handed to the main
                   ' window before the list opens.
                   Dim change = Path.Combine(App.WorkFolder, "_chg")
                   Directory.CreateDirectory(change)
                   ' A copy of b.txt is named as the form looks for it: five-digit file_id, an
                   ' underscore, then the name. Its presence triggers the offer to open the
                   ' changed copy.
                   File.WriteAllText(Path.Combine(change, CInt(Cell("b.txt", "file_id")).ToString("00000") & "_b.txt"), "copy")
                   ' gone.txt is deleted from disk while its T_FILEINFO row stays, giving the
                   ' missing-file case.
                   File.Delete(Path.Combine(App.WorkFolder, "gone.txt"))
                   main.txtFolderChange.Text = change
                   main.chkModeReadOnly.Checked = True
                   OpenList(main, Sub(frm)
                                      Search(frm)
                                      ' Seven answers are used first in first out by the prompts
                                      ' of the four double-clicks below. Adding or removing a
                                      ' prompt shifts every later answer.
                                      For Each reply In {DialogResult.No, DialogResult.OK, DialogResult.No, DialogResult.OK, DialogResult.Yes, DialogResult.No, DialogResult.Yes}
                                          Ui.Replies.Enqueue(reply)
                                      Next
                                      Dim gone = Pick(frm, "gone.txt")
                                      ' Ui.Fire raises the grid's double-click handler by name,
                                      ' since a double click cannot be done by PerformClick.
                                      Ui.Fire(frm, "objGrid_DoubleClick")
                                      Assert.Equal("元のファイルが存在しません." & vbNewLine & "gone.txt", Ui.Messages.Last())
                                      ' A missing file is expected to show "No File" in column 5
                                      ' and grey its row, and (checked after close) to get
                                      ' file_find_flg = 0.
                                      Assert.Equal("No File", frm.objGrid.Item(5, gone).Value)
                                      Assert.Equal(Drawing.Color.Gray, frm.objGrid.Rows(gone).DefaultCellStyle.BackColor)
                                      Pick(frm, "tool.exe")
                                      Ui.Fire(frm, "objGrid_DoubleClick")
                                      Assert.Equal("実行可能なファイルです(拡張子で判断)." & vbNewLine & "処理を中止します.", Ui.Messages.Last())
                                      Pick(frm, "a.txt")
                                      Ui.Fire(frm, "objGrid_DoubleClick")
                                      ' In ReadOnly mode the open is expected to ask about
                                      ' read-only first.
                                      Assert.StartsWith("Read Onlyモードです.", Ui.Messages.Last())
                                      Pick(frm, "b.txt")
                                      Ui.Fire(frm, "objGrid_DoubleClick")
                                      Assert.Equal("変更フォルダにファイルが存在します." & vbNewLine & "変更フォルダのファイルを開きますか?", Ui.Messages.Last())
                                      ' The two paths that were opened are sorted before
                                      ' comparing, so their order does not matter. a.txt opens in
                                      ' place, and b.txt opens from the change folder copy.
                                      Assert.Equal({Path.Combine(App.WorkFolder, "a.txt"), Path.Combine(change, "00001_b.txt")}.OrderBy(Function(p) p), App.Opened(2).OrderBy(Function(p) p))
                                  End Sub)
                   Assert.Equal(0L, Cell("gone.txt", "file_find_flg"))
                   ' Opening in ReadOnly mode left a.txt read-only on disk and flagged in
                   ' FILE_READONLY_CHANGE.
                   Assert.True(File.GetAttributes(Path.Combine(App.WorkFolder, "a.txt")).HasFlag(FileAttributes.ReadOnly))
                   Assert.Equal({"a.txt"}, App.Query("select file_name_org from T_FILEINFO where FILE_READONLY_CHANGE = 1").Select(Function(r) r(0)))
                   ' open_file_date is expected only for the two files actually opened, not for
                   ' the refused ones.
                   Assert.Equal({False, False, True, True}, {"gone.txt", "tool.exe", "a.txt", "b.txt"}.Select(Function(n) Cell(n, "open_file_date") IsNot DBNull.Value))
                   ' The attribute is cleared so the work folder can be removed afterwards.
                   File.SetAttributes(Path.Combine(App.WorkFolder, "a.txt"), FileAttributes.Normal)
               End Sub)
    End Sub

    ''' <summary>Job 6: 変更フォルダへ複写 copies the file to the change-save folder, clears read-only, stamps FILE_ID into its Subject and marks the row.</summary>
    <Fact>
    Public Sub CopyToChangeFolderStampsTheSubject()
        Ui.Run(Sub()
                   Dim main = App.Scanned("book.xlsx")
                   ' ChkFileID on the main window turns on stamping FILE_ID into the copy's
                   ' Subject.
                   main.ChkFileID.Checked = True
                   main.LstFolder.SelectedIndex = 0
                   Dim change = Path.Combine(App.WorkFolder, "_chg")
                   Directory.CreateDirectory(change)
                   main.txtFolderChange.Text = change
                   ' The source is made read-only so the test can show that the copy comes out
                   ' writable.
                   File.SetAttributes(Path.Combine(App.WorkFolder, "book.xlsx"), FileAttributes.ReadOnly)
                   ' The expected copy path follows the same id-and-name pattern as in the opening
                   ' test.
                   Dim copy = Path.Combine(change, CInt(Cell("book.xlsx", "file_id")).ToString("00000") & "_book.xlsx")
                   OpenList(main, Sub(frm)
                                      Search(frm)
                                      Dim row = Pick(frm, "book.xlsx")
                                      ' No answers "open it?", so nothing opens and open_file_date
                                      ' stays null.
                                      Ui.Replies.Enqueue(DialogResult.No)
                                      frm.objMenuFileCopy.PerformClick()
                                      Assert.Equal("編集フォルダにファイルを複写しました." & vbNewLine & "ファイルを開きますか", Ui.Messages.Last())
                                      ' Column 2 of the row is expected to show "*" after copying.
                                      Assert.Equal("*", frm.objGrid.Item(2, row).Value)
                                  End Sub)
                   Assert.False(File.GetAttributes(copy).HasFlag(FileAttributes.ReadOnly))
                   ' The Subject is expected as "FILE_ID:", the five-digit id, then "@00000".
                   Assert.Equal("FILE_ID:" & CInt(Cell("book.xlsx", "file_id")).ToString("00000") & "@00000", Properties(copy).Subject)
                   Assert.Equal(DBNull.Value, Cell("book.xlsx", "open_file_date"))
                   File.SetAttributes(Path.Combine(App.WorkFolder, "book.xlsx"), FileAttributes.Normal)
               End Sub)
    End Sub

    ''' <summary>Job 7: 一括登録 sets one file's status at once and TYPE its file type; with 複数 several rows wait for 保存, which writes only them.</summary>
    <Fact>
    Public Sub StatusAndFileTypeAreSetSinglyAndInBulk()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt", "c.txt", "d.txt", "e.txt")
                   ' d.txt gets a status and a fixed 確認日 that the bulk save must leave untouched.
                   SetRow("d.txt", "状態 = '済', 状態番号 = 5, 確認日 = '2026-01-02 03:04:05'")
                   OpenList(main, Sub(frm)
                                      ' In this test the main window has no change folder set, and
                                      ' the copy command is expected to be unavailable.
                                      Assert.False(frm.objMenuFileCopy.Available)
                                      Search(frm)
                                      Pick(frm, "a.txt")
                                      ' In single mode a status applies at once: status text,
                                      ' status number 1, and a 確認日.
                                      frm.objMenuSelect01.PerformClick()
                                      Assert.Equal({frm.ChkStatus01.Text, 1L}, App.Query("select 状態, 状態番号 from T_FILEINFO where file_name_org = 'a.txt'")(0))
                                      Assert.NotEqual(DBNull.Value, Cell("a.txt", "確認日"))
                                      frm.cmdOpenFileType.PerformClick()
                                      ' Row 2 of the file-type grid is chosen, and its column 1
                                      ' value is what FILE_TYPE_NO must become.
                                      frm.objGridF.CurrentCell = frm.objGridF.Item(0, 2)
                                      Ui.Fire(frm, "objGridF_DoubleClick")
                                      Assert.Equal(CLng(frm.objGridF.Item(1, 2).Value), Cell("a.txt", "FILE_TYPE_NO"))
                                      frm.objMenuSelect00.PerformClick()
                                      ' Status 00 resets the file to an empty status text, number
                                      ' 0 and a null 確認日.
                                      Assert.Equal({"", 0L, DBNull.Value}, App.Query("select 状態, 状態番号, 確認日 from T_FILEINFO where file_name_org = 'a.txt'")(0))
                                      ' Multi-row mode: status picks wait in the grid, and the
                                      ' database stays unchanged until 保存.
                                      frm.cmdGridMulti.PerformClick()
                                      frm.objGrid.ClearSelection()
                                      frm.objGrid.Item(6, Array.IndexOf(Listed(frm), "b.txt")).Selected = True
                                      frm.objGrid.Item(6, Array.IndexOf(Listed(frm), "c.txt")).Selected = True
                                      frm.objMenuSelect02.PerformClick()
                                      Assert.True(frm.cmdSave.Visible)
                                      ' Right after the pick, b.txt's status is still null in the
                                      ' database.
                                      Assert.Equal(DBNull.Value, Cell("b.txt", "状態"))
                                      frm.cmdSave.PerformClick()
                                      Assert.Equal("変更分を一括更新します.", Ui.Messages.Last())
                                      ' Only the two selected rows are written. a.txt keeps the ""
                                      ' from the reset and e.txt stays null.
                                      Assert.Equal({frm.ChkStatus02.Text, frm.ChkStatus02.Text, "", DBNull.Value}, {"b.txt", "c.txt", "a.txt", "e.txt"}.Select(Function(n) Cell(n, "状態")))
                                      Assert.Equal(New DateTime(2026, 1, 2, 3, 4, 5), Cell("d.txt", "確認日"))
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 7: each status colours only its own files' 確認状態 cells; a file with none keeps the default.</summary>
    <Fact>
    Public Sub StatusColoursOnlyTheirOwnCells()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt", "c.txt")
                   SetRow("a.txt", "状態 = '01', 状態番号 = 1")
                   SetRow("b.txt", "状態 = '02', 状態番号 = 2")
                   ' The two status colours are given different stored values, so their cells must
                   ' differ.
                   App.StatusColours("DIV01_COLOR = '255', DIV02_COLOR = '65280'")
                   OpenList(main, Sub(frm)
                                      Search(frm)
                                      Dim colours = {"a.txt", "b.txt", "c.txt"}.Select(Function(n) frm.objGrid.Item(5, Array.IndexOf(Listed(frm), n)).Style.BackColor).ToArray()
                                      Assert.NotEqual(colours(0), colours(1))
                                      ' c.txt has no status, so its cell keeps the unset
                                      ' Color.Empty.
                                      Assert.Equal(Drawing.Color.Empty, colours(2))
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 8: 属性更新 writes title, FILE_ID subject, a blank comment and read-only into the document, keeps its dates, updates T_FILEINFO and the history; a read-only file it cannot write stays read-only.</summary>
    <Fact>
    Public Sub DocumentPropertiesAreWrittenAndTheDatesKept()
        Ui.Run(Sub()
                   Dim main = App.Scanned("doc.xlsx", "x.txt")
                   Dim full = Path.Combine(App.WorkFolder, "doc.xlsx")
                   Dim written As New DateTime(2020, 1, 2, 3, 4, 5)
                   ' A known last-write time lets the test prove afterwards that 属性更新 restores it.
                   File.SetLastWriteTime(full, written)
                   Dim text = Path.Combine(App.WorkFolder, "x.txt")
                   ' x.txt is read-only both on disk and in T_FILEINFO.
                   File.SetAttributes(text, FileAttributes.ReadOnly)
                   SetRow("x.txt", "file_readonly = 1")
                   Dim id = CInt(Cell("doc.xlsx", "file_id")).ToString("00000")
                   OpenList(main, Sub(frm)
                                      Search(frm)
                                      Pick(frm, "doc.xlsx")
                                      frm.cmdInfo.PerformClick()
                                      Assert.True(frm.panInfo.Visible)
                                      frm.cmdUpdateInfo.PerformClick()
                                      ' Updating before any attribute is chosen is expected to
                                      ' warn.
                                      Assert.StartsWith("属性値がセットされていません.", Ui.Messages.Last())
                                      frm.cmbTitle.Text = "Plan"
                                      ' "@FILE_ID@" is expected to expand to "FILE_ID:", the id
                                      ' and "@00000", and "@空白@" to an empty comment.
                                      frm.cmbSubject.Text = "@FILE_ID@"
                                      frm.cmbComment.Text = "@空白@"
                                      frm.rdoReadOnlyOn.Checked = True
                                      frm.cmdUpdateInfo.PerformClick()
                                      Assert.Equal("FILE_ID:" & id & "のファイル属性を更新します.", Ui.Messages.Last())
                                      ' A read-only text file, whose properties cannot be written, stays read-only.
                                      Pick(frm, "x.txt")
                                      ' The fields are still filled from doc.xlsx, so the same
                                      ' update is tried on the text file.
                                      frm.cmdUpdateInfo.PerformClick()
                                  End Sub)
                   Assert.True(File.GetAttributes(text).HasFlag(FileAttributes.ReadOnly))
                   Dim props = Properties(full)
                   ' Description may come back null for an empty comment, so it is folded to "".
                   Assert.Equal({"Plan", "FILE_ID:" & id & "@00000", ""}, {props.Title, props.Subject, If(props.Description, "")})
                   Assert.Equal(written, File.GetLastWriteTime(full))
                   Assert.True(File.GetAttributes(full).HasFlag(FileAttributes.ReadOnly))
                   ' "+ 0" turns file_readonly into a number, so it reads back as a Long.
                   Assert.Equal({"Plan", "FILE_ID:" & id & "@00000", "", 1L}, App.Query("select DSO_タイトル, DSO_件名, DSO_コメント, file_readonly + 0 from T_FILEINFO where file_name_org = 'doc.xlsx'")(0))
                   ' The title is expected in the per-folder history file cmbTitle.lst under the
                   ' setting folder 00001.
                   Assert.Contains("Plan", File.ReadAllLines(Path.Combine(App.SettingFolder, "00001", "cmbTitle.lst")))
                   File.SetAttributes(full, FileAttributes.Normal)
                   File.SetAttributes(text, FileAttributes.Normal)
               End Sub)
    End Sub

    ''' <summary>Job 9: コメント adds, edits and deletes a file's comments in T_FILECOMMNET_EXT with its checks; closing the panel marks the row.</summary>
    <Fact>
    Public Sub FileCommentsAreAddedEditedAndDeleted()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt")
                   OpenList(main, Sub(frm)
                                      frm.cmdComment.PerformClick()
                                      ' With an empty grid, コメント only reports in the status label.
                                      Assert.Equal(" データが表示されていない...", frm.lblMessageStatus.Text)
                                      Search(frm)
                                      Dim row = Pick(frm, "a.txt")
                                      frm.cmdComment.PerformClick()
                                      Assert.True(frm.panComment.Visible)
                                      frm.cmdUpdateComment.PerformClick()
                                      ' Saving without comment 1 is refused.
                                      Assert.Equal("コメント1は必須です.", Ui.Messages.Last())
                                      frm.cmdDeleteFileComment.PerformClick()
                                      Assert.Equal("[新規]は削除できません.", Ui.Messages.Last())
                                      ' Index 2 is "2.確  認", because index 0 is the dashed
                                      ' placeholder.
                                      frm.cmbCommentStatus.SelectedIndex = 2
                                      frm.TxtFileComment01.Text = "check header"
                                      frm.TxtFileComment02.Text = "p.2"
                                      frm.cmdUpdateComment.PerformClick()
                                      ' Selecting the saved entry and updating again edits that
                                      ' row rather than adding one, so one row ends with p.3.
                                      frm.lstFileComment.SelectedIndex = 0
                                      frm.TxtFileComment02.Text = "p.3"
                                      frm.cmdUpdateComment.PerformClick()
                                      Assert.Equal({"2.確  認", "check header", "p.3", 0L}, App.Query("select status, comment1, comment2, invalid_flg from T_FILECOMMNET_EXT")(0))
                                      frm.lstFileComment.SelectedIndex = 0
                                      frm.cmdAddNew.PerformClick()
                                      ' 新規 with filled fields asks to clear, and the fields and id
                                      ' are expected to be empty afterwards.
                                      Assert.Equal("コメントが設定されています." & vbCrLf & "クリアしますか ?", Ui.Messages.Last())
                                      Assert.Equal("", frm.TxtFileComment01.Text & frm.txtCommentId.Text)
                                      frm.TxtFileComment01.Text = "second"
                                      frm.cmdUpdateComment.PerformClick()
                                      frm.lstFileComment.SelectedIndex = 1
                                      ' Deletion is expected to be soft: the row stays with
                                      ' invalid_flg = 1, and the list drops it.
                                      frm.cmdDeleteFileComment.PerformClick()
                                      Assert.StartsWith("削除します.", Ui.Messages.Last())
                                      Assert.Equal({"check header", "second"}, App.Query("select comment1 from T_FILECOMMNET_EXT order by invalid_flg").Select(Function(r) r(0)))
                                      Assert.Equal(1L, App.Query("select invalid_flg from T_FILECOMMNET_EXT where comment1 = 'second'")(0)(0))
                                      Assert.Equal(1, frm.lstFileComment.Items.Count)
                                      frm.cmdCloseComment.PerformClick()
                                      ' Closing the panel marks column 8 with "*" and shows the
                                      ' first live comment's status and text in column 9.
                                      Assert.Equal("*", frm.objGrid.Item(8, row).Value)
                                      Assert.StartsWith("2.確  認:check header", CStr(frm.objGrid.Item(9, row).Value))
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 10: 追加 keeps the comment text once in M_COMMENT (empty ignored); 参照 with 値をセット or a double-click fills a comment box; 削除 removes the phrase.</summary>
    <Fact>
    Public Sub FavouritePhrasesAreKeptPickedAndDeleted()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt")
                   OpenList(main, Sub(frm)
                                      Search(frm)
                                      frm.cmdComment.PerformClick()
                                      ' The first 追加 runs with an empty comment box and is
                                      ' expected to store nothing.
                                      frm.cmdListAdd01.PerformClick()
                                      frm.TxtFileComment01.Text = "looks fine"
                                      frm.cmdListAdd01.PerformClick()
                                      ' Adding the same text twice still leaves one M_COMMENT row.
                                      frm.cmdListAdd01.PerformClick()
                                      Assert.Equal({"looks fine"}, App.Query("select comment from M_COMMENT").Select(Function(r) r(0)))
                                      Assert.Equal({"looks fine"}, frm.LstCommentList.Items.Cast(Of String)())
                                      ' 参照 for comment 2 opens the phrase list, and 値をセット fills
                                      ' TxtFileComment02 and hides the list.
                                      frm.cmdRef02.PerformClick()
                                      frm.LstCommentList.SelectedIndex = 0
                                      frm.cmdSet.PerformClick()
                                      Assert.Equal("looks fine", frm.TxtFileComment02.Text)
                                      Assert.False(frm.PanCommentList.Visible)
                                      frm.TxtFileComment02.Text = ""
                                      frm.cmdRef02.PerformClick()
                                      ' A double-click on the list sets the selected phrase
                                      ' without 値をセット.
                                      Ui.Fire(frm, "LstCommentList_DoubleClick")
                                      Assert.Equal("looks fine", frm.TxtFileComment02.Text)
                                      frm.cmdRef02.PerformClick()
                                      frm.LstCommentList.SelectedIndex = 0
                                      frm.cmdDeleteCommentList.PerformClick()
                                      ' Deleting removes the phrase from M_COMMENT and from the
                                      ' list.
                                      Assert.Empty(App.Query("select comment from M_COMMENT"))
                                      Assert.Equal(0, frm.LstCommentList.Items.Count)
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 11: 確認(チェックポイント) saves the note into T_FILEINFO.確認状態; クリア says to save and empties the box, saved as null.</summary>
    <Fact>
    Public Sub CheckpointNoteIsSavedAndCleared()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt")
                   OpenList(main, Sub(frm)
                                      Search(frm)
                                      Dim row = Pick(frm, "a.txt")
                                      frm.objMenuCheckPoint.PerformClick()
                                      Assert.True(frm.panCheckPoint.Visible)
                                      ' The straight apostrophe is there on purpose. The saved
                                      ' note is expected to hold a typographic right single quote
                                      ' in its place.
                                      frm.txtCheckPoint.Text = "page 1" & vbCrLf & "it's ok"
                                      frm.cmdUpdateCheckPoint.PerformClick()
                                      Assert.Equal("page 1" & vbCrLf & "it’s ok", Cell("a.txt", "確認状態"))
                                      Assert.False(frm.panCheckPoint.Visible)
                                      frm.objMenuCheckPoint.PerformClick()
                                      Assert.Equal("page 1" & vbCrLf & "it’s ok", frm.txtCheckPoint.Text)
                                      ' クリア only empties the box and asks for a save. The stored
                                      ' note stays until 保存, which then writes null.
                                      frm.cmdClearCheckPoint.PerformClick()
                                      Assert.Equal("確認コメントをクリアします." & vbCrLf & "[確認状態の保存]を押してください.", Ui.Messages.Last())
                                      Assert.Equal("", frm.txtCheckPoint.Text)
                                      frm.cmdUpdateCheckPoint.PerformClick()
                                      Assert.Equal(DBNull.Value, Cell("a.txt", "確認状態"))
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 12: BookMark saves a bookmark and shiori digits to the file ("-" when cleared), new names go to M_BOOKMARK, 最適化 invalidates unused ones.</summary>
    <Fact>
    Public Sub BookmarksAreSavedClearedAndOptimised()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt")
                   OpenList(main, Sub(frm)
                                      Search(frm)
                                      Pick(frm, "a.txt")
                                      frm.cmdOpenBookMark.PerformClick()
                                      Assert.True(frm.panBookMark.Visible)
                                      frm.cmbBookMark.Text = "chapter"
                                      ' Each digit button appends its digit, so cmd01 then cmd02
                                      ' builds しおり "12".
                                      frm.cmd01.PerformClick()
                                      frm.cmd02.PerformClick()
                                      frm.cmdSaveShiori.PerformClick()
                                      Assert.Equal({"12", "chapter"}, App.Query("select しおり, BOOK_MARK_NM from T_FILEINFO where file_name_org = 'a.txt'")(0))
                                      ' Saving a new bookmark name also adds it to the search
                                      ' combo.
                                      Assert.Contains("chapter", frm.cmbWhereBookMark.Items.Cast(Of String)())
                                      Pick(frm, "b.txt")
                                      frm.cmbBookMark.Text = "old"
                                      ' Saving "old" for b.txt puts that name into M_BOOKMARK
                                      ' before clearing takes it off the file.
                                      frm.cmdSaveShiori.PerformClick()
                                      ' Clearing the bookmark sets both しおり and BOOK_MARK_NM to
                                      ' "-".
                                      frm.cmdClearBookMark.PerformClick()
                                      Assert.Equal({"-", "-"}, App.Query("select しおり, BOOK_MARK_NM from T_FILEINFO where file_name_org = 'b.txt'")(0))
                                      Pick(frm, "a.txt")
                                      ' Clearing only the しおり leaves the bookmark name.
                                      frm.cmdClearShiori.PerformClick()
                                      Assert.Equal({"-", "chapter"}, App.Query("select しおり, BOOK_MARK_NM from T_FILEINFO where file_name_org = 'a.txt'")(0))
                                      ' After the clears, no file uses "old".
                                      frm.cmdBookMarkCheck.PerformClick()
                                      Assert.Equal("BookMarkを更新します.", Ui.Messages.Last())
                                  End Sub)
                   ' Optimising left "chapter" valid and "old" invalid, as the INVALID_FLG order
                   ' shows.
                   Assert.Equal({"chapter", "old"}, App.Query("select BOOK_MARK_NM from M_BOOKMARK order by INVALID_FLG").Select(Function(r) r(0)))
                   Assert.Equal({0L, 1L}, App.Query("select INVALID_FLG from M_BOOKMARK order by INVALID_FLG").Select(Function(r) r(0)))
               End Sub)
    End Sub

End Class

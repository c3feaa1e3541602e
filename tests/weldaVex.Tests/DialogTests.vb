Imports System.Drawing
Imports System.Reflection

''' <summary>
''' The dialogs' own jobs: folder view, folder memo, file types, status definitions (with colours
''' through frmColor), template settings, folder title, root folder, extensions and system settings.
''' Each dialog is created with the inputs its opener gives it.
''' </summary>
Public Class DialogTests

    ''' <summary>frmColor: picks the back and the font colour in the colour dialogs, then 決定 or 取消.</summary>
    Private Shared Function PickColours(back As Color, font As Color, ok As Boolean) As Action(Of Form)
        ' Each colour button is clicked only after its own ColourDialog reply has been queued, so
        ' the first reply goes to the back-colour dialog and the second to the font-colour one.
        Return Ui.WhenIdle(Sub(f)
                            Dim frm = CType(f, frmColor)
                            Ui.Replies.Enqueue(ColourDialog(back))
                            frm.CmdBackColor.PerformClick()
                            Ui.Replies.Enqueue(ColourDialog(font))
                            frm.CmdFontColor.PerformClick()
                            ' ok picks the button that ends frmColor. The status test passes False
                            ' for lblToday and then checks that its colour did not change.
                            If ok Then frm.CmdOK.PerformClick() Else frm.CmdCancel.PerformClick()
                        End Sub)
    End Function

    ''' <summary>The colour dialog: its colour set, then OK.</summary>
    Private Shared Function ColourDialog(colour As Color) As Action(Of Form)
        Return Sub(f)
                   ' The dialog's form keeps its ColorDialog in the non-public instance field
                   ' owner. Setting Color there before pressing the button whose text is OK makes
                   ' the dialog end with that colour. First throws if no button has exactly that
                   ' text.
                   CType(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), ColorDialog).Color = colour
                   f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
               End Sub
    End Function

    Private Shared Sub DoubleClick(ctl As Control)
        ' OnDoubleClick is protected, so it is called through reflection. This raises the
        ' control's DoubleClick event and runs the form's handlers without any mouse input.
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {EventArgs.Empty})
    End Sub

    ''' <summary>The folder view as the file list opens it.</summary>
    Private Shared Function FolderView(main As frmFileCheck) As frmFolderView
        Dim frm As New frmFolderView
        ' The id is trimmed and the caption is built from it the way the file list does it. Both
        ' are set before Show, so they are in place when the form loads.
        frm.txtFolderID.Text = main.txtFolderID.Text.Trim
        frm.Text = "フォルダリスト [ " & main.txtFolderID.Text.Trim & " ]"
        frm.Show()
        Ui.Pump()
        Return frm
    End Function

    Private Shared Function Folders(frm As frmFolderView) As String()
        ' Column 8 holds each folder's path relative to the registered folder, with \ for its
        ' root. Whole arrays are compared, so row order counts as well.
        Return frm.objGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(8).Value)).ToArray()
    End Function

    ''' <summary>frmFolderView job 1: T_FOLDER3 by depth (1/2/3), folder and status filters; 最小.</summary>
    <Fact>
    Public Sub FolderViewBrowsesByDepthFolderAndStatus()
        Ui.Run(Sub()
                   ' The five files give the root, \sub1, \sub1\deep, \sub1\deep\more and \sub2,
                   ' which covers three levels below the root.
                   Dim main = App.Scanned("a.txt", "sub1\b.txt", "sub1\deep\c.txt", "sub1\deep\more\d.txt", "sub2\e.txt")
                   ' Status 5 is written straight into the table so that the status filter below
                   ' can find \sub2 alone.
                   App.Query("update T_FOLDER3 set 状態番号 = 5 where FILE_FOLDERNAME3 = '\sub2'")
                   Dim frm = FolderView(main)
                   ' On opening, the grid reaches two levels below the root, so \sub1\deep\more,
                   ' which is three below, is left out.
                   Assert.Equal({"\", "\sub1", "\sub1\deep", "\sub2"}, Folders(frm))
                   ' Cell (2, 3) is the status column of the fourth row, \sub2, and it shows the
                   ' name of slot 5.
                   Assert.StartsWith("90:済(修正なし)", CStr(frm.objGrid(2, 3).Value))
                   ' The combo starts with an empty entry and \(root), followed by the folders of
                   ' the current depth.
                   Assert.Equal({"", "\(root)", "\sub1", "\sub1\deep", "\sub2"}, frm.cmbFolderSearch.Items.Cast(Of String))
                   frm.cmdFolder1.PerformClick()
                   ' After the one-level button, \sub1\deep is gone from the combo. The grid
                   ' itself is only refreshed by the search button below.
                   Assert.Equal({"", "\(root)", "\sub1", "\sub2"}, frm.cmbFolderSearch.Items.Cast(Of String))
                   frm.cmdFolder3.PerformClick()
                   frm.cmdSerachFolder.PerformClick()
                   ' Three levels plus a search bring in \sub1\deep\more, so all five folders
                   ' show.
                   Assert.Equal({"\", "\sub1", "\sub1\deep", "\sub1\deep\more", "\sub2"}, Folders(frm))
                   frm.cmbFolderSearch.Text = "\sub1"
                   frm.cmdSerachFolder.PerformClick()
                   ' Filtering on \sub1 keeps that folder and every folder under it, but drops \
                   ' and \sub2.
                   Assert.Equal({"\sub1", "\sub1\deep", "\sub1\deep\more"}, Folders(frm))
                   frm.cmbFolderSearch.Text = "\(root)"
                   ' Index 5 of the status filter matches the 状態番号 5 given to \sub2, so together
                   ' with \(root) only that row is left.
                   frm.cmbStatusSearch.SelectedIndex = 5
                   frm.cmdSerachFolder.PerformClick()
                   Assert.Equal({"\sub2"}, Folders(frm))
                   frm.cmdMin.PerformClick()
                   Assert.Equal(New Size(600, 600), frm.Size)
                   ' The first two messages are left aside, as the other tests here that start
                   ' from App.Scanned do too. The folder view must add none of its own.
                   Assert.Empty(Ui.Messages.Skip(2))
               End Sub)
    End Sub

    ''' <summary>frmFolderView job 2: コメント変更, edit, 保存 → T_FOLDER3.COMMENT; an unsaved close asks.</summary>
    <Fact>
    Public Sub FolderCommentsAreSavedAndAnUnsavedCloseAsks()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "sub1\b.txt")
                   Dim frm = FolderView(main)
                   ' Column 4 is the comment column, and it stays read-only until chkUpdate is
                   ' ticked.
                   Assert.True(frm.objGrid.Columns(4).ReadOnly)
                   frm.chkUpdate.Checked = True
                   Assert.False(frm.objGrid.Columns(4).ReadOnly)
                   ' Editing a comment marks its row with ○ in column 0 and shows CmdSave. The
                   ' apostrophe checks how quotes get stored.
                   frm.objGrid(4, 1).Value = "it's checked"
                   Assert.Equal("○", frm.objGrid(0, 1).Value)
                   Assert.True(frm.CmdSave.Visible)
                   ' Messages is cleared so that only the close question is counted. The No queued
                   ' before the click answers it, and the form stays open.
                   Ui.Messages.Clear()
                   Ui.Replies.Enqueue(DialogResult.No)
                   frm.cmdClose.PerformClick()
                   Assert.Equal({"保存されていません." & vbCrLf & "画面を閉じます."}, Ui.Messages)
                   Assert.True(frm.Visible)
                   frm.CmdSave.PerformClick()
                   Assert.False(frm.CmdSave.Visible)
                   ' The apostrophe comes back as ’, so the straight quote never reaches the
                   ' table. The root row \ sorts first and keeps its default comment, -.
                   Assert.Equal({"-", "it’s checked"}, App.Query("select COMMENT from T_FOLDER3 order by FILE_FOLDERNAME3").Select(Function(r) r(0)))
                   frm.cmdClose.PerformClick()
                   Assert.True(frm.IsDisposed)
                   ' After the save, closing asks nothing, so the one message left is the earlier
                   ' question.
                   Assert.Single(Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>frmFolderView job 3: a status saved on a row sets 状態番号 and stamps start (処理中) or end (完了).</summary>
    <Fact>
    Public Sub FolderStatusIsSavedWithItsTimes()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "sub1\b.txt")
                   ' Slot 1 becomes white, 16777215 = 255 + 255·256 + 255·65536 with all three
                   ' bytes full. Slot 5 becomes red, 255, with only the red byte set.
                   App.StatusColours("DIV01_COLOR = '16777215', DIV05_COLOR = '255'")
                   Dim frm = FolderView(main)
                   ' The first row is current on opening: its status is saved without a click.
                   frm.cmbStatus.SelectedIndex = 1
                   frm.CmdSaveStatus.PerformClick()
                   ' Index 1 is stored as 状態番号 1, which SQLite returns as Int64. Status 1 stamps a
                   ' start time as a Date and leaves the end time null.
                   Dim row = App.Query("select 状態番号, 開始日時, 完了日時 from T_FOLDER3 where FILE_FOLDERNAME3 = '\'")(0)
                   Assert.Equal(1L, row(0))
                   Assert.IsType(Of DateTime)(row(1))
                   Assert.Equal(DBNull.Value, row(2))
                   ' The root row's status cell takes slot 1's colour, white.
                   Assert.Equal(Color.White, frm.objGrid(2, 0).Style.BackColor)
                   ' Making cell (3, 1) current selects the \sub1 row, so the next save goes to it
                   ' and not to the root.
                   frm.objGrid.CurrentCell = frm.objGrid(3, 1)
                   frm.cmbStatus.SelectedIndex = 5
                   frm.CmdSaveStatus.PerformClick()
                   row = App.Query("select 状態番号, 完了日時 from T_FOLDER3 where FILE_FOLDERNAME3 = '\sub1'")(0)
                   Assert.Equal(5L, row(0))
                   Assert.IsType(Of DateTime)(row(1))
                   ' The \sub1 row now shows slot 5's name, while the root row stays white: saving
                   ' one row leaves the colours of the others alone.
                   Assert.StartsWith("90:済(修正なし)", CStr(frm.objGrid(2, 1).Value))
                   Assert.Equal(Color.White, frm.objGrid(2, 0).Style.BackColor)
                   frm.cmdSerachFolder.PerformClick()
                   ' A new search makes the first row current again, and the detail fields follow
                   ' it: the root, with status 1.
                   Assert.Equal({"\", "1"}, {frm.txtFolderName.Text, frm.cmbStatus.SelectedIndex.ToString()})
                   frm.objGrid.CurrentCell = frm.objGrid(3, 1)
                   Assert.Equal({"\sub1", "5"}, {frm.txtFolderName.Text, frm.cmbStatus.SelectedIndex.ToString()})
                   ' Two messages in all, the same count the other Scanned tests leave aside, so
                   ' none of the saves asked anything.
                   Assert.Equal(2, Ui.Messages.Count)
                   ' Completing keeps the start time that 処理中 stamped.
                   frm.objGrid.CurrentCell = frm.objGrid(3, 0)
                   frm.cmbStatus.SelectedIndex = 5
                   frm.CmdSaveStatus.PerformClick()
                   Assert.NotEqual("", CStr(frm.objGrid(5, 0).Value))
               End Sub)
    End Sub

    ''' <summary>frmFolderView job 4: a row double-clicked searches that folder in the open file list.</summary>
    <Fact>
    Public Sub DoubleClickingAFolderSearchesItInTheFileList()
        Ui.Run(Sub()
                   ' In grid order the folders are \, \sub1, \sub1\deep and \sub2. So row 2 below
                   ' is \sub1\deep, which holds only c.txt.
                   Dim main = App.Scanned("a.txt", "sub1\b.txt", "sub1\deep\c.txt", "sub2\d.txt")
                   Dim found As String = Nothing
                   ' Everything happens inside this reply to the file list that CmdFileList opens.
                   ' found carries the result out, and both forms are closed here so that the
                   ' click below can return.
                   Ui.Replies.Enqueue(Ui.WhenIdle(Sub(f)
                                                   Dim list = CType(f, frmFileList)
                                                   list.cmdFolderView.PerformClick()
                                                   Ui.Pump()
                                                   Dim view = Application.OpenForms.OfType(Of frmFolderView)().Single()
                                                   view.objGrid.CurrentCell = view.objGrid(3, 2)
                                                   Ui.Fire(view, "objGrid_DoubleClick")
                                                   ' The file list's folder combo and its file names
                                                   ' from column 6 are joined into one string, so a
                                                   ' single assert checks both.
                                                   found = list.cmbFolder.Text & "|" & String.Join(",", list.objGrid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(6).Value)))
                                                   view.Close()
                                                   list.Close()
                                               End Sub))
                   main.CmdFileList.PerformClick()
                   Ui.Rethrow()
                   Assert.Equal("\sub1\deep|c.txt", found)
               End Sub)
    End Sub

    ''' <summary>The folder memo as the main window opens it.</summary>
    Private Shared Function FolderMemo(main As frmFileCheck) As frmFolderMemo
        Dim frm As New frmFolderMemo
        ' Unlike the folder view, the id is passed untrimmed. It is set before Show so the form
        ' has it when it loads.
        frm.txtFolderID.Text = main.txtFolderID.Text
        frm.Show()
        Ui.Pump()
        Return frm
    End Function

    ''' <summary>frmFolderMemo job 1: open memos listed, 完了も表示 adds the completed ones; a pick loads it.</summary>
    <Fact>
    Public Sub FolderMemosAreListedAndLoaded()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   App.RegisterFolder(main, App.WorkFolder)
                   App.Query("insert into T_FOLDER_MEMO (folder_id, folder_title, folder_memo, 納期日, 完了フラグ, up_date) values " &
                             "(1, 'open', 'todo', '2030-01-02 00:00:00', 0, '2024-01-01'), (1, 'done', 'ok', '2030-01-03 00:00:00', 1, '2024-01-02'), (2, 'other', 'x', null, 0, null)")
                   Dim frm = FolderMemo(main)
                   ' Each list item is a title, a tab and further fields, and only the title is
                   ' compared. At first only folder 1's open memo is listed.
                   Assert.Equal({"open"}, frm.lstMemo.Items.Cast(Of String).Select(Function(s) s.Split(vbTab)(0).Trim()))
                   frm.ChkFindEndOk.Checked = True
                   frm.CmdFind.PerformClick()
                   ' After ticking the box and searching, completed memos appear too, marked with
                   ' the prefix 完了).
                   Assert.Equal({"open", "完了)done"}, frm.lstMemo.Items.Cast(Of String).Select(Function(s) s.Split(vbTab)(0).Trim()))
                   frm.lstMemo.SelectedIndex = 1
                   ' The second inserted row is memo number 2, padded to five digits as 00002. Its
                   ' date reads back as a Date and is shown as yyyy/MM/dd.
                   Assert.Equal({"00002", "done", "2030/01/03", "ok"}, {frm.txtMemoNo.Text, frm.TxtTitle.Text, frm.TxtYMD.Text, frm.TxtMemo.Text})
                   Assert.True(frm.ChkEndOK.Checked)
                   frm.CmdClose.PerformClick()
                   Assert.True(frm.IsDisposed)
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>frmFolderMemo job 2: checks, then 保存 adds; メモ追加 starts a new memo; an unsaved date asks on close.</summary>
    <Fact>
    Public Sub FolderMemosAreCheckedAddedAndEdited()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   App.RegisterFolder(main, App.WorkFolder)
                   Dim frm = FolderMemo(main)
                   Assert.Equal(Now.ToString("yyyy/MM/dd"), frm.TxtYMD.Text)
                   ' Three failed saves, one message each. First there is no title. Then the date
                   ' has month 13 and day 40. Finally, once CmdAdd3 has set a valid date three
                   ' days ahead, the memo text is missing.
                   frm.CmdSave.PerformClick()
                   frm.TxtTitle.Text = "first"
                   frm.TxtYMD.Text = "2030/13/40"
                   frm.CmdSave.PerformClick()
                   frm.CmdAdd3.PerformClick()
                   Assert.Equal(Now.AddDays(3).ToString("yyyy/MM/dd"), frm.TxtYMD.Text)
                   frm.CmdSave.PerformClick()
                   Assert.Equal({"タイトルが未設定です.", "日付が未設定です.", "メモが未設定です."}, Ui.Messages)
                   ' None of the failed saves wrote a row.
                   Assert.Empty(App.Query("select * from T_FOLDER_MEMO"))
                   frm.TxtMemo.Text = "call back"
                   frm.CmdSave.PerformClick()
                   ' The first memo saved is number 1, padded to 00001.
                   Assert.Equal("00001", frm.txtMemoNo.Text)
                   ' CmdAdd starts a new memo, so the next save adds a second row instead of
                   ' changing the first.
                   frm.CmdAdd.PerformClick()
                   frm.TxtTitle.Text = "second"
                   frm.TxtMemo.Text = "send"
                   frm.ChkEndOK.Checked = True
                   frm.CmdSave.PerformClick()
                   ' String.Join turns each row into text joined with |. The ticked completed box
                   ' is stored as 完了フラグ 1.
                   Assert.Equal({"first|call back|0", "second|send|1"},
                                App.Query("select folder_title, folder_memo, 完了フラグ from T_FOLDER_MEMO where folder_id = 1 order by memo_no").Select(Function(r) String.Join("|", r)))
                   ' CmdAdd7 moves the date seven days ahead without saving, which is why the
                   ' close below asks.
                   frm.CmdAdd7.PerformClick()
                   Ui.Messages.Clear()
                   Ui.Replies.Enqueue(DialogResult.No)
                   frm.CmdClose.PerformClick()
                   Assert.Equal({"内容が変更されています." & vbCrLf & "閉じてもよいですか."}, Ui.Messages)
                   Assert.True(frm.Visible)
                   frm.CmdClose.PerformClick()
                   Assert.True(frm.IsDisposed)
               End Sub)
    End Sub

    ''' <summary>frmFileType job: checks, a colour from frmColor, 追加 (only its row takes it); (debug mode) a row picked, 無効 and 更新; クリア.</summary>
    <Fact>
    Public Sub FileTypesAreCheckedAddedAndUpdated()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   ' Without /debug only the type number column is hidden.
                   Dim plain As New frmFileType With {.pintLeft = main.Left, .pintTop = main.Top}
                   plain.Show()
                   Ui.Pump()
                   ' Column 5 is the type number column: it is hidden while the grid itself stays
                   ' visible.
                   Assert.Equal({True, False}, {plain.objGrid.Visible, plain.objGrid.Columns(5).Visible})
                   plain.Close()
                   ' pbolDebugMode is shared program state. The Finally below resets it even when
                   ' an assert fails, so later tests do not run in debug mode.
                   basFileCheck.pbolDebugMode = True
                   Try
                       Dim frm As New frmFileType With {.pintLeft = main.Left, .pintTop = main.Top}
                       frm.Show()
                       Ui.Pump()
                       ' Five bad names give one message each, in order: a blank, a colon, an
                       ' apostrophe, a lone -, and SHELL. SHELL matches the existing Shell type,
                       ' so the duplicate check ignores case.
                       For Each name In {" ", "a:b", "it's", "-", "SHELL"}
                           frm.txtFileTypeNm.Text = name
                           frm.cmdSave.PerformClick()
                       Next
                       Assert.Equal({"ファイルタイプ名が未設定です.", "「:」は禁則文字です.", "「'」は禁則文字です.", "「-」のみは登録できません.", "ファイルタイプ名は、既に登録されています."}, Ui.Messages)
                       frm.txtFileTypeNm.Text = "Memo"
                       frm.txtDispNum.Text = "30"
                       Ui.Replies.Enqueue(PickColours(Color.Yellow, Color.Blue, True))
                       ' Double-clicking lblColor opens frmColor, which PickColours answers with a
                       ' yellow back, a blue font and OK.
                       DoubleClick(frm.lblColor)
                       Ui.Rethrow()
                       frm.cmdSave.PerformClick()
                       ' The new type gets number 12. Colours are stored as red + green·256 +
                       ' blue·65536. Yellow (255, 255, 0) is 255 + 65280 = 65535, and blue (0, 0,
                       ' 255) is 255·65536 = 16711680.
                       Assert.Equal({"Memo", 30L, "65535", "16711680", 0L}, App.Query("select FILE_TYPE_NM, DISP_NUM, COLOR_BACK, COLOR_FONT, INVALID_FLG from M_FILE_TYPE where FILE_TYPE_NO = 12")(0))
                       ' After adding, the form clears for the next entry and the button reads 追加
                       ' again.
                       Assert.Equal({"", "追加"}, {frm.txtFileTypeNm.Text, frm.cmdSave.Text})
                       ' ToArgb is compared because Color.Yellow and a colour built from the same
                       ' ARGB value are not equal as Color values. Only the new row has yellow in
                       ' column 0.
                       Assert.Equal(1, frm.objGrid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) r.Cells(0).Style.BackColor.ToArgb() = Color.Yellow.ToArgb()))
                       ' Row 3 is the Shell type. Selecting it loads its name and turns the button
                       ' into 更新.
                       frm.objGrid.CurrentCell = frm.objGrid(0, 3)
                       Assert.Equal({"Shell", "更新"}, {frm.txtFileTypeNm.Text, frm.cmdSave.Text})
                       frm.chkInvalidflg.Checked = True
                       frm.txtFileTypeNm.Text = "Shell script"
                       frm.cmdSave.PerformClick()
                       ' The update goes to type 4, Shell's row, with the new name and the invalid
                       ' flag 1.
                       Assert.Equal({"Shell script", 1L}, App.Query("select FILE_TYPE_NM, INVALID_FLG from M_FILE_TYPE where FILE_TYPE_NO = 4")(0))
                       frm.txtFileTypeNm.Text = "draft"
                       frm.cmdClear.PerformClick()
                       Assert.Equal({"", "追加"}, {frm.txtFileTypeNm.Text, frm.cmdSave.Text})
                       ' The add, the update and the clear gave no message beyond the five checks.
                       Assert.Equal(5, Ui.Messages.Count)
                   Finally
                       basFileCheck.pbolDebugMode = False
                   End Try
               End Sub)
    End Sub

    ''' <summary>The status definitions as the file list opens them.</summary>
    Private Shared Function StatusDiv(main As frmFileCheck) As frmStatusDiv
        Dim frm As New frmStatusDiv
        ' The id is set before Show so the form finds it when it loads.
        frm.txtFolderID.Text = main.txtFolderID.Text
        frm.Show()
        Ui.Pump()
        Return frm
    End Function

    ''' <summary>
    ''' frmStatusDiv job 1 (issue 8): colours picked through frmColor show on the label and are saved
    ''' in M_DIV, 取消 changes nothing; a renamed status is saved and renamed in T_FILEINFO; 空 clears a slot.
    ''' </summary>
    <Fact>
    Public Sub StatusNamesAndColoursAreSavedAndFilesRenamed()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt")
                   ' a.txt takes slot 3's default name and number and b.txt those of slot 7, so
                   ' renaming and clearing these slots has files to act on.
                   App.Query("update T_FILEINFO set 状態 = '10.依頼中(初回)', 状態番号 = 3 where file_name_org = 'a.txt'")
                   App.Query("update T_FILEINFO set 状態 = '99.済:対象外', 状態番号 = 7 where file_name_org = 'b.txt'")
                   Dim frm = StatusDiv(main)
                   ' By default slot 3 is marked 処理中 and slot 5 完了.
                   Assert.Equal({"10.依頼中(初回)", "00:処理中", "01:完了"}, {frm.txtDiv03.Text, frm.cmbDiv03flg.Text, frm.cmbDiv05flg.Text})
                   ' back is (255, 192, 192), stored below as 255 + 192·256 + 192·65536 =
                   ' 12632319. Blue gives 16711680.
                   Dim back = Color.FromArgb(255, 192, 192)
                   Ui.Replies.Enqueue(PickColours(back, Color.Blue, True))
                   DoubleClick(frm.lbl03)
                   ' This pick ends with 取消, so lblToday keeps LightGreen, stored as TODAY_COLOR
                   ' 144 + 238·256 + 144·65536 = 9498256.
                   Ui.Replies.Enqueue(PickColours(Color.Red, Color.White, False))
                   DoubleClick(frm.lblToday)
                   Ui.Rethrow()
                   Assert.Equal({back.ToArgb(), Color.Blue.ToArgb(), Color.LightGreen.ToArgb()}, {frm.lbl03.BackColor.ToArgb(), frm.lbl03.ForeColor.ToArgb(), frm.lblToday.BackColor.ToArgb()})
                   frm.txtDiv03.Text = "10.依頼中(一回目)"
                   ' Double-clicking lblSpace07 empties slot 7's name, which is stored as an empty
                   ' string.
                   DoubleClick(frm.lblSpace07)
                   ' Index 3 of slot 4's flag is stored as -1, as the M_DIV row below shows.
                   frm.cmbDiv04flg.SelectedIndex = 3
                   frm.CmdSave.PerformClick()
                   ' The save asks first, and the question says the files' status names will
                   ' change as well.
                   Assert.Equal("値の変更がありました." & vbCrLf & "登録しますか?" & vbCrLf & "登録後、ファイル毎の状態名も変更します.", Ui.Messages.Last())
                   Assert.Equal({"10.依頼中(一回目)", "", -1L, "12632319", "16711680", "9498256"},
                                App.Query("select div03_name, div07_name, div04_flg, DIV03_COLOR, DIV03_COLOR_FONT, TODAY_COLOR from M_DIV")(0))
                   ' a.txt took slot 3's new name and kept number 3.
                   Assert.Equal({"10.依頼中(一回目)", 3L}, App.Query("select 状態, 状態番号 from T_FILEINFO where file_name_org = 'a.txt'")(0))
                   Assert.True(basFileCheck.pReloadStatusDiv)
                   ' The cleared slot named again renames the files it cleared.
                   frm.txtDiv07.Text = "99.済"
                   frm.CmdSave.PerformClick()
                   ' b.txt still had number 7, so naming slot 7 again gives it the new name.
                   Assert.Equal("99.済", App.Query("select 状態 from T_FILEINFO where file_name_org = 'b.txt'")(0)(0))
                   ' Two slots that swap names swap their files' names too.
                   Dim one = frm.txtDiv01.Text, two = frm.txtDiv02.Text
                   ' Both files are first set to slot 1's and slot 2's current names and numbers,
                   ' so the swap below has two files to act on.
                   App.Query("update T_FILEINFO set 状態 = '" & one & "', 状態番号 = 1 where file_name_org = 'a.txt'")
                   App.Query("update T_FILEINFO set 状態 = '" & two & "', 状態番号 = 2 where file_name_org = 'b.txt'")
                   frm.txtDiv01.Text = two
                   frm.txtDiv02.Text = one
                   frm.CmdSave.PerformClick()
                   ' Files follow their slot numbers: a.txt in slot 1 now carries two, and b.txt
                   ' in slot 2 carries one. The self-join reads both rows in a single query.
                   Assert.Equal({two, 1L, one, 2L}, App.Query("select a.状態, a.状態番号, b.状態, b.状態番号 from T_FILEINFO a, T_FILEINFO b where a.file_name_org = 'a.txt' and b.file_name_org = 'b.txt'")(0))
                   ' 初期値 puts the default names back (saved only by 保存).
                   frm.cmdDefault.PerformClick()
                   Assert.Equal({"10.依頼中(初回)", "99.済:対象外"}, {frm.txtDiv03.Text, frm.txtDiv07.Text})
                   Assert.Equal("10.依頼中(一回目)", App.Query("select div03_name from M_DIV")(0)(0))
               End Sub)
    End Sub

    ''' <summary>frmStatusDiv checks: a blank or quoted new name and no 処理中/完了 slot are logged and nothing is saved.</summary>
    <Fact>
    Public Sub StatusChecksAreLoggedAndNothingIsSaved()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt")
                   Dim frm = StatusDiv(main)
                   frm.txtDiv01.Text = " "
                   frm.txtDiv02.Text = "it's"
                   For Each cmb In {frm.cmbDiv01flg, frm.cmbDiv02flg, frm.cmbDiv03flg, frm.cmbDiv04flg, frm.cmbDiv05flg, frm.cmbDiv06flg}
                       ' A blank in slot 1 and a quote in slot 2 each give one log line. Index 2
                       ' on all six flag combos leaves no 処理中 slot and no 完了 slot, which gives the
                       ' last two lines.
                       cmb.SelectedIndex = 2
                   Next
                   frm.CmdSave.PerformClick()
                   ' The errors go to a log file, and the message box only points to it.
                   Assert.Equal("入力エラーがありました." & vbCrLf & "ログを確認してください.", Ui.Messages.Last())
                   Dim log = Path.Combine(Path.GetTempPath(), "log_frmStatusDiv.txt")
                   Assert.Equal({"下記のエラーがありました.", "", "01.変更後に空白は設定できません.", "02.'は使用できません.", "区分値に、処理中が 1件以上必要です.", "区分値に、完了が 1件以上必要です."},
                                File.ReadAllLines(log, System.Text.Encoding.GetEncoding("Shift-JIS")))
                   ' Slot 1 still has its default name and flag 0, so nothing was saved.
                   Assert.Equal({"01.確認中(初回)", 0L}, App.Query("select div01_name, div01_flg from M_DIV")(0))
                   frm.CmdClose.PerformClick()
                   ' Closing the form deletes the log.
                   Assert.False(File.Exists(log))
               End Sub)
    End Sub

    ''' <summary>frmStatusDiv job 2: データ補正 re-applies the slot numbers to files by their status names.</summary>
    <Fact>
    Public Sub DataCorrectionReappliesStatusNumbers()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt")
                   ' a.txt carries slot 6's name but number 0, the mismatch that データ補正 corrects.
                   App.Query("update T_FILEINFO set 状態 = '91.済(修正後)', 状態番号 = 0 where file_name_org = 'a.txt'")
                   Dim frm = StatusDiv(main)
                   Ui.Replies.Enqueue(DialogResult.No)
                   frm.CmdSaveHosei.PerformClick()
                   ' The first correction is answered No, so the number stays 0.
                   Assert.Equal(0L, App.Query("select 状態番号 from T_FILEINFO where file_name_org = 'a.txt'")(0)(0))
                   frm.CmdSaveHosei.PerformClick()
                   ' Both clicks asked the same question. The two messages before them are left
                   ' aside, as in the other Scanned tests.
                   Assert.Equal({"確認状態の補正をします.", "確認状態の補正をします."}, Ui.Messages.Skip(2))
                   ' The second click went ahead and set 6, the number of the slot whose name
                   ' a.txt carries.
                   Assert.Equal({"91.済(修正後)", 6L}, App.Query("select 状態, 状態番号 from T_FILEINFO where file_name_org = 'a.txt'")(0))
                   ' b.txt had no status name and stays null, so the correction does not give
                   ' files a name.
                   Assert.Equal(DBNull.Value, App.Query("select 状態 from T_FILEINFO where file_name_org = 'b.txt'")(0)(0))
               End Sub)
    End Sub

    ''' <summary>frmSettingFolder job: drop checks, only .xlsx templates; 保存 writes M_FOLDER only once the folders check, and reopens.</summary>
    <Fact>
    Public Sub TemplateSettingsCheckDropsAndSave()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   App.RegisterFolder(main, App.WorkFolder)
                   Dim tpl = Path.GetDirectoryName(App.MakeFile("ref\tpl\memo.txt"))
                   App.MakeFile("ref\tpl\check.xlsx")
                   ' tpl is ref\tpl, which holds memo.txt and check.xlsx, and ref is its parent,
                   ' used as the reference folder.
                   Dim ref = Path.GetDirectoryName(tpl)
                   ' open builds the settings form as its opener does. It is used again below to
                   ' check what the save stored.
                   Dim open = Function()
                                  Dim f As New frmSettingFolder With {.pintLeft = main.Left, .pintTop = main.Top}
                                  f.txtFolderID.Text = main.txtFolderID.Text.Trim
                                  f.TxtFolderRoot.Text = " " & main.TxtFolderRoot.Text.Trim
                                  f.Show()
                                  Ui.Pump()
                                  Return f
                              End Function
                   Dim frm = open()
                   ' Four refusals in order: a template folder dropped before any reference
                   ' folder, two folders at once, a file instead of a folder, and a save with no
                   ' reference folder set.
                   App.Drop(frm, "txtFileRefFolderTemplate_DragDrop", tpl)
                   App.Drop(frm, "txtFileRefFolder_DragDrop", ref, tpl)
                   App.Drop(frm, "txtFileRefFolder_DragDrop", Path.Combine(tpl, "memo.txt"))
                   frm.txtSheetNm.Text = "S1"
                   frm.CmdSave.PerformClick()
                   Assert.Equal({"参照文書.保管フォルダが未設定です.", "複数のフォルダは追加できません.", "ファイルは追加できません.", "参照文書保管.フォルダが未設定です."}, Ui.Messages)
                   ' シート名 is still null, so the refused save wrote nothing.
                   Assert.IsType(Of DBNull)(App.Query("select シート名 from M_FOLDER")(0)(0))
                   Ui.Messages.Clear()
                   App.Drop(frm, "txtFileRefFolder_DragDrop", ref)
                   ' A default template dropped before a template folder is set is refused.
                   App.Drop(frm, "txtFileTemplateDefault_DragDrop", Path.Combine(tpl, "check.xlsx"))
                   ' The work folder is refused as template folder because it is not under ref.
                   App.Drop(frm, "txtFileRefFolderTemplate_DragDrop", App.WorkFolder)
                   App.Drop(frm, "txtFileRefFolderTemplate_DragDrop", tpl)
                   ' The template folder is shown relative to ref as tpl, and its files are listed
                   ' by name.
                   Assert.Equal({"tpl", "check.xlsx,memo.txt"}, {frm.txtFileRefFolderTemplate.Text, String.Join(",", frm.lstFilesTemplate.Items.Cast(Of String))})
                   frm.lstFilesTemplate.SelectedItem = "memo.txt"
                   ' memo.txt is refused as a template because it is not an .xlsx.
                   frm.cmdSetTamplateFile.PerformClick()
                   ' x.xlsx lies in the work folder, outside tpl, so it is refused.
                   App.Drop(frm, "txtFileTemplateDefault_DragDrop", App.MakeFile("x.xlsx"))
                   frm.lstFilesTemplate.SelectedItem = "check.xlsx"
                   frm.cmdSetTamplateFile.PerformClick()
                   frm.txtCell00.Text = "B2"
                   ' cmdAddFileNm puts the [@filenm] placeholder into the data for cell B2, as the
                   ' stored row shows.
                   frm.cmdAddFileNm.PerformClick()
                   frm.CmdSave.PerformClick()
                   Assert.Equal({"テンプレート保管フォルダが未設定です.", "参照文書.保管フォルダ配下のフォルダを指定してください.", "拡張子.xlsx以外は対象外です.", "テンプレート保管フォルダ配下の" & vbCrLf & "フォルダを指定してください."}, Ui.Messages)
                   ' The reference folder is stored as a full path and the template folder
                   ' relative to it.
                   Assert.Equal({ref, "tpl", "check.xlsx", "S1", "B2", "[@filenm]"}, App.Query("select 参照文書保管フォルダ, テンプレート保管フォルダ, テンプレートファイル, シート名, セル00, セル00データ from M_FOLDER")(0))
                   Assert.True(basFileCheck.pbolUpdateSetting)
                   frm.Close()
                   frm = open()
                   ' The reopened form loads the stored values back and lists tpl's files again.
                   Assert.Equal({ref, "tpl", "check.xlsx", "[@filenm]", "check.xlsx,memo.txt"},
                                {frm.txtFileRefFolder.Text, frm.txtFileRefFolderTemplate.Text, frm.txtFileTemplateDefault.Text, frm.txtCell00data.Text, String.Join(",", frm.lstFilesTemplate.Items.Cast(Of String))})
               End Sub)
    End Sub

    ''' <summary>frmSettingFolderTitle job: 保存 asks; No keeps the title, Yes saves it (empty accepted) and closes.</summary>
    <Fact>
    Public Sub FolderTitleIsSavedAfterTheQuestion()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   App.RegisterFolder(main, App.WorkFolder)
                   ' before keeps the stored title, to show that the No answer changes nothing.
                   Dim before = App.Query("select タイトル from M_FOLDER")(0)(0)
                   Dim frm As New frmSettingFolderTitle
                   frm.txtFolderID.Text = main.txtFolderID.Text
                   frm.txtFolder.Text = App.WorkFolder
                   ' The title is empty: this is the case checked, and it is accepted and stored
                   ' as an empty string.
                   frm.txtTitle.Text = ""
                   frm.Show()
                   Ui.Pump()
                   Ui.Replies.Enqueue(DialogResult.No)
                   frm.CmdSave.PerformClick()
                   Assert.Equal(before, App.Query("select タイトル from M_FOLDER")(0)(0))
                   Assert.True(frm.Visible)
                   frm.CmdSave.PerformClick()
                   Assert.Equal("", App.Query("select タイトル from M_FOLDER")(0)(0))
                   ' Each save asks the question. The third message confirms the change and says
                   ' the window closes.
                   Assert.Equal({"タイトルを変更します." & vbCrLf & "よろしいですか", "タイトルを変更します." & vbCrLf & "よろしいですか", "タイトルを変更しました." & vbCrLf & "この画面を閉じます."}, Ui.Messages)
                   Assert.True(frm.IsDisposed)
               End Sub)
    End Sub

    ''' <summary>frmRootFolder job: drop checks, the same folder picked by 参照 is refused; a dropped folder is saved after Yes.</summary>
    <Fact>
    Public Sub RootFolderChangeIsCheckedAndSaved()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   App.RegisterFolder(main, App.WorkFolder)
                   ' moved is a new folder under the work folder, holding a.txt.
                   Dim moved = Path.GetDirectoryName(App.MakeFile("moved\a.txt"))
                   Dim frm As New frmRootFolder
                   frm.txtFolderID.Text = main.txtFolderID.Text
                   frm.txtFolderRoot.Text = main.TxtFolderRoot.Text.Trim
                   frm.Show()
                   Ui.Pump()
                   ' Two folders at once, and then a file, are refused.
                   App.Drop(frm, "txtFolderRootChange_DragDrop", moved, App.WorkFolder)
                   App.Drop(frm, "txtFolderRootChange_DragDrop", Path.Combine(moved, "a.txt"))
                   ' The 参照 button opens a FolderBrowserDialog. This reply sets its SelectedPath,
                   ' through the non-public owner field, to the current root and presses OK, so
                   ' the same-folder check refuses it.
                   Ui.Replies.Enqueue(New Action(Of Form)(Sub(f)
                                                               CType(f.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), FolderBrowserDialog).SelectedPath = App.WorkFolder
                                                               f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                                           End Sub))
                   frm.CmdRefFolder.PerformClick()
                   Assert.Equal({"複数のフォルダは追加できません.", "ファイルは追加できません.", "変更前と変更後のフォルダ名が同じです." & vbCrLf & "同じフォルダ名は指定できません."}, Ui.Messages)
                   ' No refused choice reaches the text box.
                   Assert.Equal("", frm.txtFolderRootChange.Text)
                   App.Drop(frm, "txtFolderRootChange_DragDrop", moved)
                   ' A valid drop shows the update message label.
                   Assert.True(frm.lblMessageUpdate.Visible)
                   Ui.Replies.Enqueue(DialogResult.No)
                   frm.CmdSave.PerformClick()
                   ' The No answer keeps the old root in M_FOLDER.
                   Assert.Equal(App.WorkFolder, App.Query("select folder_name from M_FOLDER")(0)(0))
                   frm.CmdSave.PerformClick()
                   ' The second save stores moved and closes the form.
                   Assert.Equal(moved, App.Query("select folder_name from M_FOLDER")(0)(0))
                   Assert.Equal("ルートフォルダを変更しました." & vbCrLf & "この画面を閉じます.", Ui.Messages.Last())
                   Assert.True(frm.IsDisposed)
               End Sub)
    End Sub

    ''' <summary>frmExtend job: extensions of the scan move with &gt; &lt; &lt;&lt;; 除外拡張へ追加 adds only new ones; 保存 returns the text; an unsaved close asks.</summary>
    <Fact>
    Public Sub ExtensionsMoveAndSaveReturnsTheText()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.bak", "c.tmp", "d.log")
                   ' pstrParaString is the shared string through which the form hands its text
                   ' back. It starts as bak, the same as the exclusion text.
                   basFileCheck.pstrParaString = "bak"
                   Dim frm As New frmExtend
                   ' The list panel is enabled and CmdSave hidden, as the opener sets them before
                   ' showing the form.
                   frm.panExtendList.Enabled = True
                   frm.CmdSave.Visible = False
                   frm.txtFolderID.Text = main.txtFolderID.Text
                   frm.txtFileExclusionExtend.Text = "bak"
                   frm.txtRead.Text = "bak"
                   frm.Show()
                   Ui.Pump()
                   ' The scan found four extensions, and they are listed sorted.
                   Assert.Equal({"bak", "log", "tmp", "txt"}, frm.lstExtend.Items.Cast(Of String))
                   ' Each pick moves the selected extension from lstExtend to lstInvalid. So
                   ' indexes 0, 1, 1 of bak/log/tmp/txt take bak, then tmp out of log/tmp/txt,
                   ' then txt out of log/txt.
                   For Each i In {0, 1, 1}
                       frm.lstExtend.SelectedIndex = i
                       frm.cmdAdd1.PerformClick()
                   Next
                   frm.lstInvalid.SelectedIndex = 1
                   ' Double-clicking tmp, at index 1 of bak/tmp/txt, moves it back and leaves bak
                   ' and txt.
                   DoubleClick(frm.lstInvalid)
                   Assert.Equal({"bak", "txt"}, frm.lstInvalid.Items.Cast(Of String))
                   frm.cmdAdd.PerformClick()
                   ' Adding merges lstInvalid into the exclusion text. bak is there already, so
                   ' only txt is appended.
                   Assert.Equal("bak,txt", frm.txtFileExclusionExtend.Text)
                   frm.cmdDelAll.PerformClick()
                   Assert.Empty(frm.lstInvalid.Items)
                   ' cmdDelAll returns every entry, appended after the remaining log and tmp
                   ' rather than sorted in.
                   Assert.Equal({"log", "tmp", "bak", "txt"}, frm.lstExtend.Items.Cast(Of String))
                   Ui.Replies.Enqueue(DialogResult.No)
                   frm.cmdClose.PerformClick()
                   ' The unsaved close asks. The two messages before it are left aside, as
                   ' elsewhere.
                   Assert.Equal({"変更がありましたが" & vbCrLf & "[保存]されていません." & vbCrLf & "画面を閉じますか."}, Ui.Messages.Skip(2))
                   ' With No, nothing has been handed back yet.
                   Assert.Equal("bak", basFileCheck.pstrParaString)
                   frm.CmdSave.PerformClick()
                   ' The save hands the exclusion text back through pstrParaString.
                   Assert.Equal("bak,txt", basFileCheck.pstrParaString)
                   frm.cmdClose.PerformClick()
                   Assert.True(frm.IsDisposed)
                   ' Three messages in all, so the save and the final close asked nothing.
                   Assert.Equal(3, Ui.Messages.Count)
               End Sub)
    End Sub

    ''' <summary>System settings as the main window opens them.</summary>
    Private Shared Function SettingSystem(main As frmFileCheck) As frmSettingSystem
        Dim frm As New frmSettingSystem With {.pintLeft = main.Left, .pintTop = main.Top}
        frm.Show()
        Ui.Pump()
        Return frm
    End Function

    ''' <summary>frmSettingSystem job 1: folder names (checked), Sakura by drop (checked), 初期値, 保存 → INI_SETTING.</summary>
    <Fact>
    Public Sub SystemSettingsAreCheckedAndSaved()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   Dim frm = SettingSystem(main)
                   Assert.Equal({"_変更保存フォルダ", "_差換えフォルダ"}, {frm.txtFolderChange.Text, frm.txtFolderSashi.Text})
                   ' Four saves, each refused with one message: a blank change-folder name, a / in
                   ' it, an empty replacement-folder name, and a ? in it.
                   frm.txtFolderChange.Text = " "
                   frm.CmdSave.PerformClick()
                   frm.txtFolderChange.Text = "a/b"
                   frm.CmdSave.PerformClick()
                   frm.txtFolderChange.Text = "_changed"
                   frm.txtFolderSashi.Text = ""
                   frm.CmdSave.PerformClick()
                   frm.txtFolderSashi.Text = "x?"
                   frm.CmdSave.PerformClick()
                   ' bad is the list of forbidden characters that ends both character messages.
                   Dim bad = vbCrLf & "\ / : * ? " & Chr(34) & " < > | " & vbCrLf & "は使えません."
                   Assert.Equal({"変更保存フォルダ名が未設定です.", "変更保存フォルダ名に使用できない文字が含まれています." & bad, "差換えフォルダ名が未設定です.", "差換えフォルダ名に使用できない文字が含まれています." & bad}, Ui.Messages)
                   Ui.Messages.Clear()
                   ' CmdDefault puts both names back and says so in one message.
                   frm.CmdDefault.PerformClick()
                   Assert.Equal({"_変更保存フォルダ", "_差換えフォルダ"}, {frm.txtFolderChange.Text, frm.txtFolderSashi.Text})
                   ' Two files at once, a folder, and an exe of another name are refused.
                   App.Drop(frm, "txtSakura_DragDrop", App.MakeFile("a.txt"), App.MakeFile("b.txt"))
                   App.Drop(frm, "txtSakura_DragDrop", App.WorkFolder)
                   App.Drop(frm, "txtSakura_DragDrop", App.MakeFile("notepad.exe"))
                   Dim sakura = App.MakeFile("sakura.exe")
                   ' sakura.exe in lower case is accepted although the message names Sakura.exe,
                   ' so the name check ignores case.
                   App.Drop(frm, "txtSakura_DragDrop", sakura)
                   Assert.Equal({"初期値を設定します.", "複数のファイルは追加できません.", "フォルダは追加できません.", "Sakura.exe以外は追加できません."}, Ui.Messages)
                   frm.txtFolderSashi.Text = "_replaced"
                   frm.chkBatOpenSakura.Checked = True
                   Ui.Replies.Enqueue(DialogResult.No)
                   ' With No the window stays open after the unsaved-changes question.
                   frm.CmdClose.PerformClick()
                   Assert.Equal("値が変更されています." & vbCrLf & "閉じてもよいですか.", Ui.Messages.Last())
                   frm.CmdSave.PerformClick()
                   Assert.True(frm.IsDisposed)
                   ' Stored: the default change-folder name, the new replacement name, 0 for no
                   ' SQL Server, the sakura path, and 1 for the box.
                   Assert.Equal("_変更保存フォルダ|_replaced|0|" & sakura & "|1",
                                String.Join("|", App.Query("select フォルダ変更保存, フォルダ差換え, SQLServer接続フラグ, FILE_SAKURA_EXE, OPEN_BAT_FILE_SAKURA_FLG from INI_SETTING")(0)))
                   Ui.Messages.Clear()
                   frm = SettingSystem(main)
                   ' Unticking the box counts as a change, so the reopened form asks on close.
                   ' Single shows that it asked exactly once.
                   frm.chkBatOpenSakura.Checked = False
                   frm.CmdClose.PerformClick()
                   Assert.Equal("値が変更されています." & vbCrLf & "閉じてもよいですか.", Ui.Messages.Single())
               End Sub)
    End Sub

    ''' <summary>frmSettingSystem job 2: each empty SQL Server field is named; untested it cannot close; a tested connection is stored with the password in Base64.</summary>
    <Fact>
    Public Sub SqlServerFieldsAreCheckedAndATestedConnectionStored()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   Dim frm = SettingSystem(main)
                   ' The SQL Server fields stay disabled until the box is ticked, and ticking it
                   ' fills in the default database name.
                   Assert.False(frm.panSQLServer.Enabled)
                   frm.chkSQLServer.Checked = True
                   Assert.Equal("fileCheck", frm.TxtDataBase.Text)
                   ' The database name is cleared so that its check is reached too.
                   frm.TxtDataBase.Text = ""
                   ' Each round clicks connect, then fills the box its message named: IP,
                   ' database, user, password. The last round, with Nothing, tries with all four
                   ' set to filecheck and fails, which gives the fifth message.
                   For Each box In {frm.TxtIP, frm.TxtDataBase, frm.TxtUser, frm.TxtPassword, Nothing}
                       frm.cmdSQLServerConnect.PerformClick()
                       If box IsNot Nothing Then box.Text = "filecheck"
                   Next
                   Assert.Equal({"サーバーIPが未設定です.", "データベース名が未設定です.", "ユーザー名が未設定です.", "パスワードが未設定です.", "SQLServer接続に失敗しました." & vbCrLf & "設定を確認してください."}, Ui.Messages)
                   Ui.Messages.Clear()
                   frm.CmdClose.PerformClick()
                   ' Untested, the close question is followed by a refusal to close, and cmdAccess
                   ' refuses while SQL Server is chosen.
                   frm.cmdAccess.PerformClick()
                   Assert.Equal({"値が変更されています." & vbCrLf & "閉じてもよいですか.", "SQL Server接続設定になっています." & vbCrLf & "接続テストを実施してください." & vbCrLf & "画面を閉じることはできません.", "SQL Serverのメンテはできません."}, Ui.Messages)
                   Assert.True(frm.Visible)
                   frm.TxtIP.Text = "127.0.0.1,3307"
                   frm.cmdSQLServerConnect.PerformClick()
                   Assert.True(frm.lblConnectSQLServer.Visible)
                   ' The first three lines of the ini are skipped. The password is stored as
                   ' Base64 of its UTF-8 bytes, computed here the same way.
                   Assert.Equal({"DB_CONNECT:True", "DB_CONNECT_TEST:True", "SERVER_NAME:127.0.0.1,3307", "DATABASE:filecheck", "USER_NAME:filecheck", "PASS_WORD:" & Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes("filecheck"))},
                                File.ReadAllLines(Path.Combine(App.SettingFolder, "weldaVex_SQLServer.ini")).Skip(3))
                   frm.chkSQLServer.Checked = False
                   ' Unticking writes DB_CONNECT:False to the ini at once and clears
                   ' pbolConnectDBSQLServer.
                   Assert.Contains("DB_CONNECT:False", File.ReadAllLines(Path.Combine(App.SettingFolder, "weldaVex_SQLServer.ini")).Skip(3))
                   Assert.False(basFileCheck.pbolConnectDBSQLServer)
               End Sub)
    End Sub

    ''' <summary>frmSettingSystem job 3: 処理中 shows who set it; フラグ解除 after Yes writes INI_STATUS = 0 and closes.</summary>
    <Fact>
    Public Sub ProcessingFlagIsCleared()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   ' A row with STATUS_NO 1 marks processing as under way, together with the user,
                   ' computer and time that set it.
                   App.Query("insert into INI_STATUS (ID, STATUS_NO, up_date, up_loginuser, up_computer) values (0, 1, '2024-05-01 10:20:30', 'taro', 'pc1')")
                   Dim frm = SettingSystem(main)
                   ' The labels carry a leading space, and the time is shown as yyyy/MM/dd
                   ' HH:mm:ss.
                   Assert.Equal({"処理中", " taro", " pc1", " 2024/05/01 10:20:30"}, {frm.lblStatus.Text, frm.lblUser.Text, frm.lblComputer.Text, frm.lblYmd.Text})
                   Assert.True(frm.CmdUnLock.Visible)
                   Ui.Replies.Enqueue(DialogResult.No)
                   frm.CmdUnLock.PerformClick()
                   ' The No answer leaves STATUS_NO at 1.
                   Assert.Equal(1L, App.Query("select STATUS_NO from INI_STATUS")(0)(0))
                   frm.CmdUnLock.PerformClick()
                   ' The second click clears it to 0 and closes the form.
                   Assert.Equal(0L, App.Query("select STATUS_NO from INI_STATUS")(0)(0))
                   Assert.Equal({"処理中フラグを強制解除します.", "処理中フラグを強制解除します."}, Ui.Messages)
                   Assert.True(frm.IsDisposed)
                   frm = SettingSystem(main)
                   ' Reopened with STATUS_NO 0, the form shows 処理待ち and hides the unlock button.
                   Assert.Equal("処理待ち", frm.lblStatus.Text)
                   Assert.False(frm.CmdUnLock.Visible)
               End Sub)
    End Sub

    ''' <summary>frmSettingSystem job 4: 除外拡張子 creates lstAppTextEditor.txt when missing, then opens it; an edited list is kept.</summary>
    <Fact>
    Public Sub TextEditorExtensionListIsCreatedWhenMissing()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   Dim list = Path.Combine(App.SettingFolder, "lstAppTextEditor.txt")
                   ' FirstStart deletes the settings folder, so the list does not exist yet.
                   Assert.False(File.Exists(list))
                   Dim frm = SettingSystem(main)
                   frm.cmdOpenTextEditor.PerformClick()
                   ' The first click wrote a new list, in Shift-JIS, headed by a #----- line.
                   Assert.StartsWith("#-----", File.ReadAllLines(list, System.Text.Encoding.GetEncoding("Shift-JIS"))(0))
                   File.WriteAllText(list, "log")
                   frm.cmdOpenTextEditor.PerformClick()
                   ' An existing list is not overwritten: the edited text survives the second
                   ' click.
                   Assert.Equal("log", File.ReadAllText(list))
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>frmSettingSystem job 5: the database file opens (no message) while SQL Server is not chosen.</summary>
    <Fact>
    Public Sub DatabaseFileOpens()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   Dim frm = SettingSystem(main)
                   ' pGetFileMDB names the database file, which exists once start-up has run.
                   Assert.True(File.Exists(basFileCheck.pGetFileMDB()))
                   ' With SQL Server not chosen, cmdAccess gives no message, unlike the refusal
                   ' when SQL Server is ticked.
                   frm.cmdAccess.PerformClick()
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>frmSettingSystem job 6: ファイルタイプ opens frmFileType at this window's place, this window hidden meanwhile.</summary>
    <Fact>
    Public Sub FileTypesOpenFromSystemSettings()
        Ui.Run(Sub()
                   Dim main = App.FirstStart()
                   Dim frm = SettingSystem(main)
                   Dim seen As String = Nothing
                   ' In one string, the reply records whether frmFileType got this window's Left
                   ' and Top, whether this window was visible meanwhile, and the grid's row count.
                   ' Then it closes the type form.
                   Ui.Replies.Enqueue(Ui.WhenIdle(Sub(f)
                                                   Dim types = CType(f, frmFileType)
                                                   seen = String.Join("|", types.pintLeft = frm.Left, types.pintTop = frm.Top, frm.Visible, types.objGrid.Rows.Count)
                                                   types.cmdClose.PerformClick()
                                               End Sub))
                   frm.cmdEditFileType.PerformClick()
                   Ui.Rethrow()
                   ' The type form opened at this window's place, this window was hidden while it
                   ' was open, and the grid had 16 rows.
                   Assert.Equal("True|True|False|16", seen)
                   ' Once the type form closes, this window is shown again.
                   Assert.True(frm.Visible)
               End Sub)
    End Sub

End Class

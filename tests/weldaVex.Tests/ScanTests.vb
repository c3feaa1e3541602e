Imports ClosedXML.Excel

''' <summary>Main window jobs 13, 14, 18 and 19: 調査 (scan), CSV出力, the DSO extension list, the DB back-up.</summary>
Public Class ScanTests

    ''' <summary>Job 13: 調査 reads the Office file's properties, stamps FILE_ID into its Subject and renames the executable.</summary>
    <Fact>
    Public Sub ScanReadsStampsAndRenames()
        ' Ui.Run answers each message box with Yes when no reply is queued, so the FILE_ID
        ' confirmation that 調査 raises here is accepted without the test queuing anything.
        Ui.Run(Sub()
                   Dim frm = StartWithBook()
                   ' The .bat file is what the rename option acts on: with ChkRenameBat checked,
                   ' the scan renames it to run.bat.txt, as the later asserts check.
                   App.MakeFile("run.bat", "echo")
                   frm.ChkFileID.Checked = True
                   ' An option click reloads the folder list and drops the selection, so Reselect
                   ' must follow each checkbox, or 調査 would run with no folder chosen.
                   Reselect(frm)
                   frm.ChkRenameBat.Checked = True
                   Reselect(frm)
                   frm.CmdSerch.PerformClick()

                   ' Message 0 is the FILE_ID confirmation, and the start and end messages of the
                   ' scan follow it, so Skip(1) checks the rest.
                   Assert.StartsWith("FILE_IDをファイル属性に書き込みます.", Ui.Messages(0))
                   Assert.Equal({"フォルダを調査します.", "調査が終了しました."}, Ui.Messages.Skip(1))
                   ' The expected Subject is "FILE_ID:" plus the record's file_id padded to five
                   ' digits, then "@00000"; file_id 7 gives "FILE_ID:00007@00000".
                   Dim stamp = "FILE_ID:" & CLng(App.Query("select file_id from T_FILEINFO where file_name_org='book.xlsx'")(0)(0)).ToString("00000") & "@00000"
                   ' The title comes from the workbook properties set in StartWithBook; the
                   ' subject column must hold the same stamp written into the file.
                   Assert.Equal({"見積", stamp}, App.Query("select DSO_タイトル, DSO_件名 from T_FILEINFO where file_name_org='book.xlsx'")(0))
                   ' Reopening the saved workbook proves the stamp went into the file itself and
                   ' not only into T_FILEINFO.
                   Using wb As New XLWorkbook(Path.Combine(App.WorkFolder, "book.xlsx"))
                       Assert.Equal(stamp, wb.Properties.Subject)
                   End Using
                   Assert.True(File.Exists(Path.Combine(App.WorkFolder, "run.bat.txt")))
                   ' The renamed file is stored under its new name, and its record keeps the
                   ' original extension bat next to the current txt.
                   Assert.Equal({"bat", "txt"}, App.Query("select file_extend_org, file_extend from T_FILEINFO where file_name_org='run.bat.txt'")(0))
                   ' Two records were inserted: book.xlsx and run.bat.txt.
                   Assert.Equal("2", frm.txtCountInsert.Text)
                   ' STATUS_NO back at 0 means the scan released the processing lock that
                   ' ScanChecksItsInputs shows blocking other runs.
                   Assert.Equal(0L, App.Query("select STATUS_NO from INI_STATUS")(0)(0))
                   ' Each scan writes exactly one log, named after the folder ID.
                   Assert.Single(Directory.GetFiles(Path.Combine(App.ExeFolder, "log"), "log_" & frm.txtFolderID.Text & "_*.txt"))
               End Sub)
    End Sub

    ''' <summary>Job 13: a rescan of unchanged files logs no change and keeps the file count; 中止 ends a scan early and files it did not reach keep their found flag.</summary>
    <Fact>
    Public Sub RescanLogsNoChangeAndStopKeepsFiles()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   For Each name In {"a.txt", "b.txt", "c.txt"}
                       App.MakeFile(name)
                   Next
                   App.RegisterFolder(frm, App.WorkFolder)
                   ' The first scan records the three files, and clearing Messages leaves only the
                   ' rescan's boxes to check.
                   frm.CmdSerch.PerformClick()
                   Ui.Messages.Clear()
                   frm.CmdSerch.PerformClick()
                   ' An unchanged rescan shows only the start message; the end message appears
                   ' only in the log list as "no change".
                   Assert.Equal({"フォルダを調査します."}, Ui.Messages)
                   Assert.Contains(" 99.変更はありませんでした.", frm.lstLog.Items.Cast(Of String))
                   Assert.Equal("3", frm.txtCountAll.Text)

                   Ui.Messages.Clear()
                   ' This WinForms timer ticks on the forms' thread, so it can click 中止 only while
                   ' the scan lets messages run, which is when the stop button is visible and
                   ' enabled.
                   Dim clicker As New System.Windows.Forms.Timer With {.Interval = 10}
                   AddHandler clicker.Tick, Sub() If frm.CmdStop.Visible AndAlso frm.CmdStop.Enabled Then frm.CmdStop.PerformClick()
                   clicker.Start()
                   frm.CmdSerch.PerformClick()
                   ' Stopping the timer keeps it from clicking 中止 during later work on the same
                   ' thread.
                   clicker.Stop()

                   Assert.Equal({"フォルダを調査します."}, Ui.Messages)
                   Assert.Contains(" 99.中止しました.", frm.lstLog.Items.Cast(Of String))
                   ' All three files keep file_find_flg=1 even though the stop cut the scan short,
                   ' so unreached files are not reported as missing.
                   Assert.Equal(3L, App.Query("select count(*) from T_FILEINFO where file_find_flg=1")(0)(0))
                   Assert.Equal("3", frm.txtCountAll.Text)
                   ' The stop button is hidden again once the scan ends, whether it ended by 中止 or
                   ' not.
                   Assert.False(frm.CmdStop.Visible)
                   Assert.Equal(0L, App.Query("select STATUS_NO from INI_STATUS")(0)(0))
               End Sub)
    End Sub

    ''' <summary>Job 13: 調査 refuses a drive root, a missing root or work folder, both extension kinds, and a lock held elsewhere.</summary>
    <Fact>
    Public Sub ScanChecksItsInputs()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   ' "/" is the drive root, which 調査 refuses before doing anything else.
                   App.RegisterFolder(frm, "/")
                   frm.CmdSerch.PerformClick()
                   ' Last() is used because the refusal is the newest box, whatever came before
                   ' it.
                   Assert.StartsWith("フォルダ指定が無効です." & vbCrLf & "ドライブ.ルートフォルダは指定できません.", Ui.Messages.Last())

                   ' The folder is registered while it exists and then deleted, so registration
                   ' succeeds and only the scan meets the missing root.
                   Dim gone = Directory.CreateDirectory(Path.Combine(App.WorkFolder, "gone")).FullName
                   App.RegisterFolder(frm, gone)
                   Directory.Delete(gone)
                   frm.CmdSerch.PerformClick()
                   ' Skip(1) passes over the drive-root refusal left from the previous step.
                   Assert.Equal({"フォルダを調査します.", "指定のフォルダが存在しませんでした."}, Ui.Messages.Skip(1))

                   App.RegisterFolder(frm, App.WorkFolder)
                   Dim change = Directory.CreateDirectory(Path.Combine(App.WorkFolder, "change")).FullName
                   ' App.Drop calls the change-folder textbox's drop handler with the path, as a
                   ' drag from Explorer would.
                   App.Drop(frm, "txtFolderChange_DragDrop", change)
                   Directory.Delete(change)
                   Ui.Messages.Clear()
                   ' This click is refused because the change folder was deleted after being
                   ' dropped.
                   frm.CmdSerch.PerformClick()
                   App.Drop(frm, "txtFolderChange_DragDrop", App.WorkFolder)
                   ' This click is refused because the change folder is now the same as the
                   ' scanned folder.
                   frm.CmdSerch.PerformClick()
                   frm.txtFolderChange.Text = ""
                   frm.txtFileExtend.Text = "xlsx"
                   frm.txtFileExclusionExtend.Text = "txt"
                   ' This click is refused because both the include and exclude extension lists
                   ' are set.
                   frm.CmdSerch.PerformClick()
                   ' Each refusal gives exactly one box and no "調査します" start message, so these
                   ' checks run before the scan begins.
                   Assert.Equal({"変更保存フォルダが存在しません.", "調査フォルダと確認保存フォルダが同じです." & vbCrLf & "違うフォルダを指定してください." & vbCrLf & "確認保存フォルダは、調査フォルダの配下でも大丈夫です.", "指定拡張子と除外拡張子の両方が設定されています."}, Ui.Messages)

                   frm.txtFileExtend.Text = ""
                   ' A status row with STATUS_NO 1 acts as a lock held by another user and
                   ' computer, which both 調査 and CSV出力 must honour.
                   App.Query("insert or replace into INI_STATUS (ID, STATUS_NO, up_date, up_loginuser, up_computer) values (0, 1, '2026-01-05 09:30:00', 'tanaka', 'pc-02')")
                   Ui.Messages.Clear()
                   frm.CmdSerch.PerformClick()
                   frm.CmdFileListCSV.PerformClick()
                   ' The busy text names the lock holder's user and computer, and its start time
                   ' is month/day and time, without the year.
                   Dim busy = "他で処理中です." & vbCrLf & " ユーザー:tanaka" & vbCrLf & " コンピュータ名:pc-02" & vbCrLf & " 開始日:01/05 09:30:00"
                   Assert.Equal({"フォルダを調査します.", busy, "フォルダを調査し、CSVファイルを作成します.", busy}, Ui.Messages)
                   ' Neither run wrote any file records.
                   Assert.Equal(0L, App.Query("select count(*) from T_FILEINFO")(0)(0))
                   ' The other holder's lock is left in place, not cleared.
                   Assert.Equal(1L, App.Query("select STATUS_NO from INI_STATUS")(0)(0))
               End Sub)
    End Sub

    ''' <summary>Job 14: CSV出力 writes Desktop\&lt;id&gt;.csv (Shift-JIS, TAB) and a log; an output in use is refused and the lock released.</summary>
    <Fact>
    Public Sub CsvListGoesToTheDesktop()
        Ui.Run(Sub()
                   Dim frm = App.FirstStart()
                   ' The content "abc" is 3 bytes, which is the size expected in the CSV row.
                   Dim full = App.MakeFile("a.txt", "abc")
                   App.RegisterFolder(frm, App.WorkFolder)
                   ' The output is named after the selected folder's ID and placed on the desktop.
                   Dim csv = Path.Combine(basFile.pGetPath2DeskTop(), frm.txtFolderID.Text & ".csv")
                   frm.CmdFileListCSV.PerformClick()
                   Assert.Equal({"フォルダを調査し、CSVファイルを作成します.", "調査が終了しました."}, Ui.Messages)
                   ' The file is written in Shift-JIS, so it must be read back with that encoding
                   ' for the Japanese header to match.
                   Dim lines = IO.File.ReadAllLines(csv, Text.Encoding.GetEncoding("Shift-JIS"))
                   Assert.Equal("ファイル名(フル)" & vbTab & "ルートフォルダ名" & vbTab & "ファイル名" & vbTab & "拡張子" & vbTab & "容量(B)" & vbTab & "作成日" & vbTab & "更新日" & vbTab & "最終アクセス日", lines(0))
                   ' The filter drops column 1 (the root folder name) and columns 6 and up (the
                   ' update and access times); the rest are the full path, name, extension, size
                   ' and a creation date of today.
                   Assert.Equal({full, "a.txt", "txt", "3", Today.ToString("yyyy/MM/dd")}, lines(1).Split(vbTab).Where(Function(c, i) i <> 1 AndAlso i < 6))
                   ' One header line plus one line for the single file.
                   Assert.Equal(2, lines.Length)
                   Assert.Single(Directory.GetFiles(Path.Combine(App.ExeFolder, "log"), "log_" & frm.txtFolderID.Text & "_*.txt"))
                   Assert.Equal(0L, App.Query("select STATUS_NO from INI_STATUS")(0)(0))

                   Ui.Messages.Clear()
                   ' chattr +i makes the CSV immutable, so the next write fails; Finally clears
                   ' the flag and deletes the file even if the click throws.
                   Process.Start("chattr", "+i " & csv).WaitForExit()
                   Try
                       frm.CmdFileListCSV.PerformClick()
                   Finally
                       Process.Start("chattr", "-i " & csv).WaitForExit()
                       IO.File.Delete(csv)
                   End Try
                   ' Index 1 is checked because message 0 is the start message.
                   Assert.Equal("出力先ファイルが使用中のようです." & vbCrLf & " " & csv, Ui.Messages(1))
                   ' The lock is released even when the output cannot be written.
                   Assert.Equal(0L, App.Query("select STATUS_NO from INI_STATUS")(0)(0))
               End Sub)
    End Sub

    ''' <summary>Job 18: DSO拡張子 opens daoExtension.txt, and only the extensions listed there are read by 調査.</summary>
    <Fact>
    Public Sub DsoExtensionListDecidesWhatIsRead()
        Ui.Run(Sub()
                   Dim frm = StartWithBook()
                   Dim list = Path.Combine(App.SettingFolder, "daoExtension.txt")
                   ' The button makes sure daoExtension.txt exists with xlsx listed, then hands
                   ' that path to be opened.
                   frm.cmdDAOExtention.PerformClick()
                   Assert.Contains("xlsx", File.ReadAllLines(list))
                   Assert.Equal({list}, App.Opened(1))
                   ' A list holding only a "# Word" line and docx leaves xlsx out, so the
                   ' workbook's title is not read.
                   File.WriteAllLines(list, {"# Word", "docx"})
                   frm.CmdSerch.PerformClick()
                   Assert.Equal("", App.Query("select DSO_タイトル from T_FILEINFO where file_name_org='book.xlsx'")(0)(0))
                   ' Read again, unchanged properties are no change.
                   File.WriteAllLines(list, {"xlsx"})
                   ' With the full-search option the file already on record is read again, and its
                   ' title is picked up under the new list.
                   frm.chkAllSeach.Checked = True
                   frm.CmdSerch.PerformClick()
                   Assert.Equal("見積", App.Query("select DSO_タイトル from T_FILEINFO where file_name_org='book.xlsx'")(0)(0))
                   ' A third scan finds the same properties and logs no change.
                   frm.CmdSerch.PerformClick()
                   Assert.Contains(" 99.変更はありませんでした.", frm.lstLog.Items.Cast(Of String))
               End Sub)
    End Sub

    ''' <summary>Job 19: the back-up button compacts the DB, copies it as yyyyMMdd_fileCheck.mdb and reconnects.</summary>
    <Fact>
    Public Sub BackUpCopiesTheDatabaseAndReconnects()
        Ui.Run(Sub()
                   ' App.Scanned gives a main form that has already scanned one registered folder.
                   Dim frm = App.Scanned()
                   Ui.Messages.Clear()
                   frm.cmdBackUpMDB.PerformClick()
                   ' The copy goes under SettingFolder\BackUp and is named with today's date.
                   Dim copy = Path.Combine(App.SettingFolder, "BackUp", Now.ToString("yyyyMMdd") & "_fileCheck.mdb")
                   Assert.True(File.Exists(copy))
                   ' Equal lengths show the copy was taken from the compacted live database.
                   Assert.Equal(New FileInfo(Path.Combine(App.SettingFolder, "fileCheck.mdb")).Length, New FileInfo(copy).Length)
                   ' After a back-up the button's caption shows the date of the last back-up.
                   Assert.Equal(Now.ToString("yyyy/MM/dd"), frm.cmdBackUpMDB.Text)
                   Assert.Contains(frm.lstLog.Items.Cast(Of String), Function(l) l.StartsWith("バックアップ(終了)"))
                   ' A working search after the back-up shows the database connection was
                   ' restored.
                   frm.CmdFind.PerformClick()
                   Assert.Equal(1, frm.LstFolder.Items.Count)
                   ' No message boxes open, so the back-up raises no errors.
                   Assert.Empty(Ui.Messages)
               End Sub)
    End Sub

    ''' <summary>A first start with book.xlsx (title 見積) in the registered work folder, which is selected.</summary>
    Private Shared Function StartWithBook() As frmFileCheck
        Dim frm = App.FirstStart()
        ' ClosedXML writes a one-cell workbook whose Title property is what 調査 is expected to
        ' read.
        Using wb As New XLWorkbook
            wb.AddWorksheet("表1").Cell(1, 1).Value = "x"
            wb.Properties.Title = "見積"
            wb.SaveAs(Path.Combine(App.WorkFolder, "book.xlsx"))
        End Using
        ' Registering zz first gives the list a second entry, which Reselect needs to move
        ' between.
        App.RegisterFolder(frm, Directory.CreateDirectory(Path.Combine(App.WorkFolder, "zz")).FullName)
        App.RegisterFolder(frm, App.WorkFolder)
        Return frm
    End Function

    ''' <summary>Clicks the other entry and back: an option click reloads the list and drops the selection.</summary>
    Private Shared Sub Reselect(frm As frmFileCheck)
        ' Moving to index 1 first makes the move to 0 a real selection change, so its handler
        ' runs.
        frm.LstFolder.SelectedIndex = 1
        frm.LstFolder.SelectedIndex = 0
    End Sub

End Class

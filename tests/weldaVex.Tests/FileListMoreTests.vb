Imports ClosedXML.Excel

''' <summary>Jobs 13-23 of the file list (frmFileList), opened from the main window's「表示」.</summary>
Public Class FileListMoreTests

    ''' <summary>Opens the list with「表示」(modal) and runs the body in it, searched; the list is closed after.</summary>
    Private Shared Sub ShowList(main As frmFileCheck, body As Action(Of frmFileList))
        ' OnDialog gets two actions: the first clicks「表示」on the main window, which shows the list
        ' modally, and the second receives that open frmFileList.
        Ui.OnDialog(Of frmFileList)(Sub() main.CmdFileList.PerformClick(),
                                    Sub(frm)
                                        ' The search runs before the body so that objGrid holds
                                        ' rows. Pick and the grid assertions read those rows, and
                                        ' Pick's First throws when no row matches.
                                        frm.cmdSerachFile.PerformClick()
                                        body(frm)
                                    End Sub)
    End Sub

    ''' <summary>An empty reference folder (beside the work folder) with a template folder "tpl" holding an xlsx template.</summary>
    Private Shared Function RefFolder(template As String) As String
        ' The folder is named after the work folder with "_ref" added, so a work folder C:\t\work
        ' gives C:\t\work_ref.
        Dim folder = App.WorkFolder & "_ref"
        ' Any folder left from an earlier run is removed with its contents, so the folder starts
        ' empty. Job 13 counts its entries at the end and expects exactly three.
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        ' CreateDirectory also makes the missing parent, so this one call creates both the
        ' reference folder and its "tpl" subfolder.
        Directory.CreateDirectory(Path.Combine(folder, "tpl"))
        Using book As New XLWorkbook
            ' The "?" in 表紙!B2 is a placeholder. Job 13 later expects that cell to hold the file
            ' name, which shows the copy was filled rather than copied as is.
            book.AddWorksheet("表紙").Cell("B2").Value = "?"
            book.SaveAs(Path.Combine(folder, "tpl", template))
        End Using
        Return folder
    End Function

    ''' <summary>Makes the row of the named file the current one.</summary>
    Private Shared Sub Pick(frm As frmFileList, name As String)
        ' Column 6 of the grid holds the file name (e.g. "b.txt", even for sub/b.txt). A name that
        ' is not listed makes First throw, failing the test here.
        Dim row = frm.objGrid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(6).Value) = name)
        ' Moving CurrentCell changes the current row. TxtFileIDCurr and the row menus act on that
        ' row.
        frm.objGrid.CurrentCell = row.Cells(6)
        ' Pumping lets the form finish reacting to the row change before the caller reads
        ' TxtFileIDCurr or clicks a menu.
        Ui.Pump(100)
    End Sub

    ''' <summary>Job 13: related documents copied from the folder's xlsx template (作成 and the「関連開く」menu), the cell filled with the file name.</summary>
    <Fact>
    Public Sub RelatedDocumentsAreCopiedFromTheTemplateAndFilled()
        Ui.Run(Sub()
                   ' Two files are scanned so that two related documents get made: one through 作成
                   ' and one from the default template.
                   Dim main = App.Scanned("a.txt", "b.txt")
                   Dim refFolder = FileListMoreTests.RefFolder("check.xlsx")
                   ' Each file's ID is padded to seven digits, e.g. ID 12 becomes "0000012". That
                   ' string prefixes the document name "0000012_check.xlsx".
                   Dim ids As New Dictionary(Of String, String)
                   ShowList(main, Sub(frm)
                                      ' Template settings (frmSettingFolder, opened by「テンプレート」in the「関連設定」panel).
                                      Ui.Replies.Enqueue(Ui.WhenIdle(Of frmSettingFolder)(Sub(dlg)
                                                                                         ' These three drops set the reference folder, its
                                                                                         ' template folder and the default template.
                                                                                         ' 「関連開く」later uses the default template for b.txt.
                                                                                         App.Drop(dlg, "txtFileRefFolder_DragDrop", refFolder)
                                                                                         App.Drop(dlg, "txtFileRefFolderTemplate_DragDrop", Path.Combine(refFolder, "tpl"))
                                                                                         App.Drop(dlg, "txtFileTemplateDefault_DragDrop", Path.Combine(refFolder, "tpl", "check.xlsx"))
                                                                                         dlg.txtSheetNm.Text = "表紙"
                                                                                         dlg.txtCell00.Text = "B2"
                                                                                         ' With sheet 表紙 and cell B2 entered, this adds the
                                                                                         ' file-name entry that makes each copied document
                                                                                         ' get its file name in B2.
                                                                                         dlg.cmdAddFileNm.PerformClick()
                                                                                         dlg.CmdSave.PerformClick()
                                                                                         dlg.CmdClose.PerformClick()
                                                                                     End Sub))
                                      Pick(frm, "b.txt")
                                      ' b.txt's ID is read first and a.txt's last, so a.txt is the
                                      ' current row when 作成 runs.
                                      ids("b.txt") = CInt(frm.TxtFileIDCurr.Text).ToString("0000000")
                                      Pick(frm, "a.txt")
                                      ids("a.txt") = CInt(frm.TxtFileIDCurr.Text).ToString("0000000")
                                      ' Opening the related panel and then its settings button
                                      ' consumes the queued frmSettingFolder reply.
                                      frm.cmdFileRef.PerformClick()
                                      frm.cmdSettingFolder.PerformClick()
                                      ' No template is selected in lstRefFilesTemplate yet, so
                                      ' this first 作成 gives the CopyTemplateFile error checked
                                      ' next.
                                      frm.cmdFileRefAdd.PerformClick()
                                      Assert.Equal("CopyTemplateFile.でエラーがありました." & vbNewLine & "テンプレートファイルが選択されていません.", Ui.Messages.Last())
                                      frm.lstRefFilesTemplate.SelectedItem = "check.xlsx"
                                      ' Answering No to「関連ファイルを開きますか?」keeps the new document from
                                      ' being opened.
                                      Ui.Replies.Enqueue(DialogResult.No)
                                      frm.cmdFileRefAdd.PerformClick()
                                      Assert.Equal("関連ファイルを開きますか?", Ui.Messages.Last())
                                      ' The document name is the padded ID, "_" and the template
                                      ' name. Only a.txt's document exists at this point.
                                      Assert.Equal({ids("a.txt") & "_check.xlsx"}, frm.lstRefFiles.Items.Cast(Of String).ToArray())
                                      ' The same template is chosen again for the same file, so
                                      ' the copy is refused with the exists message instead of
                                      ' making a second document.
                                      frm.lstRefFilesTemplate.SelectedItem = "check.xlsx"
                                      frm.cmdFileRefAdd.PerformClick()
                                      Assert.Contains("関連ファイルが既に存在しています.", Ui.Messages.Last())
                                      ' 「関連開く」opens a.txt's document as it is, and makes b.txt's from the default template.
                                      frm.objMenuOpenRefDoc.PerformClick()
                                      Pick(frm, "b.txt")
                                      frm.objMenuOpenRefDoc.PerformClick()
                                  End Sub)
                   ' Three entries: the tpl folder and one document per file. Any extra copy from
                   ' the repeated 作成 would raise the count.
                   Assert.Equal(3, Directory.GetFileSystemEntries(refFolder).Length)
                   For Each name In {"a.txt", "b.txt"}
                       Dim made = Path.Combine(refFolder, ids(name) & "_check.xlsx")
                       Using book As New XLWorkbook(made)
                           Assert.Equal(name, book.Worksheet("表紙").Cell("B2").GetString())
                       End Using
                       ' Each file's row in T_FILEINFO stores the full path of its document in
                       ' REF_FILE_FULL.
                       Assert.Equal(made, App.Query("select REF_FILE_FULL from T_FILEINFO where file_name_org='" & name & "'")(0)(0))
                   Next
                   Directory.Delete(refFolder, True)
               End Sub)
    End Sub

    ''' <summary>Job 14: the Excel list export, its file-name settings and the hidden-column variant.</summary>
    <Fact>
    Public Sub ExcelExportWritesTheListedFilesToTheDesktop()
        Ui.Run(Sub()
                   ' The process ID keeps the desktop file name apart from that of any other test
                   ' process running at the same time.
                   Dim name = "welda_list_" & Process.GetCurrentProcess().Id
                   ' The expected path is desktop, name, "_", the day as yyyyMMdd, then ".xlsx",
                   ' e.g. welda_list_4321_yyyyMMdd.xlsx with the digits of today. This matches the
                   ' date flag set below.
                   Dim file = Path.Combine(basFile.pGetPath2DeskTop(), name & "_" & Now.ToString("yyyyMMdd") & ".xlsx")
                   ShowList(App.Scanned("a.txt", "sub/b.txt"),
                            Sub(frm)
                                ' Only messages raised after this count are compared, so earlier
                                ' messages do not affect the assertion.
                                Dim before = Ui.Messages.Count
                                frm.cmdFileSetting.PerformClick()
                                ' An empty name and then a name with ".xlsx" are each saved. They
                                ' must give the two refusals, in that order.
                                frm.txtFileSettingPut.Text = ""
                                frm.cmdSaveFileSetting.PerformClick()
                                frm.txtFileSettingPut.Text = name & ".xlsx"
                                frm.cmdSaveFileSetting.PerformClick()
                                Assert.Equal({"出力ファイル名が未設定です.", "拡張子は不要です."}, Ui.Messages.Skip(before))
                                frm.txtFileSettingPut.Text = name
                                frm.chkFileNameYMD.Checked = True
                                frm.cmdSaveFileSetting.PerformClick()
                                ' Only the name without extension is stored. The date flag comes
                                ' back as a Long, so it is compared with 1L.
                                Assert.Equal({name, 1L}, App.Query("select 出力ファイル名, 出力ファイル年月日付与フラグ from M_FOLDER")(0))

                                ' No answers「Excelを開きますか?」, so the exported book is only written,
                                ' not opened.
                                Ui.Replies.Enqueue(DialogResult.No)
                                frm.cmdExcel.PerformClick()
                                Assert.Equal("一覧表を作成しました." & vbCrLf & "Excelを開きますか?", Ui.Messages.Last())
                                Using book As New XLWorkbook(file)
                                    Dim sheet = book.Worksheet("一覧")
                                    Assert.Equal("FILE_ID", sheet.Cell(1, 1).GetString())
                                    ' Header cells hold two-line text split by vbLf. Column 16 is
                                    ' the タイトル DSO column.
                                    Assert.Equal("タイトル" & vbLf & "DSO", sheet.Cell(1, 16).GetString())
                                    ' Rows 2 and 3 hold the two scanned files by name, and the
                                    ' empty row 4 shows no further rows were exported.
                                    Assert.Equal({"a.txt", "b.txt", ""}, {2, 3, 4}.Select(Function(r) sheet.Cell(r, 6).GetString()))
                                End Using

                                ' 「▼」: column 16 (タイトル DSO) hidden, then the export that applies the hidden list.
                                frm.lstHidden.SetItemChecked(16, False)
                                ' Item 16 is unchecked and saved as hidden. The hidden export then
                                ' writes the same desktop file, and the header expected in column
                                ' 16 changes from タイトル DSO to 件名 DSO.
                                frm.cmdSaveHidden.PerformClick()
                                Ui.Replies.Enqueue(DialogResult.No)
                                frm.cmdExcelHidden.PerformClick()
                                Using book As New XLWorkbook(file)
                                    Dim sheet = book.Worksheet("一覧")
                                    Assert.Equal("件名" & vbLf & "DSO", sheet.Cell(1, 16).GetString())
                                    Assert.Equal("a.txt", sheet.Cell(2, 6).GetString())
                                End Using
                            End Sub)
                   ' Both exports wrote this one path, so a single delete removes the desktop
                   ' file.
                   IO.File.Delete(file)
               End Sub)
    End Sub

    ''' <summary>Job 15: the replacement history of a file, or the message when it was never replaced.</summary>
    <Fact>
    Public Sub ReplacementHistoryOpensOnlyForReplacedFiles()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt", "b.txt")
                   ' The replacement settings and folder give main.txtFolderSashi the folder that
                   ' the history form is checked against below.
                   main.CmdFileSashiSetting.PerformClick()
                   main.CmdCreateFolderSashi.PerformClick()
                   ' Only b.txt gets a replacement count, so a.txt gives the "not replaced"
                   ' message and b.txt opens the history.
                   App.Query("update T_FILEINFO set 差換え回数=2 where file_name_org='b.txt'")
                   ShowList(main, Sub(frm)
                                      Pick(frm, "a.txt")
                                      frm.objMenuOpenHistory.PerformClick()
                                      Assert.Equal("差換えは行われていません.", Ui.Messages.Last())
                                      Pick(frm, "b.txt")
                                      frm.objMenuOpenHistory.PerformClick()
                                      ' Single requires exactly one history form. It is shown
                                      ' modeless, so the test keeps running while it is open.
                                      Dim hist = Application.OpenForms.OfType(Of frmHistory).Single()
                                      Assert.False(hist.Modal)
                                      ' The history receives the current row's ID from grid column
                                      ' 1, the file name and the full path.
                                      Assert.Equal({CStr(frm.objGrid.CurrentRow.Cells(1).Value), "b.txt", Path.Combine(App.WorkFolder, "b.txt")},
                                                   {hist.txtFileID.Text, hist.txtFileNm.Text, hist.txtFileFull.Text.Replace("\", "/")})
                                      ' The history's folder is the 退避_オリジナル subfolder of the main
                                      ' window's replacement folder.
                                      Assert.Equal(main.txtFolderSashi.Text & Path.DirectorySeparatorChar & "退避_オリジナル", hist.txtFolderSashi.Text)
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Jobs 16 and 23: the same-name search opens a 2nd list; closing the list saves its state and closes its children.</summary>
    <Fact>
    Public Sub SameNameSearchAndCloseSavesStateAndClosesChildren()
        Ui.Run(Sub()
                   ' Two files named a.txt in different folders give the same-name search its two
                   ' matches. b.txt must not appear.
                   Dim main = App.Scanned("a.txt", "sub/a.txt", "b.txt")
                   ShowList(main, Sub(frm)
                                      Pick(frm, "a.txt")
                                      frm.objMenuSerch.PerformClick()
                                      ' Pumping lets the second list open. It is then found as the
                                      ' only frmFileList that is not frm.
                                      Ui.Pump()
                                      Dim child = Application.OpenForms.OfType(Of frmFileList).Single(Function(f) f IsNot frm)
                                      Assert.Equal("TAG_SERCH", child.Tag)
                                      Assert.Equal({"a.txt", "a.txt"}, child.objGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(6).Value)))
                                      ' Or on Booleans is False only when all three menus are
                                      ' disabled in the search child.
                                      Assert.False(child.objMenuInfo.Enabled Or child.objMenuSelect.Enabled Or child.objMenuSerch.Enabled)
                                      ' The folder view adds a child form to close. The filter
                                      ' text, column width and hidden item are state that closing
                                      ' must save.
                                      frm.cmdFolderView.PerformClick()
                                      frm.txtFileNm.Text = "a"
                                      frm.objGrid.Columns(6).Width = 321
                                      frm.lstHidden.SetItemChecked(20, False)
                                      frm.cmdClose.PerformClick()
                                      ' Closing the list removes both lists. Folder views may
                                      ' still exist, but none may be visible.
                                      Assert.Empty(Application.OpenForms.OfType(Of frmFileList))
                                      Assert.Empty(Application.OpenForms.OfType(Of frmFolderView).Where(Function(f) f.Visible))
                                  End Sub)
                   ShowList(main, Sub(frm)
                                      ' The reopened list shows the saved filter, width and hidden
                                      ' item. Item 19 stays checked, showing that only item 20 was
                                      ' stored as hidden.
                                      Assert.Equal("a", frm.txtFileNm.Text)
                                      Assert.Equal(321, frm.objGrid.Columns(6).Width)
                                      Assert.False(frm.lstHidden.GetItemChecked(20))
                                      Assert.True(frm.lstHidden.GetItemChecked(19))
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 17: the file's folder, the change-save folder and the file's properties.</summary>
    <Fact>
    Public Sub ExplorerAndPropertiesOfTheSelectedFile()
        Ui.Run(Sub()
                   ' A single file in a subfolder makes the properties' 場所 line the sub folder,
                   ' not the work folder.
                   Dim main = App.Scanned("sub/b.txt")
                   main.CmdFileSashiSetting.PerformClick()
                   main.CmdCreateFolder.PerformClick()
                   ShowList(main, Sub(frm)
                                      Assert.True(frm.cmdOpenFolder.Visible)
                                      frm.cmdOpenFolder.PerformClick()
                                      frm.objMenuFolderOpen.PerformClick()
                                      frm.objMenuFileProperties.PerformClick()
                                      ' The properties come as one message: the name, then padded
                                      ' labels such as 場所 and サイズ. The scanned file is expected to
                                      ' be 1 byte.
                                      Dim props = Ui.Messages.Last()
                                      Assert.StartsWith("b.txt" & vbCrLf & "場所       : " & Path.Combine(App.WorkFolder, "sub"), props)
                                      Assert.Contains("サイズ     : 1 バイト", props)
                                      ' The name "none" leaves the searched grid without matching
                                      ' rows. Properties then runs with no file row, and the test
                                      ' only requires it not to fail.
                                      frm.cmbName.Text = "none"
                                      frm.cmdSerachFile.PerformClick()
                                      frm.objMenuFileProperties.PerformClick()
                                  End Sub)
               End Sub)
    End Sub

    ''' <summary>Job 18: status definitions (frmStatusDiv) from「状態」and the label; the status names reload.</summary>
    <Fact>
    Public Sub StatusDefinitionsReloadTheStatusNames()
        Ui.Run(Sub()
                   ShowList(App.Scanned("a.txt"), Sub(frm)
                                                  ' The dialog's folder ID is captured so it can be
                                                  ' compared with the list's own folder ID after the
                                                  ' modal dialog returns.
                                                  Dim folderId = ""
                                                  Ui.Replies.Enqueue(Ui.WhenIdle(Of frmStatusDiv)(Sub(dlg)
                                                                                                 folderId = dlg.txtFolderID.Text
                                                                                                 dlg.txtDiv01.Text = "一次確認"
                                                                                                 dlg.CmdSave.PerformClick()
                                                                                                 dlg.CmdClose.PerformClick()
                                                                                             End Sub))
                                                  ' After the modal dialog closes, the list reloads
                                                  ' the status names. The first name shows on both the
                                                  ' status check box and the select menu.
                                                  frm.cmdDivStatus.PerformClick()
                                                  Assert.Equal(frm.txtFolderID.Text, folderId)
                                                  Assert.Equal("一次確認", frm.ChkStatus01.Text)
                                                  Assert.Equal("一次確認", frm.objMenuSelect01.Text)
                                                  Ui.Replies.Enqueue(Ui.WhenIdle(Of frmStatusDiv)(Sub(dlg)
                                                                                                 dlg.txtDiv02.Text = "二次確認"
                                                                                                 dlg.CmdSave.PerformClick()
                                                                                                 dlg.CmdClose.PerformClick()
                                                                                             End Sub))
                                                  ' The label's click handler opens the same dialog,
                                                  ' and the second name reaches ChkStatus02 after it
                                                  ' closes.
                                                  Ui.Fire(frm, "lblStat_Click")
                                                  Assert.Equal("二次確認", frm.ChkStatus02.Text)
                                              End Sub)
               End Sub)
    End Sub

    ''' <summary>Jobs 19 and 20: the folder memo and the folder view open modeless for the list's folder.</summary>
    <Fact>
    Public Sub FolderMemoAndFolderViewOpenModeless()
        Ui.Run(Sub()
                   ShowList(App.Scanned("a.txt", "sub/b.txt"), Sub(frm)
                                                               frm.cmdFolderMemo.PerformClick()
                                                               ' Single requires exactly one memo form. It is
                                                               ' visible and not modal, and it opens for the list's
                                                               ' folder ID.
                                                               Dim memo = Application.OpenForms.OfType(Of frmFolderMemo).Single()
                                                               Assert.True(memo.Visible And Not memo.Modal)
                                                               Assert.Equal(frm.txtFolderID.Text, memo.txtFolderID.Text)
                                                               frm.cmdFolderView.PerformClick()
                                                               Dim view = Application.OpenForms.OfType(Of frmFolderView).Single()
                                                               Assert.True(view.Visible And Not view.Modal)
                                                               ' The title carries the list's folder ID, 00001, in
                                                               ' brackets, the same ID the settings test expects.
                                                               Assert.Equal("フォルダリスト [ 00001 ]", view.Text)
                                                               ' The scan of a.txt and sub/b.txt gives the folder
                                                               ' view two rows.
                                                               Assert.Equal(2, view.objGrid.Rows.Count)
                                                           End Sub)
               End Sub)
    End Sub

    ''' <summary>Jobs 21 and 22: template settings reload the template list; column widths reset, 最小 and font size.</summary>
    <Fact>
    Public Sub TemplateSettingsAndLayout()
        Ui.Run(Sub()
                   Dim main = App.Scanned("a.txt")
                   Dim refFolder = FileListMoreTests.RefFolder("list.xlsx")
                   ShowList(main, Sub(frm)
                                      Dim inputs = ""
                                      Ui.Replies.Enqueue(Ui.WhenIdle(Of frmSettingFolder)(Sub(dlg)
                                                                                         ' The folder ID and trimmed root are joined with
                                                                                         ' "|", e.g. "00001|" followed by the work folder.
                                                                                         ' They are checked once the dialog has closed.
                                                                                         inputs = dlg.txtFolderID.Text & "|" & dlg.TxtFolderRoot.Text.Trim
                                                                                         App.Drop(dlg, "txtFileRefFolder_DragDrop", refFolder)
                                                                                         App.Drop(dlg, "txtFileRefFolderTemplate_DragDrop", Path.Combine(refFolder, "tpl"))
                                                                                         dlg.CmdSave.PerformClick()
                                                                                         dlg.CmdClose.PerformClick()
                                                                                     End Sub))
                                      frm.cmdFileRef.PerformClick()
                                      frm.cmdSettingFolder.PerformClick()
                                      Assert.Equal("00001|" & App.WorkFolder, inputs)
                                      ' Saving the settings reloads the list's reference folder
                                      ' and its template list, which holds the one xlsx placed in
                                      ' tpl.
                                      Assert.Equal(refFolder, frm.txtFileRefFolder.Text)
                                      Assert.Equal({"list.xlsx"}, frm.lstRefFilesTemplate.Items.Cast(Of String))

                                      ' Choosing 12 sets the font of both lstFolder and the grid
                                      ' cells.
                                      frm.cmbFontSize.SelectedItem = "12"
                                      Assert.Equal(12.0F, frm.lstFolder.Font.Size)
                                      Dim wide = frm.objGrid.Columns(6).Width
                                      ' The name column is narrowed to 40 so that the width reset
                                      ' has something to restore.
                                      frm.objGrid.Columns(6).Width = 40
                                      frm.cmdGridWidth.PerformClick()
                                      Assert.Equal(wide, frm.objGrid.Columns(6).Width)
                                      Assert.Equal(12.0F, frm.objGrid.DefaultCellStyle.Font.Size)
                                      ' The restored width is also written to frmFileList_grid.ini
                                      ' under the folder's setting folder. The line at index 6
                                      ' holds column 6's width.
                                      Assert.Equal(wide.ToString(), IO.File.ReadAllLines(Path.Combine(App.SettingFolder, "00001", "frmFileList_grid.ini"))(6))
                                      ' 最小 sets the form to 1081 by 600.
                                      frm.cmdMin.PerformClick()
                                      Assert.Equal(New Drawing.Size(1081, 600), frm.Size)
                                  End Sub)
                   ' The reference folder is removed after the list has closed.
                   Directory.Delete(refFolder, True)
               End Sub)
    End Sub

End Class

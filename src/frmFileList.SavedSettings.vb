' Saves and restores this form's settings as Shift-JIS text files in a folder made from the
' application's settings path plus the text of txtFolderID, so that field must hold the right
' value before any of these routines run. Each routine takes an eGetSave argument: eGet fills
' controls from a file, and any other value deletes the old file and writes the controls' current
' state. Combo histories go into one .lst file per combo. The search-name and comment lists each
' use a shared list file with a marker line, extension checks use tab-separated records, and form
' state uses KEY:value lines. Hidden-list checks use one True/False line per item, matched by
' position. Read and write errors are caught and ignored, so a failed load can leave controls only
' partly filled.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports System
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Security.Permissions

Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

#Region "*** Function *** -GetSaveFileInfoAll-------------------------------------------------------------------"
    ''' <summary>
    ''' すべてのCombo情報取得・更新
    ''' </summary>
    Private Sub GetSaveFileInfoAll(ByVal bolGetSave As basComm.eGetSave)

        ' In eGet mode each of the four combos is rebuilt from its own file. Only cmbSubject gets
        ' mMSG_FILE_ID as an extra default entry after the blank and mMSG_SPACE entries.
        If bolGetSave = basComm.eGetSave.eGet Then
            GetSaveIDFileInfo(basComm.eGetSave.eGet, Me.cmbTitle)
            GetSaveIDFileInfo(basComm.eGetSave.eGet, Me.cmbSubject, mMSG_FILE_ID)
            GetSaveIDFileInfo(basComm.eGetSave.eGet, Me.cmbDiv)
            GetSaveIDFileInfo(basComm.eGetSave.eGet, Me.cmbComment)
        Else
            ' Before saving, any non-blank text typed into a combo is added to its item list, so
            ' the current entry becomes part of the saved history. Whitespace-only text is left
            ' out because of the Trim check.
            If Me.cmbTitle.Text.Trim.Length <> 0 Then basCommForm.pAddComboBoxItem(Me.cmbTitle.Text, Me.cmbTitle, True, False, False)
            If Me.cmbSubject.Text.Trim.Length <> 0 Then basCommForm.pAddComboBoxItem(Me.cmbSubject.Text, Me.cmbSubject, True, False, False)
            If Me.cmbDiv.Text.Trim.Length <> 0 Then basCommForm.pAddComboBoxItem(Me.cmbDiv.Text, Me.cmbDiv, True, False, False)
            If Me.cmbComment.Text.Trim.Length <> 0 Then basCommForm.pAddComboBoxItem(Me.cmbComment.Text, Me.cmbComment, True, False, False)

            ' The saves must follow the additions above, because only the Items collection is
            ' written; saving first would drop the text just typed.
            GetSaveIDFileInfo(basComm.eGetSave.eSave, Me.cmbTitle)
            GetSaveIDFileInfo(basComm.eGetSave.eSave, Me.cmbSubject)
            GetSaveIDFileInfo(basComm.eGetSave.eSave, Me.cmbDiv)
            GetSaveIDFileInfo(basComm.eGetSave.eSave, Me.cmbComment)
        End If
    End Sub
    ''' <summary>
    ''' ComboBox情報 取得・更新
    ''' </summary>
    Private Sub GetSaveIDFileInfo(ByVal bolGetSave As basComm.eGetSave _
                                  , ByVal objCmb As System.Windows.Forms.ComboBox _
                                  , Optional ByVal strGetDefailt As String = "")

        Dim strPath As String
        Dim strFile As String
        Dim strRead As String
        ' The settings folder is the app settings path joined with txtFolderID.Text. It is created
        ' if needed so the save branch can write into it.
        strPath = basFile.pAdd_PathFile(basComm.pGetPathAppPathSetting, Me.txtFolderID.Text)
        strFile = ""
        strRead = ""
        basFile.pCreateFolder(strPath)
        ' The file name comes from the control's Name, so cmbTitle is stored in cmbTitle.lst and
        ' renaming a control orphans its history.
        strFile = basFile.pAdd_PathFile(strPath, objCmb.Name & ".lst")
        If bolGetSave = basComm.eGetSave.eGet Then  'GET
            ' The blank entry and mMSG_SPACE are added before the file check, so they stay at
            ' indexes 0 and 1 even when no file exists and the method exits early.
            objCmb.Items.Clear()
            objCmb.Items.Add("")
            objCmb.Items.Add(mMSG_SPACE)
            If strGetDefailt.Length <> 0 Then objCmb.Items.Add(strGetDefailt)
            If Not File.Exists(strFile) Then
                Exit Sub
            End If
            ' Shift-JIS is used for both reading and writing, so the two sides stay compatible for
            ' Japanese text.
            Dim sr As New StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strRead = sr.ReadLine()
                    ' At end of file ReadLine returns Nothing, which VB treats as equal to "", so
                    ' nothing is added before the next line exits the loop. Empty lines in the
                    ' file are skipped the same way.
                    If strRead <> "" Then basCommForm.pAddComboBoxItem(strRead, objCmb, True, False, False)
                    If strRead Is Nothing Then Exit Do
                Loop
                sr.Close()
            Catch Ex As Exception
            End Try
        Else  'SAVE
            ' The old file is deleted first. If the delete fails, for example because the file is
            ' locked, the file still exists and the method returns without writing, which keeps
            ' the previous contents.
            If File.Exists(strFile) Then
                Try
                    File.Delete(strFile)
                Catch ex As Exception
                End Try
                If File.Exists(strFile) Then Exit Sub
            End If

            Dim sw As New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                For intCnt As Integer = 0 To objCmb.Items.Count - 1
                    ' Each item is converted to text and empty results are skipped, so the blank
                    ' entry seeded on load is never written back.
                    strRead = basComm.pIn2String(objCmb.Items(intCnt), False, "", False)
                    If strRead.Length = 0 Then
                        Continue For
                    End If
                    sw.WriteLine(strRead)
                Next
                sw.Close()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Loads or saves WhereSetting.txt, one shared list that feeds all three name combos, so on
    ''' load they all receive identical items.
    ''' </summary>
    Private Sub GetSaveIDWhereName(ByVal bolGetSave As basComm.eGetSave)

        Dim strPath As String
        Dim strFile As String
        Dim strRead As String
        Dim strHead As String
        strPath = basFile.pAdd_PathFile(basComm.pGetPathAppPathSetting, Me.txtFolderID.Text)
        strFile = ""
        strRead = ""
        strHead = ""
        basFile.pCreateFolder(strPath)
        strFile = basFile.pAdd_PathFile(strPath, "WhereSetting.txt")
        If bolGetSave = basComm.eGetSave.eGet Then  'GET
            ' The combos are cleared before the existence check. When there is no file they stay
            ' completely empty, without the blank first entry that GetSaveIDFileInfo always adds.
            Me.cmbName.Items.Clear()
            Me.cmbName2.Items.Clear()
            Me.cmbName3.Items.Clear()

            If Not File.Exists(strFile) Then
                Exit Sub
            End If

            Me.cmbName.Items.Add("")
            Me.cmbName2.Items.Add("")
            Me.cmbName3.Items.Add("")
            Dim sr As New StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strRead = sr.ReadLine()
                    If strRead Is Nothing Then Exit Do
                    If strRead.Length = 0 Then
                        Continue Do
                    End If
                    ' This marker line is written as the first line on save and skipped here, so
                    ' it never appears as a choice.
                    If strRead = "#<不要な行は削除してください>" Then
                        Continue Do
                    End If
                    Me.cmbName.Items.Add(strRead)
                    Me.cmbName2.Items.Add(strRead)
                    Me.cmbName3.Items.Add(strRead)
                Loop
                sr.Close()
            Catch Ex As Exception
            End Try
        Else  'SAVE
            If File.Exists(strFile) Then
                Try
                    File.Delete(strFile)
                Catch ex As Exception
                End Try
                If File.Exists(strFile) Then Exit Sub
            End If

            Dim sw As New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                sw.WriteLine("#<不要な行は削除してください>")
                ' Only cmbName's items are written. cmbName2 and cmbName3 are refilled from the
                ' same file on the next load, so items that exist only in those two combos are not
                ' kept.
                For intCnt As Integer = 0 To Me.cmbName.Items.Count - 1
                    strRead = basComm.pIn2String(Me.cmbName.Items(intCnt), False, "", False)
                    If strRead.Length = 0 Then
                        Continue For
                    End If
                    sw.WriteLine(strRead)
                Next
                sw.Close()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Loads or saves the checked state of every lstExtension item in a file named after the form
    ''' plus ".Extension.ini".
    ''' </summary>
    Private Sub GetSaveIDFormExtension(ByVal bolGet As basComm.eGetSave)

        Dim strPath As String
        Dim strFile As String
        strFile = ""
        strPath = basFile.pAdd_PathFile(basComm.pGetPathAppPathSetting, Me.txtFolderID.Text)
        Dim strRec As String = ""       '1レコード分
        Dim strItems() As String = Nothing     '1レコード - 項目毎
        Dim objReadFile As System.IO.StreamReader
        Dim objWriteFile As System.IO.StreamWriter
        Dim intCntR As Integer = 0
        Dim intCntC As Integer = 0
        basFile.pCreateFolder(strPath)
        strFile = basFile.pAdd_PathFileNet(strPath, Me.Name & ".Extension.ini")
        If bolGet = basComm.eGetSave.eGet Then  'GET
            If Not File.Exists(strFile) Then
                Exit Sub
            End If

            'File Read
            objReadFile = New StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strRec = objReadFile.ReadLine()
                    If strRec Is Nothing Then Exit Do
                    strRec = basComm.pIn2String(strRec, False, "", False)
                    '空白行はスキップ!
                    If strRec.IndexOf("#") > -1 Then
                        Continue Do
                    End If
                    If strRec.Length = 0 Then
                        Continue Do
                    End If
                    '項目毎にデータ -> 配列へ
                    strItems = strRec.Split(vbTab)
                    ' A record is item text, a tab, the checked flag and a tab, then the index.
                    ' Only the third field picks the item, so "csv<TAB>True<TAB>2" checks item 2
                    ' whatever its text. A line with fewer than three fields throws, and the catch
                    ' ends the whole read, so later lines are not applied.
                    intCntC = basComm.pIn2Number(strItems(2))
                    ' Only "true" in any letter case checks the item; any other value clears it.
                    If strItems(1).ToUpper = "TRUE" Then
                        lstExtension.SetItemChecked(intCntC, True)
                    Else
                        lstExtension.SetItemChecked(intCntC, False)
                    End If
                Loop
            Catch Ex As Exception
            Finally
                ' The Finally block closes the reader even when a bad record ends the loop early.
                objReadFile.Close()
            End Try
        Else  'SAVE
            '書込み
            If File.Exists(strFile) Then
                ' This delete is not wrapped in its own Try, unlike the other save routines, so a
                ' failure here reaches the caller.
                File.Delete(strFile)
            End If

            objWriteFile = New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                '------------------------------------------------------------------------------------------
                objWriteFile.WriteLine("#-----------------------------------")
                ' Every header line begins with "#", so the load branch skips it.
                objWriteFile.WriteLine("# App Name    : " & basFile.pGetAppExeName)
                objWriteFile.WriteLine("# App Version : " & basComm.pGetAppVersion(True))
                objWriteFile.WriteLine("# Create      : " & VB.Now.ToString(basComm.pFORMAT_DATE_YMDTIME))
                objWriteFile.WriteLine("#「#」はコメントとして対象外です.")
                objWriteFile.WriteLine("#-----------------------------------")
                ' The empty line is skipped on load by the length check. One record per item
                ' follows in list order, with its index as the last field, for example
                ' "txt<TAB>False<TAB>0".
                objWriteFile.WriteLine("")
                '------------------------------------------------------------------------------------------
                For intCntR = 0 To lstExtension.Items.Count - 1
                    '指定
                    strRec = lstExtension.Items(intCntR) & vbTab & lstExtension.GetItemChecked(intCntR).ToString & vbTab & intCntR.ToString
                    '書込み
                    objWriteFile.WriteLine(strRec)
                Next
            Catch Ex As Exception
            Finally
                objWriteFile.Close()
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Loads or saves WhereComment.txt for the two comment combos, using the same marker-line
    ''' format as GetSaveIDWhereName.
    ''' </summary>
    Private Sub GetSaveIDWhereComment(ByVal bolGetSave As basComm.eGetSave)

        Dim strPath As String
        Dim strFile As String
        Dim strRead As String
        Dim strHead As String
        strPath = basFile.pAdd_PathFile(basComm.pGetPathAppPathSetting, Me.txtFolderID.Text)
        strFile = ""
        strRead = ""
        strHead = ""
        basFile.pCreateFolder(strPath)
        strFile = basFile.pAdd_PathFile(strPath, "WhereComment.txt")
        If bolGetSave = basComm.eGetSave.eGet Then  'GET
            ' As with the name combos, both are cleared before the existence check, so a missing
            ' file leaves them with no items at all.
            Me.cmbWhereComment1.Items.Clear()
            Me.cmbWhereComment2.Items.Clear()

            If Not File.Exists(strFile) Then
                Exit Sub
            End If

            Me.cmbWhereComment1.Items.Add("")
            Me.cmbWhereComment2.Items.Add("")
            Dim sr As New StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strRead = sr.ReadLine()
                    If strRead Is Nothing Then Exit Do
                    If strRead.Length = 0 Then
                        Continue Do
                    End If
                    If strRead = "#<不要な行は削除してください>" Then
                        Continue Do
                    End If
                    Me.cmbWhereComment1.Items.Add(strRead)
                    Me.cmbWhereComment2.Items.Add(strRead)
                Loop
                sr.Close()
            Catch Ex As Exception
            End Try
        Else  'SAVE
            If File.Exists(strFile) Then
                Try
                    File.Delete(strFile)
                Catch ex As Exception
                End Try
                If File.Exists(strFile) Then Exit Sub
            End If

            Dim sw As New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                sw.WriteLine("#<不要な行は削除してください>")
                ' Only cmbWhereComment1 is written, and both combos are reloaded from it, so
                ' cmbWhereComment2's own additions are not kept.
                For intCnt As Integer = 0 To Me.cmbWhereComment1.Items.Count - 1
                    strRead = basComm.pIn2String(Me.cmbWhereComment1.Items(intCnt), False, "", False)
                    If strRead.Length = 0 Then
                        Continue For
                    End If
                    sw.WriteLine(strRead)
                Next
                sw.Close()
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub GetSaveIDFormSetting(ByVal bolGet As basComm.eGetSave)
        Dim strPath As String
        Dim strFile As String
        Dim strBuff As String
        Dim strName As String
        Dim intPoint As Integer = 0
        Dim dblValue As Double = 0
        Dim objReadFile As System.IO.StreamReader
        Dim objWriteFile As System.IO.StreamWriter
        Dim strValue As String = ""
        Dim dblNo As Double = 0
        Dim chkValue As Boolean = False

        strPath = basFile.pAdd_PathFile(basComm.pGetPathAppPathSetting, Me.txtFolderID.Text)

        ' The file name joins the value from pGetApp2RouteExecuteName, an underscore and the form
        ' name, plus ".ini". This routine does not create the folder, so on save it depends on the
        ' folder already existing.
        strFile = basFile.pAdd_PathFile(strPath, basFile.pGetApp2RouteExecuteName() & "_" & Me.Name & ".ini")
        If bolGet = basComm.eGetSave.eGet Then  'GET
            '初期化
            Me.ChkToday.Checked = False
            Me.ChkTree.Checked = False

            If Not File.Exists(strFile) Then
                Exit Sub
            End If

            'File Read
            objReadFile = New StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strBuff = objReadFile.ReadLine()
                    If strBuff <> "" Then
                        '行あり!
                        intPoint = InStr(strBuff, ":")
                        If intPoint > 0 Then
                            ' The key keeps its colon: for "NAME2:abc", intPoint is 6, strName is
                            ' "NAME2:" and strValue is "abc". That is why every Case label ends in
                            ' ":".
                            strName = Mid(strBuff, 1, intPoint)
                            strValue = Mid(strBuff, intPoint + 1)
                            ' chkValue is worked out for every line, but only checkbox keys use
                            ' it. Text keys take strValue unchanged.
                            If UCase(strValue) = "TRUE" Then
                                chkValue = True
                            Else
                                chkValue = False
                            End If
                            dblNo = basComm.pIn2Number(strValue)
                            ' Keys without a Case, such as the "# File Make Date:" header, fall
                            ' through without effect.
                            Select Case strName
                                Case "NAME:"
                                    Me.cmbName.Text = strValue
                                Case "NAME2:"
                                    Me.cmbName2.Text = strValue
                                Case "NAME3:"
                                    Me.cmbName3.Text = strValue
                                Case "BOOKMARK:"
                                    Me.cmbWhereBookMark.Text = strValue
                                Case "CHKTODAYUPDATENEW:"
                                    Me.ChkTodayUpdate.Checked = chkValue
                                Case "CHKTODAY:"
                                    Me.ChkToday.Checked = chkValue
                                Case "CHK3DAY:"
                                    Me.Chk3Day.Checked = chkValue
                                Case "STATUS:"
                                    Me.cmbStatus.Text = strValue
                                Case "FILENM:"
                                    Me.txtFileNm.Text = strValue
                                Case "EXTEND:"
                                    Me.cmbExtend.Text = strValue
                                Case "FOLDER:"
                                    Me.cmbFolder.Text = strValue
                                Case "FOLDER_WHERE:"
                                    Me.cmbFolderWhere.Text = strValue
                                Case "STATUS01:"
                                    Me.ChkStatus01.Checked = chkValue
                                Case "STATUS02:"
                                    Me.ChkStatus02.Checked = chkValue
                                Case "STATUS03:"
                                    Me.ChkStatus03.Checked = chkValue
                                Case "STATUS04:"
                                    Me.ChkStatus04.Checked = chkValue
                                Case "STATUS05:"
                                    Me.ChkStatus05.Checked = chkValue
                                Case "STATUS06:"
                                    Me.ChkStatus06.Checked = chkValue
                                Case "STATUS07:"
                                    Me.ChkStatus07.Checked = chkValue
                                Case "CHKFILEDELETE:"
                                    Me.ChkFileDelete.Checked = chkValue
                                Case "CHKFILESASHI:"
                                    Me.ChkFileSashi.Checked = chkValue
                                Case "GRID_FONT_SIZE:"
                                    Me.cmbFontSize.Text = strValue
                                Case "CHK_COMPANY:"
                                    Me.chkCompany.Checked = chkValue
                                Case "CHK_EXTEND:"
                                    Me.chkExtend.Checked = chkValue
                                Case "TREE:"
                                    Me.ChkTree.Checked = chkValue
                            End Select
                        End If
                    End If
                    ' The end-of-file test comes after the body, which is harmless because a
                    ' Nothing line fails the <> "" check above.
                    If strBuff Is Nothing Then Exit Do
                Loop
                objReadFile.Close()
            Catch Ex As Exception
            End Try
            ' SetCheckBox runs after all keys are applied, even when the read failed partway, so
            ' whatever it sets from the lowercased status text takes effect last. It does not run
            ' when the file is missing.
            SetCheckBox(Me.cmbStatus.Text.ToLower)
        Else  'SAVE
            '書込み
            If File.Exists(strFile) Then
                Try
                    File.Delete(strFile)
                Catch ex As Exception
                End Try
                If File.Exists(strFile) Then Exit Sub
            End If

            objWriteFile = New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                ' The dash lines contain no colon, so the load branch skips them.
                objWriteFile.WriteLine("------------------------------------------------------")
                objWriteFile.WriteLine("# File Make Date:" & VB.Now.ToString(basComm.pFORMAT_DATE_YMDTIME))
                objWriteFile.WriteLine("------------------------------------------------------")
                objWriteFile.WriteLine("NAME:" & Me.cmbName.Text)
                objWriteFile.WriteLine("NAME2:" & Me.cmbName2.Text)
                objWriteFile.WriteLine("NAME3:" & Me.cmbName3.Text)
                objWriteFile.WriteLine("BOOKMARK:" & Me.cmbWhereBookMark.Text)
                objWriteFile.WriteLine("CHKTODAYUPDATENEW:" & (Me.ChkTodayUpdate.Checked).ToString)
                objWriteFile.WriteLine("CHKTODAY:" & (Me.ChkToday.Checked).ToString)
                objWriteFile.WriteLine("CHK3DAY:" & (Me.Chk3Day.Checked).ToString)
                objWriteFile.WriteLine("TREE:" & (Me.ChkTree.Checked).ToString)

                objWriteFile.WriteLine("STATUS:" & Me.cmbStatus.Text)
                objWriteFile.WriteLine("FILENM:" & Me.txtFileNm.Text)
                objWriteFile.WriteLine("EXTEND:" & Me.cmbExtend.Text)
                objWriteFile.WriteLine("FOLDER:" & Me.cmbFolder.Text)
                objWriteFile.WriteLine("FOLDER_WHERE:" & Me.cmbFolderWhere.Text)
                objWriteFile.WriteLine("STATUS01:" & (Me.ChkStatus01.Checked).ToString)
                objWriteFile.WriteLine("STATUS02:" & (Me.ChkStatus02.Checked).ToString)
                objWriteFile.WriteLine("STATUS03:" & (Me.ChkStatus03.Checked).ToString)
                objWriteFile.WriteLine("STATUS04:" & (Me.ChkStatus04.Checked).ToString)
                objWriteFile.WriteLine("STATUS05:" & (Me.ChkStatus05.Checked).ToString)
                objWriteFile.WriteLine("STATUS06:" & (Me.ChkStatus06.Checked).ToString)
                objWriteFile.WriteLine("STATUS07:" & (Me.ChkStatus07.Checked).ToString)
                objWriteFile.WriteLine("CHKFILEDELETE:" & (Me.ChkFileDelete.Checked).ToString)
                objWriteFile.WriteLine("CHKFILESASHI:" & (Me.ChkFileSashi.Checked).ToString)
                ' This reads column index 6 of objGrid, so the grid must have at least seven
                ' columns. Otherwise the exception is caught and the lines after it are not
                ' written.
                objWriteFile.WriteLine("GRID_FILE_NAME:" & Me.objGrid.Columns.Item(6).Width.ToString)
                objWriteFile.WriteLine("GRID_FONT_SIZE:" & Me.cmbFontSize.Text.ToString)
                objWriteFile.WriteLine("CHK_COMPANY:" & (Me.chkCompany.Checked).ToString)
                objWriteFile.WriteLine("CHK_EXTEND:" & (Me.chkExtend.Checked).ToString)

                objWriteFile.Close()
            Catch Ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Stores one True/False line per lstHidden item. On load, lines are matched to items purely by
    ''' position.
    ''' </summary>
    Private Sub GetSaveIDLstHidden(ByVal bolGet As basComm.eGetSave)
        Dim strPath As String
        Dim strFile As String
        Dim strBuff As String
        Dim dblNo As Double = 0
        Dim chkValue As Boolean = False
        Dim objReadFile As System.IO.StreamReader
        Dim objWriteFile As System.IO.StreamWriter
        Dim intNo As Integer = -1

        strPath = basFile.pAdd_PathFile(basComm.pGetPathAppPathSetting, Me.txtFolderID.Text)

        ' Both load and save return at once when the list has no items, so lstHidden must be
        ' populated before this is called.
        If Me.lstHidden.Items.Count = 0 Then
            Exit Sub
        End If

        strFile = basFile.pAdd_PathFile(strPath, basFile.pGetApp2RouteExecuteName() & "_" & Me.Name & "_Hidden.ini")
        If bolGet = basComm.eGetSave.eGet Then  'GET

            If Not File.Exists(strFile) Then
                Exit Sub
            End If

            'File Read
            objReadFile = New StreamReader(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                Do
                    strBuff = objReadFile.ReadLine()
                    If strBuff <> "" Then
                        '行あり!
                        intNo += 1
                        If UCase(strBuff) = "TRUE" Then
                            chkValue = True
                        Else
                            chkValue = False
                        End If
                        lstHidden.SetItemChecked(intNo, chkValue)
                    End If
                    If strBuff Is Nothing Then Exit Do
                Loop
            Catch Ex As Exception
            Finally
                objReadFile.Close()
            End Try
            ' As in GetSaveIDFormSetting, SetCheckBox is called with the lowercased status text
            ' after the checks are applied, even when the read ended early.
            SetCheckBox(Me.cmbStatus.Text.ToLower)
        Else  'SAVE
            '書込み
            If File.Exists(strFile) Then
                Try
                    File.Delete(strFile)
                Catch ex As Exception
                End Try
                If File.Exists(strFile) Then Exit Sub
            End If

            objWriteFile = New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Try
                For intCnt As Integer = 0 To Me.lstHidden.Items.Count - 1
                    ' Items are written in list order. Reordering or inserting list items changes
                    ' which saved flag each item receives on the next load.
                    objWriteFile.WriteLine(lstHidden.GetItemChecked(intCnt).ToString)
                Next
                objWriteFile.Close()
            Catch Ex As Exception
            End Try
        End If
    End Sub
#End Region 'Function*****************************************************************************

End Class

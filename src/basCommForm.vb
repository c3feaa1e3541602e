Imports System.IO

'=========================================================
' フォーム共通処理
'=========================================================
Module basCommForm

    ''' <summary>メッセージの種類.</summary>
    Public Enum li
        eMsg3_Information = 3
    End Enum

    ' ログ出力時のエラー行の印(frmFileCheck.lstLog_DrawItem が赤で表示する).
    Private Const mLOG_ERROR As String = "[ERROR] : "

#Region "メッセージ・ボタン"
    ''' <summary>メッセージラベルの表示(bolShow=True)/非表示. intMsgType : 3=情報.</summary>
    Public Sub pShowMessageLabel(ByVal frm As Form, ByVal lbl As Label, ByVal bolShow As Boolean,
                                 ByVal strMsg As String, ByVal intMsgType As Integer)
        Try
            lbl.Text = strMsg
            lbl.Visible = bolShow
            ' Bringing the label to the front keeps overlapping sibling controls from covering the
            ' message.
            If bolShow Then lbl.BringToFront()
            ' Refresh repaints at once, so the message is visible during long work before the
            ' message loop runs again.
            lbl.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' フォームのボタンを使用可/不可にする. bolSubControl が True ならパネル等の中のボタンも対象.
    ''' bol3 : 予備(呼出し元は常に False).
    ''' </summary>
    Public Sub pEnabledCommandBoutton(ByVal frm As Form, ByVal bolEnabled As Boolean,
                                      ByVal bol3 As Boolean, ByVal bolSubControl As Boolean)
        Try
            mEnabledButton(frm, bolEnabled, bolSubControl)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mEnabledButton(ByVal ctlParent As Control, ByVal bolEnabled As Boolean, ByVal bolSubControl As Boolean)
        For Each ctl As Control In ctlParent.Controls
            ' Buttons are switched but never searched inside; other containers are entered only
            ' when bolSubControl is True, so by default only buttons placed directly on the form
            ' change.
            If TypeOf ctl Is Button Then
                ctl.Enabled = bolEnabled
            ElseIf bolSubControl AndAlso ctl.HasChildren Then
                ' The recursion passes the same flags on, so buttons in panels nested to any depth
                ' are covered.
                mEnabledButton(ctl, bolEnabled, bolSubControl)
            End If
        Next
    End Sub
#End Region

#Region "フォーム位置"
    ''' <summary>
    ''' フォームの位置・サイズを設定フォルダの &lt;exe名&gt;_&lt;フォーム名&gt;_Form.ini(Shift-JIS)に保存/復元する.
    ''' 保存は常に位置とサイズ. 復元は bolSize でサイズ、bolLocation で位置(画面内の時だけ).
    ''' b4, b6～b10 : 予備.
    ''' </summary>
    Public Sub pGetSaveFormSetting(ByVal bolGet As basComm.eGetSave, ByVal frm As Form,
                                   ByVal bolSize As Boolean, ByVal b4 As Boolean, ByVal bolLocation As Boolean,
                                   ByVal b6 As Boolean, ByVal b7 As Boolean, ByVal b8 As Boolean,
                                   ByVal b9 As Boolean, ByVal b10 As Boolean)

        ' The file name combines the executable name and the form name, so each form keeps its own
        ' file, and renaming a form starts it with no saved settings.
        Dim strFile As String = basFile.pAdd_PathFile(basComm.pGetPathAppPathSetting(),
                                                      basFile.pGetApp2RouteExecuteName() & "_" & frm.Name & "_Form.ini")
        Dim rect As Rectangle
        Try
            If bolGet = basComm.eGetSave.eGet Then
                If File.Exists(strFile) = False Then Exit Sub
                ' Starting from the current bounds means any key missing from the file keeps the
                ' form's present value.
                rect = frm.Bounds
                For Each strRec As String In File.ReadAllLines(strFile, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    Dim intPos As Integer = strRec.IndexOf(":")
                    If intPos = -1 Then Continue For
                    ' This reads the text after the first colon, and non-numeric text counts as 0;
                    ' "WIDTH:800" gives 800.
                    Dim intVal As Integer = CInt(basComm.pIn2Number(strRec.Substring(intPos + 1)))
                    ' The key includes the colon and must match exactly, including case; the "#
                    ' name : time" header line also contains a colon but matches no key.
                    Select Case strRec.Substring(0, intPos + 1)
                        Case "LEFT:" : rect.X = intVal
                        Case "TOP:" : rect.Y = intVal
                        Case "WIDTH:" : rect.Width = intVal
                        Case "HEIGHT:" : rect.Height = intVal
                    End Select
                Next
                ' A zero or negative width or height, as a non-numeric value would give, leaves
                ' the current size alone.
                If bolSize AndAlso rect.Width > 0 AndAlso rect.Height > 0 Then
                    frm.Size = rect.Size
                End If
                ' The saved position is used only if the rectangle overlaps some screen's working
                ' area, so a window saved on a monitor that is no longer attached keeps its
                ' default position; Manual makes the form honour Location.
                If bolLocation AndAlso Screen.AllScreens.Any(Function(s) s.WorkingArea.IntersectsWith(rect)) Then
                    frm.StartPosition = FormStartPosition.Manual
                    frm.Location = rect.Location
                End If
            Else
                ' When the form is maximized or minimized, RestoreBounds gives the normal-state
                ' rectangle, so the file never stores the maximized size or the minimized
                ' position.
                If frm.WindowState = FormWindowState.Normal Then
                    rect = frm.Bounds
                Else
                    rect = frm.RestoreBounds
                End If
                ' Each save rewrites the whole file.
                Using sw As New StreamWriter(strFile, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    sw.WriteLine("# " & frm.Name & " : " & Now.ToString(basComm.pFORMAT_DATE_YMDTIME))
                    sw.WriteLine("LEFT:" & rect.X.ToString)
                    sw.WriteLine("TOP:" & rect.Y.ToString)
                    sw.WriteLine("WIDTH:" & rect.Width.ToString)
                    sw.WriteLine("HEIGHT:" & rect.Height.ToString)
                End Using
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Function pGetScreenWidth() As Integer
        ' This is the working area of the primary screen only.
        Return Screen.PrimaryScreen.WorkingArea.Width
    End Function
#End Region

#Region "リスト"
    ''' <summary>コンボボックスに追加する. bolNoDuplicate が True なら既にあれば追加しない. b4, b5 : 予備.</summary>
    Public Sub pAddComboBoxItem(ByVal strItem As String, ByVal cmb As ComboBox,
                                Optional ByVal bolNoDuplicate As Boolean = True,
                                Optional ByVal b4 As Boolean = False,
                                Optional ByVal b5 As Boolean = False)
        ' Contains compares items with Equals, so for strings the duplicate check is exact and
        ' case-sensitive.
        If bolNoDuplicate AndAlso cmb.Items.Contains(strItem) Then Exit Sub
        cmb.Items.Add(strItem)
    End Sub

    ''' <summary>リストボックスに追加する. bolNoDuplicate が True なら既にあれば追加しない. b4～b9 : 予備.</summary>
    Public Sub pAddListBoxItem(ByVal strItem As String, ByVal lst As ListBox,
                               Optional ByVal bolNoDuplicate As Boolean = True,
                               Optional ByVal b4 As Boolean = False, Optional ByVal b5 As Boolean = False,
                               Optional ByVal b6 As Boolean = False, Optional ByVal b7 As Boolean = False,
                               Optional ByVal b8 As Boolean = False, Optional ByVal b9 As Boolean = False)
        If bolNoDuplicate AndAlso lst.Items.Contains(strItem) Then Exit Sub
        lst.Items.Add(strItem)
    End Sub

    ''' <summary>チェックリストボックスに追加する. bolNoDuplicate が True なら既にあれば追加しない. b4～b7 : 予備.</summary>
    Public Sub pAddCheckedListBoxItem(ByVal strItem As String, ByVal clb As CheckedListBox,
                                      ByVal bolNoDuplicate As Boolean, ByVal b4 As Boolean, ByVal b5 As Boolean,
                                      ByVal b6 As Boolean, ByVal b7 As Boolean)
        ' A CheckedListBox is a ListBox, so the ListBox helper is reused and the item is added
        ' unchecked.
        pAddListBoxItem(strItem, clb, bolNoDuplicate)
    End Sub

    ''' <summary>描画を止める(pControlRedrawOn で再開).</summary>
    Public Sub pControlRedrawOff(ByVal ctl As Control)
        ' This suspends layout logic; pair it with pControlRedrawOn, which resumes layout and
        ' forces a repaint.
        ctl.SuspendLayout()
    End Sub

    Public Sub pControlRedrawOn(ByVal ctl As Control)
        ctl.ResumeLayout()
        ctl.Refresh()
    End Sub

    ''' <summary>区切り文字より前のコードが strCode と数値で一致する項目を選択する(なければ未選択).</summary>
    Public Sub pSelectCodeNumToComboBox(ByVal strCode As String, ByVal cmb As ComboBox, ByVal strSep As String)
        ' The codes are compared as numbers, so "5" selects an item "005:name"; a non-numeric
        ' strCode becomes 0 and matches an item coded 0.
        Dim dblCode As Double = basComm.pIn2Number(strCode)
        For i As Integer = 0 To cmb.Items.Count - 1
            Dim strItemCode As String = basComm.pGetCodeNameToCode(cmb.Items(i).ToString, strSep)
            ' Items whose code part is not numeric are skipped, so they can never be selected this
            ' way.
            If IsNumeric(strItemCode) AndAlso basComm.pIn2Number(strItemCode) = dblCode Then
                cmb.SelectedIndex = i
                Exit Sub
            End If
        Next
        ' When nothing matches, the selection is cleared rather than left on the previous item.
        cmb.SelectedIndex = -1
    End Sub
#End Region

#Region "ログ"
    ''' <summary>ログをリストボックスに追加する. エラーは "[ERROR] : " を付ける.</summary>
    Public Sub pPutLogListBox(ByVal strMsg As String, ByVal bolError As Boolean, ByVal lst As ListBox)
        Try
            If bolError Then strMsg = mLOG_ERROR & strMsg
            lst.Items.Add(strMsg)
            ' Setting TopIndex to the last item scrolls the newest line into view, and Refresh
            ' paints it even while the UI thread is busy.
            lst.TopIndex = lst.Items.Count - 1
            lst.Refresh()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' ログリストボックスの内容をログフォルダのファイル(Shift-JIS)に出力する.
    ''' strFile が "" なら log_&lt;リスト名&gt;_yyyyMMddHHmmss.txt. bolKeepItems が False なら出力後にリストをクリアする.
    ''' </summary>
    Public Sub pLogListBoxPutToFile(ByVal lst As ListBox, ByVal strFile As String, ByVal bolKeepItems As Boolean)
        Try
            If strFile.Length = 0 Then
                ' The timestamp down to the second keeps repeated saves from reusing a name,
                ' except within the same second.
                strFile = "log_" & lst.Name & "_" & Now.ToString("yyyyMMddHHmmss") & ".txt"
            End If
            strFile = basFile.pAdd_PathFile(basFile.pGetPathAppLog(), strFile)
            ' The file opens in append mode, so writing to an existing named file adds to it
            ' instead of replacing it.
            Using sw As New StreamWriter(strFile, True, System.Text.Encoding.GetEncoding("Shift-JIS"))
                For Each obj As Object In lst.Items
                    sw.WriteLine(obj.ToString)
                Next
            End Using
            ' The list is cleared only after the file closes normally; an exception while writing
            ' skips this line, so the entries stay in the list.
            If bolKeepItems = False Then lst.Items.Clear()
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Module

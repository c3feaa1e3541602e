' Exports the file-list grid on this form to a new Excel workbook on the desktop, driving Excel
' through COM interop with alerts, screen updating and automatic calculation turned off while rows
' are written. The file name comes from a text box, with an optional date suffix, or falls back to
' a default, and any existing file of that name is deleted first; if it cannot be deleted the
' export is skipped. Each grid row is written to the sheet as one array and then coloured from its
' delete flag, a division value and per-row colour columns, while a progress bar advances and
' mbolStop is polled. After the loop the sheet is formatted, optionally trimmed of columns, frozen
' and saved, and once Excel has started it is always quit and its COM objects released.
Option Strict Off
Option Explicit On

Imports Microsoft.Office.Interop

Partial Public Class frmFileList
  Inherits System.Windows.Forms.Form

  '########################################################################################
  '#  機能  ：ExcelへGridの内容を出力する
  '########################################################################################
  Private Function putExcel(ByRef rFile As String, ByVal bolHidden As Boolean) As eRetCode
    ' The result stays failed unless every step up to SaveAs succeeds, but rFile is filled with
    ' the full target path before any Excel work, so the caller gets it back either way.
    putExcel = eRetCode.failed

    'デスクトップURLを取得する
    Dim strDesktopPath As String = pGetPath2DeskTop()
    Dim strFile As String
    Dim bolCloseFlg As Boolean = False
    Dim strErrInfo As String = ""
    Dim strExcelData As String = ""
    Dim bolOpen As Boolean = False

    Dim xls As Excel.Application = Nothing
    Dim sheet As Excel.Worksheet = Nothing
    Dim book As Excel.Workbook = Nothing

    Dim intRow As Integer = 0
    ' Sheet row 1 holds the headers, so grid row 0 lands on sheet row 2 (intRow + intStRow).
    Dim intStRow As Integer = 2
    Dim intCol As Integer = 0
    Dim intView As Integer = 0

    Dim intWidth As Single = 0
    Dim fWidth As Single = 0

    Dim strNarray() As String

    ' Grid columns 1 to intRangeCol-1 are exported, and strRangeColName is used as the right edge
    ' of every row-wide range for colouring, the title row and the borders.
    Dim intRangeCol As Integer = COL_FILE_製品名
    Dim strRangeColName As String = pGetExcelColNo2ColName(intRangeCol - 1)
    Dim strExcelCol As String = ""

    Dim bolNotWork As Boolean = False
    Dim strData As String = ""

    With Me

      ' The default name is used only when the text box is blank, and it never gets the date
      ' suffix.
      strFile = "fileCheck" & ".xlsx"

      'ファイル名の入力チェック （入力があった時だけ）
      If .txtFileSettingPut.Text.Trim.Length = 0 Then
        '処理なし
      Else
        ' For a user-entered name such as "report" with the date box checked, the result has the
        ' form "report_yyyyMMdd.xlsx".
        strFile = pReplaceInvalidCharA(.txtFileSettingPut.Text.Trim)

        'チェックボックスがONの場合、ファイル名の最後に日付を付与する。
        If .chkFileNameYMD.Checked = False Then
          '処理なし
        Else
          strFile = strFile & "_" & Now.ToString("yyyyMMdd")
        End If
        strFile = strFile & ".xlsx"
      End If

      'デスクトップURL+ファイル名
      rFile = pAdd_PathFileNet(strDesktopPath, strFile)

      '対象のデスクトップ上にファイルが存在する場合削除する
      pRetVal = pChk_File(rFile)
      ' A failed result means no file exists at rFile, so there is nothing to delete.
      If pRetVal = eRetCode.failed Then
        '処理なし
      Else

        '出力先ファイルが使用中の場合,中止する
        pRetVal = pFileDelete(rFile, "")
        ' A failed delete is treated as the file being in use; bolNotWork then skips all Excel
        ' work, but the stop-button and progress-bar cleanup at the end still runs.
        If pRetVal = eRetCode.failed Then
          strErrInfo = "出力先ファイルが使用中です."
          MessageBox.Show(Me, strErrInfo, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          bolNotWork = True
        Else
          '処理なし
        End If
      End If

      '**************************************************************
      '中止ボタンを表示する
      mbolStop = False
      .cmdStop.Visible = True
      .cmdStop.Enabled = True

      Call pDoevents()

      '**************************************************************
      If bolNotWork Then
        '処理なし
      Else

        Try
          'ExcelのApplicationオブジェクトを作成
          xls = New Excel.Application()
          ' From here on, the cleanup after the Try block quits Excel even if a later step throws.
          bolOpen = True

          'エラーアラートを非表示
          xls.DisplayAlerts = False
          xls.ScreenUpdating = False
          xls.Visible = False

          'Excelにブックを追加
          xls.Workbooks.Add()
          ' Manual calculation avoids a recalculation for every written cell; it is set back to
          ' automatic just before SaveAs.
          xls.Calculation = Excel.XlCalculation.xlCalculationManual

          'Sheetの取得
          sheet = xls.ActiveSheet

          'Sheetの名前の変更
          sheet.Name = "一覧"

          ' ReDim gives ColumnCount+1 slots, and the whole array is written as one row, so slots
          ' that are never filled become blank cells.
          ReDim strNarray(.objGrid.ColumnCount)

          .objProgressBar.Visible = True
          .objProgressBar.Minimum = 0
          .objProgressBar.Maximum = .objGrid.RowCount
          .objProgressBar.Value = 0

          'Excel出力
          For intRow = 0 To .objGrid.RowCount - 1
            ' The value only reaches RowCount-1, one short of Maximum.
            .objProgressBar.Value = intRow

            'Gridの項目に対して処理
            For intCol = 1 To intRangeCol - 1
              ' Headers are written only while processing the first grid row.
              If intRow = 0 Then
                sheet.Cells(intRow + 1, intCol).value = pIn2String(.objGrid.Columns(intCol).HeaderText.ToString, False, "", False)
              End If

              strData = pIn2String(.objGrid(intCol, intRow).Value, False, "", False)
              If strData.Length = 0 Then
                '処理なし 
              Else
                ' Tabs inside a cell value are replaced with "/".
                If strData.IndexOf(vbTab) > -1 Then
                  strData = strData.Replace(vbTab, "/")
                End If
              End If

              strNarray(intCol - 1) = strData
            Next

            ' Writing the row as one Range.Value assignment takes one interop call per row instead
            ' of one per cell.
            sheet.Range(sheet.Cells(intRow + intStRow, 1), sheet.Cells(intRow + intStRow, strNarray.Length)).Value = strNarray

            ' A delete flag of 0 greys the whole row; otherwise the division text in grid column 5
            ' picks light blue or light grey, and any other division leaves the row uncoloured.
            Select Case pIn2Number(.objGrid(COL_FILE_DELETE, intRow).Value)
              Case 0
                sheet.Range("A" & intRow + intStRow & ":" & strRangeColName & intRow + intStRow).Select()
                Call pDrawBackColorGray(xls)

              Case Else

                strData = pIn2String(.objGrid(5, intRow).Value, False, "", False)

                Select Case strData
                  Case minfDiv.strDiv05, minfDiv.strDiv06
                    sheet.Range("A" & intRow + intStRow & ":" & strRangeColName & intRow + intStRow).Select()
                    Call pDrawBackColorLiteBlue(xls, 0)
                  Case minfDiv.strDiv07
                    sheet.Range("A" & intRow + intStRow & ":" & strRangeColName & intRow + intStRow).Select()
                    Call pDrawBackColorLiteGray(xls)
                End Select
            End Select

            ' A non-empty row-background value colours the whole row; without it, a non-empty
            ' confirm-state value colours only column E. Both cases use the colours from COL_背景色
            ' and COL_文字色.
            If pIn2String(.objGrid(COL_行背景, intRow).Value, False, "", False).Length = 0 Then
              If pIn2String(.objGrid(COL_確認状態背景, intRow).Value, False, "", False).Length = 0 Then
                '処理なし
              Else
                sheet.Range("E" & intRow + intStRow & ":" & "E" & intRow + intStRow).Select()
                With xls.Selection.Interior
                  .Pattern = xlSolid
                  .PatternColorIndex = xlAutomatic
                  .Color = pIn2Number(Me.objGrid(COL_背景色, intRow).Value)
                  .TintAndShade = 0
                  .PatternTintAndShade = 0
                End With

                With xls.Selection.Font
                  .Color = pIn2Number(Me.objGrid(COL_文字色, intRow).Value)
                  .TintAndShade = 0
                End With
              End If
            Else
              sheet.Range("A" & intRow + intStRow & ":" & strRangeColName & intRow + intStRow).Select()
              With xls.Selection.Interior
                .Pattern = xlSolid
                .PatternColorIndex = xlAutomatic
                .Color = pIn2Number(Me.objGrid(COL_背景色, intRow).Value)
                .TintAndShade = 0
                .PatternTintAndShade = 0
              End With

              With xls.Selection.Font
                .Color = pIn2Number(Me.objGrid(COL_文字色, intRow).Value)
                .TintAndShade = 0
              End With
            End If

            ' A stop writes a marker in column E of the next sheet row and leaves the loop, but
            ' the partial sheet is still formatted and saved.
            If .mbolStop Then
              sheet.Range("E" & intRow + intStRow + 1).Value = "中断しました."
              Exit For
            End If
            ' Events are pumped on rows 0, 100, 200 and so on, which keeps the form responsive
            ' between stop checks.
            If intRow Mod 100 = 0 Then Call pDoevents()
          Next

          For intCol = 0 To intRangeCol - 1

            sheet.Columns(intCol + 1).select()
            sheet.Columns(intCol + 1).EntireColumn.AutoFit

            fWidth = xls.Selection.ColumnWidth
            ' Auto-fitted columns wider than 60 are capped at 60 and wrapped.
            If fWidth > 60 Then
              xls.Selection.ColumnWidth = 60
              xls.Selection.WrapText = True
            End If
          Next

          ' Column 9 is set to 80 and then auto-fitted, so its final width comes from AutoFit.
          sheet.Columns(9).select()
          xls.Selection.ColumnWidth = 80
          sheet.Columns(9).EntireColumn.AutoFit

          xls.Cells.Select()
          With xls.Selection.Font
            ' This font size applies to every cell in the sheet.
            .Size = COL_CHECKPOINT
          End With

          'タイトル
          sheet.Range("A1:" & strRangeColName & "1").Select()
          Call pDrawBackTitleColorLiteGreen(xls)
          Call pSelectionCenter(xls)
          Call pSelectionAutoFilter(xls)

          ' The border range always covers the header plus RowCount rows, even after an early
          ' stop.
          sheet.Range("A1:" & strRangeColName & .objGrid.RowCount + 1).Select()
          Call pDrawBoxLine(xls, False)

          If .chkDelColumn.Checked Then
            ' The shift value is the same one written as xlToLeft below.
            sheet.Range("H:AF").Select()
            '※-4159=Excel専用の定数だが
            xls.Selection.Delete(Shift:=-4159)
          Else
            '処理なし
          End If

          sheet.Range("A2").Select()

          '<< 2024/01/10 非表示項目の削除
          If bolHidden Then
            ' Columns are walked from the right so that deleting one does not move the columns
            ' still to be checked. Indices 0 to COL_拡張子 are always kept, and any later column is
            ' deleted when its list item is unchecked.
            For intView = .lstHidden.Items.Count - 1 To 0 Step -1
              Select Case intView
                Case 0 To COL_拡張子
                  bolNotWork = False
                Case Else
                  bolNotWork = Not .lstHidden.GetItemChecked(intView)
              End Select

              If bolNotWork Then
                strExcelCol = pGetExcelColNo2ColName(intView)
                sheet.Columns(strExcelCol & ":" & strExcelCol).Select()
                xls.Selection.Delete(Shift:=xlToLeft)
              Else
                '処理なし
              End If
            Next
          End If

          ' These moves take the selection back to the top-left data area before the panes are
          ' frozen.
          xls.Selection.End(xlUp).Select()
          Call pDoevents()

          xls.Selection.End(xlToLeft).Select()
          Call pDoevents()

          xls.ActiveWindow.Zoom = 50
          ' Freezing at G2 keeps the header row and columns A–F in view while scrolling.
          Call pFreezePanes(xls, sheet, "G2")
          xls.ActiveWindow.Zoom = 100

          sheet.Range("B2").Select()

          xls.Calculation = Excel.XlCalculation.xlCalculationAutomatic
          ' Alerts are off, and any old file was already deleted, so SaveAs writes without
          ' prompting.
          xls.ActiveWorkbook.SaveAs(rFile)
          xls.ActiveWorkbook.Close()

          putExcel = eRetCode.ok

        Catch ex As Exception
          ' The message shows the exception text, and the result stays failed.
          strErrInfo = "PutExcel.で処理エラーがありました."
          strErrInfo = strErrInfo & vbCrLf & " " & ex.Message
          strErrInfo = strErrInfo & vbCrLf & "のエラーがありました."

          MessageBox.Show(Me, strErrInfo, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

        ' This runs after both success and a caught error; the COM references are released after
        ' Quit.
        If bolOpen Then
          xls.DisplayAlerts = False
          xls.ScreenUpdating = True
          xls.Visible = False

          'ExcelのApplicationオブジェクトを解放
          xls.Quit()

          Try
            '解放処理.
            Call pReleaseComObject(sheet)
            Call pReleaseComObject(book)
            Call pReleaseComObject(xls)
            xls = Nothing
          Catch Ex As Exception
            strErrInfo = "PutExcel.でエラーがありました."
            strErrInfo = strErrInfo & vbCrLf & " " & Ex.Message

            MessageBox.Show(Me, strErrInfo, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
          End Try
        End If
      End If

      ' This notice appears even though the partial workbook was already saved.
      If mbolStop Then
        strErrInfo = "Excel出力を中止しました."
        MessageBox.Show(Me, strErrInfo, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End If

      ' The stop button and progress bar are hidden whether the export succeeded, failed or was
      ' skipped.
      .cmdStop.Visible = False

      .objProgressBar.Visible = False

      '描画のみ行う
      Call pDoevents()
    End With
  End Function

End Class

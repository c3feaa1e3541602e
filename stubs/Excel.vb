' Stand-in for Microsoft.Office.Interop.Excel (the Excel COM object model): only the members that
' frmFileList.ExcelExport.vb, frmFileList.RefDocAndSelection.vb and basExcel call. Excel is not
' started: cell values are kept in a ClosedXML workbook, which reads and writes the .xlsx file.
' Formatting maps simply onto ClosedXML styles; colours arrive as Win32 BGR integers.
Imports ClosedXML.Excel

Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum XlCalculation
        xlCalculationAutomatic = -4105
        xlCalculationManual = -4135
    End Enum

    Public Class Application
        ''' <summary>
        ''' These flags are only stored and nothing in this stub reads them. Turning off alerts,
        ''' screen updating, events or recalculation changes nothing here, while Excel acts on each
        ''' flag.
        ''' </summary>
        Public DisplayAlerts As Boolean = True
        Public ScreenUpdating As Boolean = True
        Public Visible As Boolean = False
        Public EnableEvents As Boolean = True
        Public Calculation As XlCalculation = XlCalculation.xlCalculationAutomatic
        Public ReadOnly Workbooks As New Workbooks(Me)
        Public ReadOnly ActiveWindow As New Window(Me)
        Public ActiveWorkbook As Workbook
        Public ActiveSheet As Worksheet
        Public Selection As Range

        ' 作業中シートの全セル
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(ActiveSheet, 1, 1, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber)
            End Get
        End Property

        ' 保存していないブックは破棄する（DisplayAlerts = False の時と同じ）
        Public Sub Quit()
            ' Only the active workbook is closed. A book that an earlier Add or Open made active
            ' stays undisposed, whereas Excel's Quit ends the application with every book.
            If ActiveWorkbook IsNot Nothing Then ActiveWorkbook.Close()
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly mApp As Application

        Friend Sub New(app As Application)
            mApp = app
        End Sub

        Public Function Add() As Workbook
            Dim book As New XLWorkbook
            book.AddWorksheet("Sheet1")
            Return New Workbook(mApp, book)
        End Function

        Public Function Open(Filename As String) As Workbook
            Return New Workbook(mApp, New XLWorkbook(Filename))
        End Function
    End Class

    Public Class Workbook
        Friend ReadOnly mApp As Application
        Private ReadOnly mBook As XLWorkbook
        Public ReadOnly Sheets As New Sheets
        ''' <summary>
        ''' Saved stays True after cells change, because nothing here clears it. Excel sets Saved to
        ''' False on each edit.
        ''' </summary>
        Public Saved As Boolean = True

        Friend Sub New(app As Application, book As XLWorkbook)
            mApp = app
            mBook = book
            For Each ws As IXLWorksheet In book.Worksheets
                Sheets.Add(New Worksheet(Me, ws))
            Next
            app.ActiveWorkbook = Me
            app.ActiveSheet = Sheets(0)
            app.Selection = Sheets(0).Cells(1, 1)
        End Sub

        Public Sub Save()
            mBook.Save()
            Saved = True
        End Sub

        Public Sub SaveAs(Filename As String)
            mBook.SaveAs(Filename)
            Saved = True
        End Sub

        Public Sub Close()
            mBook.Dispose()
            If mApp.ActiveWorkbook Is Me Then
                mApp.ActiveWorkbook = Nothing
                mApp.ActiveSheet = Nothing
                mApp.Selection = Nothing
            End If
        End Sub
    End Class

    ''' <summary>
    ''' Indexes start at 0 as in List, while Excel's Sheets collection starts at 1, so Sheets(1)
    ''' here is the second sheet.
    ''' </summary>
    Public Class Sheets
        Inherits List(Of Worksheet)
    End Class

    Public Class Worksheet
        Friend ReadOnly mBook As Workbook
        Friend ReadOnly mSheet As IXLWorksheet

        Friend Sub New(book As Workbook, ws As IXLWorksheet)
            mBook = book
            mSheet = ws
        End Sub

        Public Property Name As String
            Get
                Return mSheet.Name
            End Get
            Set(value As String)
                mSheet.Name = value
            End Set
        End Property

        Public ReadOnly Property Cells(RowIndex As Integer, ColumnIndex As Integer) As Range
            Get
                Return New Range(Me, RowIndex, ColumnIndex, RowIndex, ColumnIndex)
            End Get
        End Property

        ' "B3", "A5:AH5", "H:AF", "2:2" など
        Public ReadOnly Property Range(Cell1 As String) As Range
            Get
                Dim adr As IXLRangeAddress = mSheet.Range(Cell1).RangeAddress
                Return New Range(Me, adr.FirstAddress.RowNumber, adr.FirstAddress.ColumnNumber,
                                 adr.LastAddress.RowNumber, adr.LastAddress.ColumnNumber)
            End Get
        End Property

        Public ReadOnly Property Range(Cell1 As Range, Cell2 As Range) As Range
            Get
                Return New Range(Me, Math.Min(Cell1.mRow1, Cell2.mRow1), Math.Min(Cell1.mCol1, Cell2.mCol1),
                                 Math.Max(Cell1.mRow2, Cell2.mRow2), Math.Max(Cell1.mCol2, Cell2.mCol2))
            End Get
        End Property

        Public ReadOnly Property Columns(Index As Integer) As Range
            Get
                Return New Range(Me, 1, Index, XLHelper.MaxRowNumber, Index)
            End Get
        End Property

        ' "K:K"
        Public ReadOnly Property Columns(Index As String) As Range
            Get
                Return Range(Index)
            End Get
        End Property
    End Class

    Public Class Range
        Friend ReadOnly mSheet As Worksheet
        Friend ReadOnly mRow1, mCol1, mRow2, mCol2 As Integer

        Friend Sub New(sheet As Worksheet, row1 As Integer, col1 As Integer, row2 As Integer, col2 As Integer)
            mSheet = sheet
            mRow1 = row1
            mCol1 = col1
            mRow2 = row2
            mCol2 = col2
        End Sub

        Private ReadOnly Property mWs As IXLWorksheet
            Get
                Return mSheet.mSheet
            End Get
        End Property

        Private ReadOnly Property mIsColumns As Boolean
            Get
                Return mRow1 = 1 AndAlso mRow2 = XLHelper.MaxRowNumber
            End Get
        End Property

        ' 列全体・シート全体はその単位でスタイルを設定する
        Friend ReadOnly Property mStyle As IXLStyle
            Get
                If mIsColumns AndAlso mCol1 = 1 AndAlso mCol2 = XLHelper.MaxColumnNumber Then Return mWs.Style
                If mIsColumns Then Return mWs.Columns(mCol1, mCol2).Style
                Return mWs.Range(mRow1, mCol1, mRow2, mCol2).Style
            End Get
        End Property

        Friend Shared Function mBGR(bgr As Integer) As XLColor
            Return XLColor.FromArgb(bgr And &HFF, (bgr >> 8) And &HFF, (bgr >> 16) And &HFF)
        End Function

        ' 取得は左上のセル。設定は全セル、1次元配列は各行の左から順に入れる
        Public Property Value As Object
            Get
                ' Only the top-left value is returned even for a multi-cell range. Excel returns a
                ' two-dimensional array for a multi-cell range.
                Return mWs.Cell(mRow1, mCol1).Value
            End Get
            Set(value As Object)
                Dim arr As Array = TryCast(value, Array)
                For r As Integer = mRow1 To mRow2
                    For c As Integer = mCol1 To mCol2
                        Dim v As Object = value
                        If arr IsNot Nothing Then
                            ' Cells past the end of a shorter array keep their old values here,
                            ' while Excel fills them with #N/A.
                            If c - mCol1 >= arr.Length Then Exit For
                            v = arr.GetValue(c - mCol1)
                        End If
                        mWs.Cell(r, c).Value = If(v, "")
                    Next
                Next
            End Set
        End Property

        Public Sub [Select]()
            mSheet.mBook.mApp.ActiveSheet = mSheet
            mSheet.mBook.mApp.Selection = Me
        End Sub

        Public ReadOnly Property Interior As Interior
            Get
                Return New Interior(Me)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Public ReadOnly Property Borders As Borders
            Get
                Return New Borders(Me)
            End Get
        End Property

        Public Property ColumnWidth As Double
            Get
                ' Only the first column's width is read. Excel returns Null when the columns of
                ' the range differ in width.
                Return mWs.Column(mCol1).Width
            End Get
            Set(value As Double)
                mWs.Columns(mCol1, mCol2).Width = value
            End Set
        End Property

        Public Property WrapText As Boolean
            Get
                Return mStyle.Alignment.WrapText
            End Get
            Set(value As Boolean)
                mStyle.Alignment.WrapText = value
            End Set
        End Property

        ' xlCenter(-4108) / xlLeft(-4131) / xlRight(-4152)、他は標準
        Public WriteOnly Property HorizontalAlignment As Integer
            Set(value As Integer)
                Select Case value
                    Case -4108 : mStyle.Alignment.Horizontal = XLAlignmentHorizontalValues.Center
                    Case -4131 : mStyle.Alignment.Horizontal = XLAlignmentHorizontalValues.Left
                    Case -4152 : mStyle.Alignment.Horizontal = XLAlignmentHorizontalValues.Right
                    Case Else : mStyle.Alignment.Horizontal = XLAlignmentHorizontalValues.General
                End Select
            End Set
        End Property

        Public Sub AutoFilter()
            mWs.Range(mRow1, mCol1, mRow2, mCol2).SetAutoFilter()
        End Sub

        Public ReadOnly Property EntireColumn As Range
            Get
                Return New Range(mSheet, 1, mCol1, XLHelper.MaxRowNumber, mCol2)
            End Get
        End Property

        Public Sub AutoFit()
            mWs.Columns(mCol1, mCol2).AdjustToContents()
        End Sub

        ' 列全体・行全体はその列・行を削除、他は Shift（xlToLeft=-4159、既定は上へ）で詰める
        Public Sub Delete(Optional Shift As Object = Nothing)
            If mIsColumns Then
                mWs.Columns(mCol1, mCol2).Delete()
            ElseIf mCol1 = 1 AndAlso mCol2 = XLHelper.MaxColumnNumber Then
                mWs.Rows(mRow1, mRow2).Delete()
            ElseIf Shift IsNot Nothing AndAlso CInt(Shift) = -4159 Then
                mWs.Range(mRow1, mCol1, mRow2, mCol2).Delete(XLShiftDeletedCells.ShiftCellsLeft)
            Else
                mWs.Range(mRow1, mCol1, mRow2, mCol2).Delete(XLShiftDeletedCells.ShiftCellsUp)
            End If
        End Sub

        ' Ctrl+矢印と同じ移動: xlUp(-4162) xlDown(-4121) xlToLeft(-4159) xlToRight(-4161)
        Public Function [End](Direction As Integer) As Range
            Dim bolRow As Boolean = (Direction = -4162 OrElse Direction = -4121)
            Dim intStep As Integer = If(Direction = -4162 OrElse Direction = -4159, -1, 1)
            Dim intMax As Integer = If(bolRow, XLHelper.MaxRowNumber, XLHelper.MaxColumnNumber)
            Dim intPos As Integer = If(bolRow, mRow1, mCol1)
            Dim used As New HashSet(Of Integer)
            If bolRow Then
                For Each cell As IXLCell In mWs.Column(mCol1).CellsUsed()
                    used.Add(cell.Address.RowNumber)
                Next
            Else
                For Each cell As IXLCell In mWs.Row(mRow1).CellsUsed()
                    used.Add(cell.Address.ColumnNumber)
                Next
            End If

            If used.Contains(intPos) AndAlso used.Contains(intPos + intStep) Then
                Do While used.Contains(intPos + intStep)
                    intPos += intStep
                Loop
            Else
                Do While intPos + intStep >= 1 AndAlso intPos + intStep <= intMax
                    intPos += intStep
                    If used.Contains(intPos) Then Exit Do
                Loop
            End If

            If bolRow Then Return mSheet.Cells(intPos, mCol1)
            Return mSheet.Cells(mRow1, intPos)
        End Function
    End Class

    Public Class Interior
        Private ReadOnly mRange As Range
        ''' <summary>
        ''' Pattern, PatternColorIndex and both tint fields are kept but never applied to the cells,
        ''' unlike Excel.
        ''' </summary>
        Public Pattern As Integer
        Public PatternColorIndex As Integer
        Public TintAndShade As Double
        Public PatternTintAndShade As Double

        Friend Sub New(range As Range)
            mRange = range
        End Sub

        Public WriteOnly Property Color As Integer
            Set(value As Integer)
                mRange.mStyle.Fill.BackgroundColor = Range.mBGR(value)
            End Set
        End Property
    End Class

    Public Class Font
        Private ReadOnly mRange As Range
        Public TintAndShade As Double

        Friend Sub New(range As Range)
            mRange = range
        End Sub

        Public WriteOnly Property Color As Integer
            Set(value As Integer)
                mRange.mStyle.Font.FontColor = Range.mBGR(value)
            End Set
        End Property

        Public WriteOnly Property Size As Double
            Set(value As Double)
                mRange.mStyle.Font.FontSize = value
            End Set
        End Property
    End Class

    ' 範囲の外枠と内側の罫線: LineStyle xlLineStyleNone(-4142)で消す、Weight xlMedium(-4138) xlThick(4)
    Public Class Borders
        Private ReadOnly mRange As Range

        Friend Sub New(range As Range)
            mRange = range
        End Sub

        Public WriteOnly Property LineStyle As Integer
            Set(value As Integer)
                ' Every value other than xlLineStyleNone gives a thin solid line, so dashed,
                ' dotted or double styles that Excel would draw all come out thin.
                mSet(If(value = -4142, XLBorderStyleValues.None, XLBorderStyleValues.Thin))
            End Set
        End Property

        Public WriteOnly Property Weight As Integer
            Set(value As Integer)
                Select Case value
                    Case -4138 : mSet(XLBorderStyleValues.Medium)
                    Case 4 : mSet(XLBorderStyleValues.Thick)
                    Case Else : mSet(XLBorderStyleValues.Thin)
                End Select
            End Set
        End Property

        Private Sub mSet(value As XLBorderStyleValues)
            mRange.mStyle.Border.OutsideBorder = value
            mRange.mStyle.Border.InsideBorder = value
        End Sub
    End Class

    Public Class Window
        Private ReadOnly mApp As Application
        Private mbolFreeze As Boolean

        Friend Sub New(app As Application)
            mApp = app
        End Sub

        Public WriteOnly Property Zoom As Integer
            Set(value As Integer)
                mApp.ActiveSheet.mSheet.SheetView.ZoomScale = value
            End Set
        End Property

        ' True で選択範囲の左上セルの上と左を固定する
        Public Property FreezePanes As Boolean
            Get
                Return mbolFreeze
            End Get
            Set(value As Boolean)
                mbolFreeze = value
                Dim sel As Range = mApp.Selection
                ' Setting False only clears the flag and leaves an earlier freeze in the sheet,
                ' whereas Excel removes the frozen panes.
                If value Then sel.mSheet.mSheet.SheetView.Freeze(sel.mRow1 - 1, sel.mCol1 - 1)
            End Set
        End Property
    End Class

End Namespace

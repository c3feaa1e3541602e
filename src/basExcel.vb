Imports Microsoft.Office.Interop

''' <summary>
''' Formatting helpers that act on the application's current selection, so the caller must select
''' the target range before each call.
''' </summary>
Module basExcel

    '========================================================================================
    '   Excel の定数
    '========================================================================================
    Public Const xlUp As Integer = -4162        'XlDirection.xlUp
    Public Const xlToLeft As Integer = -4159    'XlDirection.xlToLeft
    Public Const xlSolid As Integer = 1         'Constants.xlSolid
    Public Const xlAutomatic As Integer = -4105 'Constants.xlAutomatic

    ''' <summary>
    ''' These private constants are used only by the alignment and border helpers below.
    ''' </summary>
    Private Const xlCenter As Integer = -4108
    Private Const xlContinuous As Integer = 1
    Private Const xlThin As Integer = 2
    Private Const xlMedium As Integer = -4138

    '########################################################################################
    '#  機能  ：列番号（1=A）から列名を取得する  例）34 → "AH"
    '########################################################################################
    Public Function pGetExcelColNo2ColName(ByVal intCol As Integer) As String
        pGetExcelColNo2ColName = ""
        Do While intCol > 0
            ' The value is shifted down by 1 before each step so that 26 gives Z and 27 gives AA;
            ' for 34, (33 Mod 26)=7 gives H, then 33\26=1 gives A, so the result is "AH". Zero or
            ' a negative number gives "".
            pGetExcelColNo2ColName = Chr(Asc("A") + (intCol - 1) Mod 26) & pGetExcelColNo2ColName
            intCol = (intCol - 1) \ 26
        Loop
    End Function

    '########################################################################################
    '#  機能  ：選択範囲の背景色
    '########################################################################################
    Public Sub pDrawBackTitleColorLiteGreen(ByVal xls As Excel.Application)
        ' RGB puts red in the low byte, which is the order the Interior.Color property reads.
        Call mDrawBackColor(xls, RGB(226, 239, 218), 0)
    End Sub

    Public Sub pDrawBackColorGray(ByVal xls As Excel.Application)
        Call mDrawBackColor(xls, RGB(191, 191, 191), 0)
    End Sub

    ' intX：明るさ（TintAndShade、0=そのまま）
    Public Sub pDrawBackColorLiteBlue(ByVal xls As Excel.Application, ByVal intX As Integer)
        ' intX is an Integer widened to the Double dblTint, so this wrapper cannot pass a
        ' fractional tint.
        Call mDrawBackColor(xls, RGB(221, 235, 247), intX)
    End Sub

    Public Sub pDrawBackColorLiteGray(ByVal xls As Excel.Application)
        Call mDrawBackColor(xls, RGB(242, 242, 242), 0)
    End Sub

    Private Sub mDrawBackColor(ByVal xls As Excel.Application, ByVal intColor As Integer, ByVal dblTint As Double)
        ' Selection is typed as Object, so these property names are resolved at run time against
        ' whatever is selected.
        With xls.Selection.Interior
            .Pattern = xlSolid
            .PatternColorIndex = xlAutomatic
            ' Color is set before TintAndShade because the tint adjusts that colour.
            .Color = intColor
            .TintAndShade = dblTint
            .PatternTintAndShade = 0
        End With
    End Sub

    '########################################################################################
    '#  機能  ：選択範囲を中央揃え
    '########################################################################################
    Public Sub pSelectionCenter(ByVal xls As Excel.Application)
        xls.Selection.HorizontalAlignment = xlCenter
    End Sub

    '########################################################################################
    '#  機能  ：選択範囲にオートフィルタ
    '########################################################################################
    Public Sub pSelectionAutoFilter(ByVal xls As Excel.Application)
        ' Called with no arguments on the selection, so it acts on the selected range.
        xls.Selection.AutoFilter()
    End Sub

    '########################################################################################
    '#  機能  ：選択範囲に罫線（外枠と内側）  bol=True:太線
    '########################################################################################
    Public Sub pDrawBoxLine(ByVal xls As Excel.Application, ByVal bol As Boolean)
        With xls.Selection.Borders
            .LineStyle = xlContinuous
            ' Setting the whole Borders collection gives the inner lines the same style and weight
            ' as the outline.
            .Weight = If(bol, xlMedium, xlThin)
        End With
    End Sub

    '########################################################################################
    '#  機能  ：ウィンドウ枠の固定（指定セルの上と左）
    '########################################################################################
    Public Sub pFreezePanes(ByVal xls As Excel.Application, ByVal sheet As Excel.Worksheet, ByVal strCell As String)
        ' Existing panes are cleared first because freezing splits at the active cell: rows above
        ' and columns to the left of strCell become fixed.
        xls.ActiveWindow.FreezePanes = False
        sheet.Range(strCell).Select()
        xls.ActiveWindow.FreezePanes = True
    End Sub

    '########################################################################################
    '#  機能  ：COMオブジェクトの解放（Nothing・COM以外は何もしない）
    '########################################################################################
    Public Sub pReleaseComObject(ByVal obj As Object)
        If obj IsNot Nothing AndAlso System.Runtime.InteropServices.Marshal.IsComObject(obj) Then
            ' ReleaseComObject drops the runtime wrapper's reference, so the caller must not use
            ' obj afterwards.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
        End If
    End Sub

End Module

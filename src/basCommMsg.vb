'=========================================================
' 共通メッセージ・表示文字
'=========================================================
Module basCommMsg

    ''' <summary>一覧のマーク : あり / なし(空白).</summary>
    Public Const pMSG_MARK_ON As String = "○"
    ''' <summary>
    ''' An empty string means unmarked rows show a blank cell, not a symbol.
    ''' </summary>
    Public Const pMSG_MARK_OFF As String = ""

End Module

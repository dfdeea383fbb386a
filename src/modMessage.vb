''' <summary>
''' Holds shared, publicly writable message strings for validation results and one confirmation
''' prompt. The messages cover unregistered brand, staff, purchasing division, product, department
''' and customer group, department handling, and an invalid tax category, plus a continue prompt for
''' a differing brand.
''' </summary>
Module modMessage
    'ブランド有効性チェック
    Public gstrMsg仕入先未登録 As String = ("ブランド 未登録")
    Public gstrMsg担当者未登録 As String = ("担当者 未登録")
    Public gstrMsg店舗未登録 As String = ("仕入事業部 未登録")

    Public gstrMsg商品未登録 As String = ("商品 未登録")
    Public gstrMsg部門未登録 As String = ("部門 未登録")
    Public gstrMsg部門扱い As String = ("部門扱い")

    Public gstrMsg客層未登録 As String = ("客層 未登録")

    Public gstrMsg税区分不正 As String = ("税区分 不正")

    Public gstrMsg仕入先不一致 As String = ("異なるブランドです。 この登録を続行しますか？")
End Module

' One voucher grid row as frmDisMarkupUpdate reads it to recompute discounts, markups and notional amounts.
Public Structure tmpVchGridInfo
    Public ItemName, ItemGroup As String
    Public ItemListPrice, ItemMainQty, ItemNotionalPer, ItemNotionalCalculate As Double
    Public ItemDiscount1, ItemDiscount2, ItemDiscount3, ItemDiscount4, ItemDiscount5 As Double
    Public ItemMarkup1, ItemMarkup2, ItemMarkup3, ItemMarkup4, ItemMarkup5 As Double
    Public DiscStatureCode, MarkStatureCode, MainUnit, AltUnit, SubUnit As Long
End Structure

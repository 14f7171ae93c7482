Partial Public Class frmConfigBundleSale
    Private Enum eVchType
        SaleChallan = InventryVchtype.SaleChallan
    End Enum

    ' The grid columns in the order they are declared (GrdTag_Index is the column count), and the form's
    ' handlers, which carry no Handles clauses.
    Public Sub New()
        InitializeComponent()
        GrdTag_Name = 0 : GrdTag_MRP = 1 : GrdTag_MainQty = 2 : GrdTag_AltQty = 3 : GrdTag_SubQty = 4 : GrdTag_MainUnit = 5 : GrdTag_MainPrice = 6
        GrdTag_AltPrice = 7 : GrdTag_SubPrice = 8 : GrdTag_ListPriceMU = 9 : GrdTag_ListPriceAU = 10 : GrdTag_ListPriceSU = 11 : GrdTag_Discount = 12
        GrdTag_Markup = 13 : GrdTag_GrdPrice = 14 : GrdTag_GrdAmount = 15 : GrdTag_Narration = 16 : GrdTag_Amount = 17 : GrdTag_AltUnit = 18
        GrdTag_SubUnit = 19 : GrdTag_ConFAU = 20 : GrdTag_ConFSU = 21 : GrdTag_ConFTypeAU = 22 : GrdTag_ConFTypeSU = 23 : GrdTag_BundleID = 24
        GrdTag_NotionalPer = 25 : GrdTag_NotionalAmt = 26 : GrdTag_Index = 27
        AddHandler Me.Load, AddressOf frmConfigBundle_Load
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
        AddHandler KpGridW1.RowColKeyPress, AddressOf KpGridW1_RowColKeyPress
        AddHandler ListMaster.Text_KeyDown, AddressOf ListMaster_Text_KeyDown
        AddHandler txtNumber.Text_KeyDown, AddressOf txtNumber_Text_KeyDown
    End Sub

    ' Rows of MasterBundle (working rows of FormID and item line ItemGridSrno with bundle line GridSN, or with
    ' LotUID = Lot from the books when Lot is given) into the grid from row 0, as the form shows them.
    Private Sub FillFromMasterBundle(ByVal Rs As ADODB.Recordset)
        Dim i As Integer = 0
        Do While Not Rs.EOF And i < KpGridW1.Grid.RowCount
            Dim R As DataGridViewRow = KpGridW1.Grid.Rows(i)
            Dim N = Function(F As String) Val(Rs.Fields(F).Value & "")
            R.Cells(GrdTag_Name).Value = C_MS.MasterCode2Name(CLng(N("GridItemCode")))
            R.Cells(GrdTag_MRP).Value = KPCurrencyFormat(N("GrdTag_MRP"), 2)
            R.Cells(GrdTag_MainQty).Value = KPQuantityFormat(N("MainQty"), ConfInventoryVij.QtyDecimal)
            R.Cells(GrdTag_AltQty).Value = KPQuantityFormat(N("AltQty"), ConfInventoryVij.AltQtyDecimal)
            R.Cells(GrdTag_SubQty).Value = KPQuantityFormat(N("SubQty"), ConfInventoryVij.SubUnitDecimal)
            R.Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(CLng(N("MainUnit")))
            R.Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(CLng(N("AltUnit")))
            R.Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(CLng(N("SubUnit")))
            R.Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(N("MainPrice"), 2)
            R.Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(N("AltPrice"), 2)
            R.Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(N("SubPrice"), 2)
            R.Cells(GrdTag_ConFAU).Value = KPQuantityFormat(N("ConFAU"), ConfInventoryVij.AltQtyDecimal)
            R.Cells(GrdTag_ConFSU).Value = KPQuantityFormat(N("ConFSU"), ConfInventoryVij.SubUnitDecimal)
            Dim M As String = R.Cells(GrdTag_MainUnit).Value, A As String = R.Cells(GrdTag_AltUnit).Value, S As String = R.Cells(GrdTag_SubUnit).Value
            R.Cells(GrdTag_ConFTypeAU).Value = If(N("ConFTypeAU") = 0, A & "/" & M, M & "/" & A)
            R.Cells(GrdTag_ConFTypeSU).Value = Choose(CInt(N("ConFTypeSU")) + 1, S & "/" & A, A & "/" & S, S & "/" & M, M & "/" & S)
            R.Cells(GrdTag_ListPriceMU).Value = KPCurrencyFormat(N("ListPriceMU"), 2)
            R.Cells(GrdTag_ListPriceAU).Value = KPCurrencyFormat(N("ListPriceAU"), 2)
            R.Cells(GrdTag_ListPriceSU).Value = KPCurrencyFormat(N("ListPriceSU"), 2)
            R.Cells(GrdTag_Discount).Value = KPCurrencyFormat(N("Discount"), 2)
            R.Cells(GrdTag_Markup).Value = KPCurrencyFormat(N("Markup"), 2)
            R.Cells(GrdTag_BundleID).Value = Rs.Fields("LotUID").Value & ""
            R.Cells(GrdTag_NotionalPer).Value = KPCurrencyFormat(N("NotionalPer"), 2)
            R.Cells(GrdTag_NotionalAmt).Value = KPCurrencyFormat(N("NotionalAmt"), 2)
            R.Cells(GrdTag_GrdPrice).Value = KPCurrencyFormat(N("GrdTag_GrdPrice"), 2)
            R.Cells(GrdTag_GrdAmount).Value = KPCurrencyFormat(N("GrdTag_GrdAmount"), 2)
            R.Cells(GrdTag_Amount).Value = KPCurrencyFormat(N("MainPrice") * N("MainQty"), 2)
            R.Cells(GrdTag_Narration).Value = Rs.Fields("GrdTag_Narration").Value & ""
            i += 1
            Rs.MoveNext()
        Loop
    End Sub

    Private Sub LoadGridModify(ByVal GridSN As Integer)
        FillFromMasterBundle(GlobalConstant.KP_Query("Select * From MasterBundle where FormID = ? and VchItemSrno = ? and GridSN = ? order by SrNo", 2, FormID, ItemGridSrno, GridSN))
    End Sub

    ' A bundle sold by its lot UID starts from the components it was made up of (the books' MasterBundle rows of
    ' that LotUID on the voucher that first carried it), when this line has none of its own yet.
    Private Sub LoadGridForLotUID()
        If Len(Trim(LotUID & "")) = 0 OrElse Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Name).Value & "") > 0 Then Exit Sub
        FillFromMasterBundle(GlobalConstant.KP_Query("Select * From MasterBundle where LotUID = ? and vchcode = (Select min(vchcode) From MasterBundle where LotUID = ? and vchcode <> ?) order by SrNo", 1, LotUID, LotUID, tmpVchCode))
        RecalculateGrid()
    End Sub

    ' A BOM component's quantity (F4MainQty) into the current row, worked through as an entered main quantity.
    Private Sub F4Setting(Optional ByVal F4MainQty As Double = 1)
        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(F4MainQty, ConfInventoryVij.QtyDecimal)
        GridCellEditCalculate(GrdTag_MainQty)
        RecalculateGrid()
    End Sub
End Class

' Job work in / out options (feature-option screen). The caller passes the side and the switches
' the options depend on; OK writes the side's settings into GlobalConstant.ConfInventoryVij.
Public Class frmConfigJobWork
    Inherits Form
    Public tempJobworktype As Boolean ' True job work in (sale side), False job work out (purchase side)
    ''' <summary>
    ''' tempSaleOrder adds the Job Order flag on the in side, tempPurcOrder adds it on the out side,
    ''' and tempMarkup adds the job charges list. All three must be set before the form loads.
    ''' </summary>
    Public tempSaleOrder, tempPurcOrder, tempMarkup As Boolean
    Private Det As ValueType ' boxed copy of the side's settings, edited by field name (ValueType, not Object, so VB does not copy the box on each use)
    ''' <summary>
    ''' Field-name prefix of the chosen side, "EnableJobWorkIn_" or "EnableJobWorkOut_", so one flag
    ''' list serves both structures.
    ''' </summary>
    Private Pre As String
    ''' <summary>
    ''' Keyed by field name, and Save writes each box back to the field of that name. Dictionary.Add
    ''' throws on a repeated key, so each field may be added only once.
    ''' </summary>
    Private ReadOnly Checks As New Dictionary(Of String, CheckBox)
    Private cboChargesFrom, cboOrderPrice, cboConsolidate As ComboBox
    Private txtDefaultItem As TextBox

    ''' <summary>
    ''' Reads a public field by name through reflection. If a name is missing from the structure,
    ''' GetField returns Nothing and the call fails, so every name here must match a field exactly.
    ''' </summary>
    Private Function Value(Field As String) As Object
        Return Det.GetType().GetField(Field).GetValue(Det)
    End Function
    Private Sub AddFlag(Field As String, Caption As String)
        Checks.Add(Field, AddYesNo(Me, Caption, CBool(Value(Field))))
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        If tempJobworktype Then
            Det = GlobalConstant.ConfInventoryVij.udtInvJobworkInDet : Pre = "EnableJobWorkIn_"
            ' The job order flags are named without the side prefix, unlike the rest.
            If tempSaleOrder Then AddFlag("EnableJobOrderIn", "Enable Job Order")
            AddFlag(Pre & "Sale", "Enable Job Work Billing (Sale)")
            AddFlag(Pre & "EnableBillRefForMR", "Bill Reference for Material Received")
            AddFlag(Pre & "RestrictJOModificationAfterSale", "Don't allow Job Order Modification after Sale")
        Else
            Det = GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet : Pre = "EnableJobWorkOut_"
            If tempPurcOrder Then AddFlag("EnableJobOrderOut", "Enable Job Order")
            AddFlag(Pre & "Purchase", "Enable Job Work Billing (Purchase)")
            AddFlag("EnableJobWorkOutDirectTransfer", "Direct Transfer of Material to Job Worker")
            AddFlag(Pre & "EnablePurcRefForMR", "Purchase Reference for Material Received")
            AddFlag(Pre & "JobTranfQty", "Job Transfer Quantity")
            AddFlag(Pre & "RestrictJOModificationAfterPurc", "Don't allow Job Order Modification after Purchase")
        End If
        ' These shared flags exist on both structures under their side's prefix, for example
        ' "EnableJobWorkIn_TrackFinishGoods".
        AddFlag(Pre & "TrackFinishGoods", "Track Finished Goods")
        AddFlag(Pre & "TrackPorcessWiseOutPut", "Track Process-wise Output")
        AddFlag(Pre & "MaintainWastage", "Maintain Wastage")
        AddFlag(Pre & "EnablePendingOrderItemWise", "Show Pending Orders Item-wise")
        AddFlag(Pre & "ShowPendingOrderTillVchDate", "Show Pending Orders till Voucher Date")
        AddFlag(Pre & "RestrictSalesChallanWOOrder", "Don't allow Challan without Order")
        AddFlag(Pre & "AutoCreateAdjOrdReference", "Auto-create Order Adjustment Reference")
        ' Job charges come from one of the five markups of the order line (0 none); markup only.
        If tempMarkup Then cboChargesFrom = AddList(Me, "Pick Job Charges from", {"None", "Markup 1", "Markup 2", "Markup 3", "Markup 4", "Markup 5"}, CInt(Value(Pre & "PickChargesFrom")))
        ' The stored Double is used as the list index; AddList falls back to the first entry when
        ' it is out of range.
        cboOrderPrice = AddList(Me, "Price while Picking Orders", {"Automatic (Default)", "Always from Order", "Always from Pricing Mode"}, CInt(Value(Pre & "PickingOrderPrice")))
        cboConsolidate = AddList(Me, "Picking of Orders", {"As it is", "Consolidate", "References Based"}, CInt(Value(Pre & "ConsolidatePickingOrders")))
        ' A stored item code above zero is shown as the item's name; zero shows an empty box.
        txtDefaultItem = AddText(Me, "Default Item", If(CDbl(Value(Pre & "DefaultItem")) > 0, GlobalConstant.C_MS.MasterCode2Name(Value(Pre & "DefaultItem")), ""))
        ' The buttons go below every control added so far and set the dialog's size, so this call
        ' must follow the last row.
        AddButtons(Me, If(tempJobworktype, "Job Work In Configuration", "Job Work Out Configuration"), AddressOf Save)
        MyBase.OnLoad(e)
    End Sub

    Private Sub Save(sender As Object, e As EventArgs)
        Dim T As Type = Det.GetType()
        For Each Flag In Checks
            ' SetValue changes the boxed copy in place, so all edits gather in Det; nothing
            ' reaches the global configuration until the assignment below.
            T.GetField(Flag.Key).SetValue(Det, Flag.Value.Checked)
        Next
        ' Without the markup list, the field is reset to 0 (none).
        T.GetField(Pre & "PickChargesFrom").SetValue(Det, If(cboChargesFrom Is Nothing, 0.0, CDbl(cboChargesFrom.SelectedIndex)))
        T.GetField(Pre & "PickingOrderPrice").SetValue(Det, CDbl(cboOrderPrice.SelectedIndex))
        T.GetField(Pre & "ConsolidatePickingOrders").SetValue(Det, CDbl(cboConsolidate.SelectedIndex))
        ' The typed name is turned back into a code using master type 6, the Item master in
        ' ConstMasters; blank text stores 0.
        T.GetField(Pre & "DefaultItem").SetValue(Det, CDbl(If(Trim(txtDefaultItem.Text) = "", 0, GlobalConstant.C_MS.MasterName2Code(Trim(txtDefaultItem.Text), 6, 0))))
        If tempJobworktype Then
            ' Only OK reaches this point, so Cancel leaves the global structure as it was.
            GlobalConstant.ConfInventoryVij.udtInvJobworkInDet = CType(Det, ConfigurationInfo.udtInvJobworkInDetInfo)
        Else
            GlobalConstant.ConfInventoryVij.udtInvJobworkOutDet = CType(Det, ConfigurationInfo.udtInvJobworkOutDetInfo)
        End If
        Close()
    End Sub
End Class

' How item price, discount or markup is picked in sale and purchase vouchers. The caller sets
' PriceModeType ("ItemPrice", "ItemDiscount", "ItemMarkup") and the captions before ShowDialog.
Public Class frmConfigPriceMode
    Inherits Form
    Public PriceModeType As String = "ItemPrice"
    ''' <summary>
    ''' The caller sets this label's text, which also becomes the dialog's title at load.
    ''' </summary>
    Public lblTitle As New Label With {.Left = 16, .Top = 10, .Width = 420, .Font = New Font("Tahoma", 10, FontStyle.Bold)}
    Public GroupBox1 As New GroupBox With {.Left = 16, .Top = 36, .Width = 420, .Height = 126}
    Public GroupBox2 As New GroupBox With {.Left = 16, .Top = 168, .Width = 420, .Height = 126}
    ''' <summary>
    ''' The four buttons of each side share one GroupBox, so checking one clears the other three of
    ''' that side.
    ''' </summary>
    Public SaleDefItemMaster, SaleSamePartySameItem, SaleAnyPartySameItem, SalePartyItemWise As RadioButton
    Public PurDefItemMaster, PurSamePartySameItem, PurAnyPartySameItem, PurPartyItemWise As RadioButton

    Public Sub New()
        ' Builds four buttons stacked 25 px apart inside the box. Only the first gets its caption
        ' here, so the caller sets the other three.
        Dim Modes = Function(Box As GroupBox) As RadioButton()
                        Dim R(3) As RadioButton
                        For i As Integer = 0 To 3
                            R(i) = New RadioButton With {.Left = 12, .Top = 20 + i * 25, .Width = 396}
                            Box.Controls.Add(R(i))
                        Next
                        R(0).Text = "Default from Item Master"
                        Return R
                    End Function
        Dim S = Modes(GroupBox1), P = Modes(GroupBox2)
        SaleDefItemMaster = S(0) : SaleSamePartySameItem = S(1) : SaleAnyPartySameItem = S(2) : SalePartyItemWise = S(3)
        PurDefItemMaster = P(0) : PurSamePartySameItem = P(1) : PurAnyPartySameItem = P(2) : PurPartyItemWise = P(3)
        Controls.AddRange(New Control() {lblTitle, GroupBox1, GroupBox2})
    End Sub

    ' The settings of the chosen kind (boxed) and the word in their field names.
    Private Function Settings(ByRef Word As String) As ValueType
        ' Any value other than "ItemDiscount" or "ItemMarkup" falls back to the price settings.
        Select Case PriceModeType
            Case "ItemDiscount" : Word = "Disc" : Return GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet
            Case "ItemMarkup" : Word = "Markup" : Return GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet
            Case Else : Word = "Price" : Return GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet
        End Select
    End Function
    Private Function Pairs(Word As String) As Dictionary(Of String, RadioButton)
        ' For example, Word "Disc" gives field names such as "SaleDiscMode_PartyItemWise" and
        ' "PurDiscMode_DefItemMaster".
        Return New Dictionary(Of String, RadioButton) From {
            {"Sale" & Word & "Mode_DefItemMaster", SaleDefItemMaster}, {"Sale" & Word & "Mode_SamePartySameItem", SaleSamePartySameItem},
            {"Sale" & Word & "Mode_AnyPartySameItem", SaleAnyPartySameItem}, {"Sale" & Word & "Mode_PartyItemWise", SalePartyItemWise},
            {"Pur" & Word & "Mode_DefItemMaster", PurDefItemMaster}, {"Pur" & Word & "Mode_SamePartySameItem", PurSamePartySameItem},
            {"Pur" & Word & "Mode_AnyPartySameItem", PurAnyPartySameItem}, {"Pur" & Word & "Mode_PartyItemWise", PurPartyItemWise}}
    End Function

    Protected Overrides Sub OnLoad(e As EventArgs)
        Dim Word As String = ""
        Dim Det As ValueType = Settings(Word)
        For Each Pair In Pairs(Word)
            Pair.Value.Checked = CBool(Det.GetType().GetField(Pair.Key).GetValue(Det))
        Next
        ' If no other mode is set, the item master default is checked, so each side always shows
        ' one choice.
        If Not (SaleSamePartySameItem.Checked Or SaleAnyPartySameItem.Checked Or SalePartyItemWise.Checked) Then SaleDefItemMaster.Checked = True
        If Not (PurSamePartySameItem.Checked Or PurAnyPartySameItem.Checked Or PurPartyItemWise.Checked) Then PurDefItemMaster.Checked = True
        ' NextTop finds GroupBox2 ending at 294, so the buttons sit at 306 and the client area is
        ' 342 high.
        AddButtons(Me, lblTitle.Text, AddressOf Save)
        MyBase.OnLoad(e)
    End Sub

    Private Sub Save(sender As Object, e As EventArgs)
        Dim Word As String = ""
        ' Save takes a fresh boxed copy of the current global settings, sets all eight fields from
        ' the buttons, and assigns the whole structure back according to Word.
        Dim Det As ValueType = Settings(Word)
        For Each Pair In Pairs(Word)
            Det.GetType().GetField(Pair.Key).SetValue(Det, Pair.Value.Checked)
        Next
        Select Case Word
            Case "Disc" : GlobalConstant.ConfInventoryVij.udtInvDiscountConfigDet = CType(Det, ConfigurationInfo.udtInvDiscountConfigDetInfo)
            Case "Markup" : GlobalConstant.ConfInventoryVij.udtInvMarkupConfigDet = CType(Det, ConfigurationInfo.udtInvMarkupConfigDetInfo)
            Case Else : GlobalConstant.ConfInventoryVij.udtInvPriceModeConfigDet = CType(Det, ConfigurationInfo.udtInvPriceModeConfigDetInfo)
        End Select
        Close()
    End Sub
End Class

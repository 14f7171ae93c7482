' Prepares the drop-down list when the inner text box gets focus. Unless a child of this control
' already carries either drop-down name, it moves LBI onto the active form, in that form's
' coordinates, with LBA just below it. It then resets entry flags held here and on GlobalConstant
' and CompInfo, and raises Text_GotFocus. Only after subscribers have run does it read the lock
' state, colour the box and pick one fetch call from myListLoadType, so a subscriber can still
' change the lock, the list kind or the text. Each fetch gets LBI.ListBox1, the current text and a
' key string, and some also get a number.
Imports CybeVia.GlobalConstant
Partial Public Class KPListBoxText
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Focus handler for the inner text box. It places the drop-down pieces LBI and LBA under this
    ''' control on the active form, resets the entry flags and raises Text_GotFocus. It fills
    ''' LBI.ListBox1 for the current myListLoadType when the box is unlocked, and shows it when the
    ''' box is empty. A locked box gets no list load here.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Taken by a click, whose caret would undo the selection below (TextBox1_MouseDown selects again).
        ClickFocus = Control.MouseButtons <> MouseButtons.None
        ' The loop ends the whole handler when a direct child of this control already has one of
        ' the two drop-down names. Those are the names given to LBI and LBA further down, so the
        ' strings here and there have to stay equal. Only Me.Controls is searched, not the
        ' children of those children, and the form that LBI and LBA are moved to is not searched
        ' at all.
        For Each ctrl As Control In Me.Controls
            ' String.Contains is an ordinal, case-sensitive substring test. A child named
            ' "OldListBoxInfo" therefore also stops the handler, while one named "listboxinfo"
            ' does not.
            If ctrl.Name.Contains("ListBoxInfo") Then
                ' Leaving here skips everything below. ClickFocus has already been written, but
                ' the lists are not moved, no flag is reset, Text_GotFocus is not raised and the
                ' box keeps its previous colours and selection.
                Exit Sub
            ElseIf ctrl.Name.Contains("ListBoxAddress") Then
                ' This is the same early exit for the address list's name. The first matching
                ' child decides, and either name is enough on its own.
                Exit Sub
            End If
        Next
        ' Form.ActiveForm is the application's currently active form, or Nothing when none of its
        ' forms is active. It is read once and used twice: as the frame for the coordinate
        ' conversion and as the new parent of both lists. Both lists therefore land on whichever
        ' form is active at this moment.
        Dim frm As Form = Form.ActiveForm


        ' LBI is hidden before it is moved and given a new parent. It is therefore not drawn at
        ' its old place, or over the new form, while its Top, Left, parent and width are still
        ' changing.
        LBI.Visible = False
        ' Me.Location is measured in this control's own parent, while LBI is placed on the form,
        ' so the location is converted to the form's client coordinates first. Example: a box at
        ' form Y = 100 with a height of 20 puts the top of LBI at 122, two pixels below the box's
        ' bottom edge. With no active form the location is used as it is.
        Dim pos As Point = Me.Location
        ' Nested example for the X side: this box sits at (10, 20) inside a panel whose client
        ' area starts at (50, 80) of the form. Mapping the point to the screen through the panel
        ' and back through the form gives pos = (60, 100), so LBI.Left becomes 60. Using
        ' Me.Location unconverted would put LBI at X 10 of the form, off by the panel's offset.
        If frm IsNot Nothing AndAlso Me.Parent IsNot Nothing Then pos = frm.PointToClient(Me.Parent.PointToScreen(Me.Location))
        LBI.Top = pos.Y + Me.Size.Height + 2
        ' The left edges are aligned with this control. Together with the width copied just below,
        ' this makes LBI span the same horizontal range as the box above it.
        LBI.Left = pos.X
        ' The early-exit loop searches for this name. Renaming LBI here without changing that test
        ' stops the loop from recognising it.
        LBI.Name = "ListBoxInfo"
        ' Setting Parent moves LBI into the form's Controls collection, so the Top and Left just
        ' set are read in the form's client coordinates. When frm is Nothing, the assignment
        ' detaches LBI from whatever held it. It then stays on no form until a later focus, with
        ' an active form, gives it a parent again.
        LBI.Parent = frm
        ' Z-order is kept per parent collection, so this call only works after the Parent
        ' assignment. It puts LBI in front of the form's other controls, so the drop-down draws
        ' over the fields under this control instead of behind them.
        LBI.BringToFront()
        ' The width is copied from this control on every focus, before SetListWidths can run in
        ' the empty-box branch. A box resized since its last focus therefore gets a list of its
        ' new width: a box 180 pixels wide gives LBI a width of 180 at this point.
        LBI.Width = Me.Width
        ' LBI is hidden again after the Parent and BringToFront changes. The only place this
        ' handler shows it is the empty-box branch further down, so on every other path the list
        ' stays hidden while it is filled.
        LBI.Visible = False
        ' The list's Text is cleared on every focus that gets this far, so an entry left over from
        ' a previous field does not carry into this one. The non-empty branch below is the only
        ' place where it receives the box's current text.
        LBI.ListBox1.Text = ""
        ' LBA is hidden before being moved, for the same reason as LBI. Unlike LBI, it is never
        ' made visible anywhere in this handler; it is only positioned.
        LBA.Visible = False
        ' LBA's top is tied to LBI's bottom and overlaps it by two pixels. Example: LBI.Top 122
        ' and LBI.Height 150 give LBA.Top = 122 + 150 - 2 = 270. The height is read only now, so
        ' this handler does not move LBA again if LBI's height changes later.
        LBA.Top = LBI.Top + LBI.Height - 2
        ' LBA shares LBI's left edge, but its width is not set here, so it keeps whatever width it
        ' already had.
        LBA.Left = pos.X
        ' This is the second name the early-exit loop looks for. The string here and the one in
        ' that test must be kept in step.
        LBA.Name = "ListBoxAddress"
        ' LBA goes on the same form as LBI, so both are measured in the same client coordinates.
        ' With no active form, LBA is detached as well.
        LBA.Parent = frm
        ' LBA is brought to the front after LBI, so it sits above LBI in the form's z-order and
        ' covers LBI where the two overlap by two pixels.
        LBA.BringToFront()
        ' LBA leaves this handler hidden on every path.
        LBA.Visible = False
        ' ValidTextbox is reset to False before Text_GotFocus is raised. A subscriber therefore
        ' always sees False at the start of a focus that got past the early exit.
        ValidTextbox = False
        ' EnterkeyForDllProcess is held on GlobalConstant, not on this control, so clearing it
        ' affects every reader in the program, not only this box. Each focus that reaches this
        ' point sets it to False, whatever value another control left in it.
        GlobalConstant.EnterkeyForDllProcess = False

        ' EnterKey_GridList sits on CompInfo and, like the flag above, is cleared for all its
        ' readers on each focus that gets past the early exit.
        CompInfo.EnterKey_GridList = False
        ' The property and the enum share the name TextListValid; Me. names the property, and the
        ' right-hand side is the enum member. The value is set to ValidTrue before the event, so a
        ' Text_GotFocus subscriber can still mark the entry otherwise.
        Me.TextListValid = TextListValid.ValidTrue
        ' The sender and e of TextBox1's GotFocus are forwarded unchanged, so subscribers receive
        ' the inner TextBox1 as sender, not this control. The event fires after placement and the
        ' flag resets, but before the lock test, the colours and the list load. Anything a
        ' subscriber sets in TextListLocked, myListLoadType, mySeries, TextGridListName or
        ' TextBox1.Text therefore shapes the rest of this handler.
        RaiseEvent Text_GotFocus(sender, e)

        ' The fore colour is reset to black on both paths, so only the background colour set next
        ' tells a locked box from an open one.
        TextBox1.ForeColor = Color.Black
        ' TextListLocked is read only now, after Text_GotFocus, and only LockTrue counts as
        ' locked. Any other value takes the editing path, with its list load.
        If Me.TextListLocked = TextListLocked.LockTrue Then
            ' A red background marks the locked state.
            TextBox1.BackColor = Color.Red
            ' On a locked box the text is not selected. The selection start moves to the first
            ' character, and the closing SelectAll is never reached, because it lies inside the
            ' unlocked branch.
            TextBox1.SelectionStart = 0
        Else
            ' CompInfo.refreshTest is cleared only on the editing path; a locked focus leaves it
            ' as it was.
            CompInfo.refreshTest = False
            ' Taken from the keyboard, the box is typed over, as a Windows text box is.
            TextBox1.SelectAll()
            ' A silver background marks a box open for editing, against red for a locked one.
            TextBox1.BackColor = Color.Silver
            ' The list is shown only for an empty box. Len returns 0 for Nothing as well as for a
            ' zero-length string.
            If Len(TextBox1.Text) = 0 Then
                ' For AccountSearchKey and ContactSearchKey, an empty box does not show LBI or
                ' call SetListWidths and FillMasterInfo. It still falls through to the Select below, so the list is
                ' filled but left hidden.
                If myListLoadType <> ListLoadType.AccountSearchKey And myListLoadType <> ListLoadType.ContactSearchKey Then

                    ' LBI is made visible before SetListWidths, FillMasterInfo and the fetch in
                    ' the Select below. For an empty box it is therefore already on screen while
                    ' the list is being filled.
                    LBI.Visible = True
                    LBI.Visible = True
                    ' SetListWidths and FillMasterInfo run only for an unlocked, empty box whose
                    ' kind is neither search key. A box that already has text skips both on this
                    ' focus and keeps whatever widths the list had before.
                    SetListWidths()
                    ' FillMasterInfo runs after SetListWidths and before the Select, so whatever
                    ' it does is done before LBI.ListBox1 is loaded for myListLoadType.
                    FillMasterInfo()
                End If

            Else
                ' The box already has text: the list is loaded hidden, with that entry highlighted,
                ' so that typing over the value opens it.
                LBI.ListBox1.Text = TextBox1.Text
            End If


            ' This is reached only when the box is unlocked; the TextBox1.Text passed to every
            ' fetch below is the entry to highlight. A kind with no Case loads nothing, although
            ' LBI may already be visible from the branch above. Each key string is passed exactly
            ' as written and has to match what the fetch routine expects; most keys equal the enum
            ' member name.
            Select Case myListLoadType

                ' CountryLoad and the Country case just below both send the key "Country", but to
                ' different routines: fetchListLoad here and fetchListFY there. The routine is
                ' chosen by the enum member, not by the key, so switching a box between the two
                ' members changes which loader runs even though the key stays the same.
                Case ListLoadType.CountryLoad
                    fetchListLoad(LBI.ListBox1, TextBox1.Text, "Country")
                ' StateLoad pairs with the State case further down in the same way: both send the
                ' key "State", with fetchListLoad here and fetchListFY there.
                Case ListLoadType.StateLoad
                    fetchListLoad(LBI.ListBox1, TextBox1.Text, "State")
                ' Example: with myListLoadType = Country and "Spain" in the box, this runs
                ' fetchListFY(LBI.ListBox1, "Spain", "Country") and leaves LBI hidden, because a
                ' non-empty box never reaches the branch that shows it.
                Case ListLoadType.Country
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Country")

                ' The print format kinds all call fetchListFY with three arguments. Other cases
                ' supply a fourth and fifth, so those parameters are Optional, and here they are
                ' left to their defaults.
                Case ListLoadType.PrintFormatPurchase
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchase")
                Case ListLoadType.PrintFormatStockTransfer
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatStockTransfer")
                Case ListLoadType.PrintFormatProduction
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatProduction")
                Case ListLoadType.PrintFormatSale
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatSale")
                Case ListLoadType.PrintFormatPurchaseReturn
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseReturn")
                Case ListLoadType.PrintFormatSaleReturn
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatSaleReturn")
                Case ListLoadType.PrintFormatMaterialReceipt
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatMaterialReceipt")
                Case ListLoadType.PrintFormatUnassemble
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatUnassemble")
                ' The key keeps the member's spelling "Staock" character for character. Changing
                ' either the member or the string on its own would send the fetch a different key
                ' for this kind.
                Case ListLoadType.PrintFormatStaockJournal
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatStaockJournal")
                Case ListLoadType.PrintFormatMaterialIssue
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatMaterialIssue")
                Case ListLoadType.PrintFormatSaleOrder
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatSaleOrder")
                Case ListLoadType.PrintFormatPurchaseOrder
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseOrder")
                Case ListLoadType.PrintFormatReceipt
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatReceipt")
                Case ListLoadType.PrintFormatDrNote
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatDrNote")
                Case ListLoadType.PrintFormatCrNote
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatCrNote")
                Case ListLoadType.PrintFormatPurchaseQuotation
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseQuotation")
                Case ListLoadType.PrintFormatGatePassIN
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatGatePassIN")
                Case ListLoadType.PrintFormatIndent
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatIndent")
                Case ListLoadType.PrintFormatPurchaseRequisition
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseRequisition")
                Case ListLoadType.PrintFormatPackingList
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPackingList")
                ' This key writes "PStk" with a capital S, while the stock verification kinds
                ' further down write "Pstk". Each key follows its own enum member and is passed
                ' exactly as written.
                Case ListLoadType.PrintFormatPStk_Verification
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPStk_Verification")
                Case ListLoadType.PrintFormatContra
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatContra")
                ' This print format key writes "JOURNAL" in capitals; the Journal_OF kinds further
                ' down write "Journal".
                Case ListLoadType.PrintFormatJOURNAL
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatJOURNAL")

                ' The print format block continues here after a blank line. The blank lines inside
                ' the Select only separate groups on the page; each Case still tests one member.
                Case ListLoadType.PrintFormatPayment
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPayment")
                Case ListLoadType.PrintFormatSaleQuotation
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatSaleQuotation")
                Case ListLoadType.PrintFormatGatePassOut
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatGatePassOut")
                Case ListLoadType.PrintFormatWorkOrder
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatWorkOrder")
                Case ListLoadType.PrintFormatQCMaterialIn
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatQCMaterialIn")
                Case ListLoadType.PrintFormatQCMaterialOut
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatQCMaterialOut")
                ' This print format key says "OpenSalesOrder", while the field kinds below use
                ' "Open_Sale_Order". The two families are separate keys sent to the same routine.
                Case ListLoadType.PrintFormatOpenSalesOrder
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatOpenSalesOrder")
                Case ListLoadType.PrintFormatOpenPurchaseOrder
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatOpenPurchaseOrder")

                ' The Acc block repeats each of the 31 print format kinds above with an Acc
                ' suffix, in the same order, each through fetchListFY with three arguments. A
                ' print format kind added to one block has no Acc twin, or the reverse, unless a
                ' Case is added to both.
                Case ListLoadType.PrintFormatPurchaseAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseAcc")
                Case ListLoadType.PrintFormatStockTransferAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatStockTransferAcc")
                Case ListLoadType.PrintFormatProductionAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatProductionAcc")
                Case ListLoadType.PrintFormatSaleAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatSaleAcc")
                Case ListLoadType.PrintFormatPurchaseReturnAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseReturnAcc")
                Case ListLoadType.PrintFormatSaleReturnAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatSaleReturnAcc")
                Case ListLoadType.PrintFormatMaterialReceiptAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatMaterialReceiptAcc")
                Case ListLoadType.PrintFormatUnassembleAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatUnassembleAcc")
                ' The Acc twin of the "Staock" key carries the same spelling, with the suffix
                ' added.
                Case ListLoadType.PrintFormatStaockJournalAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatStaockJournalAcc")
                Case ListLoadType.PrintFormatMaterialIssueAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatMaterialIssueAcc")
                Case ListLoadType.PrintFormatSaleOrderAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatSaleOrderAcc")
                Case ListLoadType.PrintFormatPurchaseOrderAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseOrderAcc")
                Case ListLoadType.PrintFormatReceiptAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatReceiptAcc")
                Case ListLoadType.PrintFormatDrNoteAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatDrNoteAcc")
                Case ListLoadType.PrintFormatCrNoteAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatCrNoteAcc")
                Case ListLoadType.PrintFormatPurchaseQuotationAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseQuotationAcc")
                Case ListLoadType.PrintFormatGatePassINAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatGatePassINAcc")
                Case ListLoadType.PrintFormatIndentAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatIndentAcc")
                Case ListLoadType.PrintFormatPurchaseRequisitionAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPurchaseRequisitionAcc")
                Case ListLoadType.PrintFormatPackingListAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPackingListAcc")
                Case ListLoadType.PrintFormatPStk_VerificationAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPStk_VerificationAcc")
                Case ListLoadType.PrintFormatContraAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatContraAcc")
                Case ListLoadType.PrintFormatJOURNALAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatJOURNALAcc")

                Case ListLoadType.PrintFormatPaymentAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatPaymentAcc")
                Case ListLoadType.PrintFormatSaleQuotationAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatSaleQuotationAcc")
                Case ListLoadType.PrintFormatGatePassOutAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatGatePassOutAcc")
                Case ListLoadType.PrintFormatWorkOrderAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatWorkOrderAcc")
                Case ListLoadType.PrintFormatQCMaterialInAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatQCMaterialInAcc")
                Case ListLoadType.PrintFormatQCMaterialOutAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatQCMaterialOutAcc")
                Case ListLoadType.PrintFormatOpenSalesOrderAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatOpenSalesOrderAcc")
                Case ListLoadType.PrintFormatOpenPurchaseOrderAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "PrintFormatOpenPurchaseOrderAcc")
                ' Transport and CostofProduction follow the plain three-argument fetchListFY
                ' pattern, with no number added.
                Case ListLoadType.Transport
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Transport")
                Case ListLoadType.CostofProduction
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "CostofProduction")
                ' State is the fetchListFY partner of StateLoad above: both pass "State", but they
                ' reach different routines.
                Case ListLoadType.State
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "State")

                Case ListLoadType.UserNames
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "UserNames")
                Case ListLoadType.City
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "City")

                Case ListLoadType.TradeType
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "TradeType")

                Case ListLoadType.Department
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Department")
                Case ListLoadType.MiscBankAccount
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MiscBankAccount")

                ' SalesMan and SalesMan1 to SalesMan3 are four separate kinds with four separate
                ' keys. The digit reaches the fetch only inside the key string, since no extra
                ' argument is passed.
                Case ListLoadType.SalesMan
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SalesMan")
                Case ListLoadType.SalesMan1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SalesMan1")
                Case ListLoadType.SalesMan2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SalesMan2")
                Case ListLoadType.SalesMan3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SalesMan3")

                ' DealerType does not use fetchListFY. It goes to fetchListGSTUnitFY, the routine
                ' UnitGST also uses, while AccDealerType further down goes to fetchListAccDealer.
                ' Example: a DealerType box holding "R" calls fetchListGSTUnitFY(LBI.ListBox1,
                ' "R", "DealerType").
                Case ListLoadType.DealerType
                    fetchListGSTUnitFY(LBI.ListBox1, TextBox1.Text, "DealerType")
                ' Item is the only kind whose routine depends on another member of this control.
                ' In Visual Basic, comparing a string with "" is also True when the string is
                ' Nothing, so an unset TextGridListName takes the fetchListFY branch, just like an
                ' empty one.
                Case ListLoadType.Item
                    If TextGridListName = "" Then

                        ' With no grid list name, Item loads like any other kind, with the box's
                        ' text as the second argument.
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Item")
                    Else
                        ' With a grid list name, LoadNextListGrid_Item receives TextGridListName
                        ' where the other calls put TextBox1.Text, so the box's current text is
                        ' not passed to it. Example: TextGridListName = "G1" calls
                        ' LoadNextListGrid_Item(LBI.ListBox1, "G1", "Item").
                        GlobalConstant.LoadNextListGrid_Item(LBI.ListBox1, TextGridListName, "Item")
                    End If

                ' ItemDiscount, ItemMarkup and ItemBundle are separate kinds with their own keys,
                ' all loaded through fetchListFY.
                Case ListLoadType.ItemDiscount
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ItemDiscount")
                Case ListLoadType.ItemMarkup
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ItemMarkup")
                Case ListLoadType.ItemBundle
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ItemBundle")
                ' Currency and Currency_BaseHide are two kinds with two keys; the second key
                ' carries its suffix to the fetch unchanged.
                Case ListLoadType.Currency
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Currency")
                Case ListLoadType.Currency_BaseHide
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Currency_BaseHide")
                Case ListLoadType.ItemGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ItemGrp")
                Case ListLoadType.AccUdrStkGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccUdrStkGrp")
                Case ListLoadType.AccWOStkGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccWOStkGrp")
                Case ListLoadType.TaxCategory
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "TaxCategory")
                Case ListLoadType.Bin
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Bin")
                Case ListLoadType.SerialStructureName
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialStructureName")
                ' BinAllocateMC skips the fourth argument and fills the fifth with
                ' CInt(ListBinMC_CodeAllocate), read at the moment of focus, so that value has to
                ' be in place before the box is entered. CInt rounds halves to the even integer,
                ' so a Double 2.5 would pass 2 and 3.5 would pass 4. It throws when the value
                ' cannot be converted to an Integer.
                Case ListLoadType.BinAllocateMC

                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BinAllocateMC", , CInt(ListBinMC_CodeAllocate))
                ' Account and AccountDepr follow the three-argument pattern with their own keys.
                Case ListLoadType.Account
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Account")
                Case ListLoadType.AccountDepr
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccountDepr")
                ' AccountSearchKey is reached for an empty box as well, because the branch above
                ' only skipped showing LBI and the two setup calls. The list is then filled with
                ' "" as the entry and stays hidden. With text present, it is loaded hidden like
                ' any other kind.
                Case ListLoadType.AccountSearchKey
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccountSearchKey")
                ' ContactSearchKey behaves the same way as AccountSearchKey: its list is filled on
                ' every unlocked focus and never shown by this handler.
                Case ListLoadType.ContactSearchKey
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ContactSearchKey")
                Case ListLoadType.AccountSalePurchase
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccountSalePurchase")
                Case ListLoadType.AccountSalePurGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccountSalePurGrp")
                Case ListLoadType.BankCashAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BankCashAcc")
                Case ListLoadType.RevenueGrpAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "RevenueGrpAcc")

                Case ListLoadType.BankCashVchAcc
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BankCashVchAcc")
                Case ListLoadType.AccountSundryDrCr
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccountSundryDrCr")
                Case ListLoadType.AccountingVchPartyList
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccountingVchPartyList")

                Case ListLoadType.TDSDutiesTaxesAccount
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "TDSDutiesTaxesAccount")

                ' AccountGrp and RepAccountGrp are separate keys sent to the same routine.
                Case ListLoadType.AccountGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccountGrp")
                Case ListLoadType.RepAccountGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "RepAccountGrp")


                ' There are twenty BatchDescription kinds, numbered 1 to 20 with an underscore
                ' before the number. The number reaches the fetch only inside the key, since no
                ' extra argument is passed.
                Case ListLoadType.BatchDescription_1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_1")
                Case ListLoadType.BatchDescription_2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_2")
                Case ListLoadType.BatchDescription_3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_3")
                Case ListLoadType.BatchDescription_4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_4")
                Case ListLoadType.BatchDescription_5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_5")
                Case ListLoadType.BatchDescription_6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_6")
                Case ListLoadType.BatchDescription_7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_7")
                Case ListLoadType.BatchDescription_8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_8")
                Case ListLoadType.BatchDescription_9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_9")
                Case ListLoadType.BatchDescription_10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_10")
                Case ListLoadType.BatchDescription_11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_11")
                Case ListLoadType.BatchDescription_12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_12")
                Case ListLoadType.BatchDescription_13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_13")
                Case ListLoadType.BatchDescription_14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_14")
                Case ListLoadType.BatchDescription_15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_15")
                Case ListLoadType.BatchDescription_16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_16")
                Case ListLoadType.BatchDescription_17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_17")
                Case ListLoadType.BatchDescription_18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_18")
                Case ListLoadType.BatchDescription_19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_19")
                Case ListLoadType.BatchDescription_20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BatchDescription_20")

                ' The SerialDescription kinds mirror the batch block: twenty members numbered 1 to
                ' 20, each through fetchListFY with three arguments.
                Case ListLoadType.SerialDescription_1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_1")
                Case ListLoadType.SerialDescription_2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_2")
                Case ListLoadType.SerialDescription_3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_3")
                Case ListLoadType.SerialDescription_4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_4")
                Case ListLoadType.SerialDescription_5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_5")
                Case ListLoadType.SerialDescription_6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_6")
                Case ListLoadType.SerialDescription_7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_7")
                Case ListLoadType.SerialDescription_8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_8")
                Case ListLoadType.SerialDescription_9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_9")
                Case ListLoadType.SerialDescription_10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_10")
                Case ListLoadType.SerialDescription_11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_11")
                Case ListLoadType.SerialDescription_12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_12")
                Case ListLoadType.SerialDescription_13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_13")
                Case ListLoadType.SerialDescription_14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_14")
                Case ListLoadType.SerialDescription_15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_15")
                Case ListLoadType.SerialDescription_16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_16")
                Case ListLoadType.SerialDescription_17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_17")
                Case ListLoadType.SerialDescription_18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_18")
                Case ListLoadType.SerialDescription_19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_19")
                Case ListLoadType.SerialDescription_20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "SerialDescription_20")

                ' Parameter1 to Parameter5 all pass the same fifth argument,
                ' CInt(ListParameterGrpCode_CodeAllocate), so the five kinds differ only by key.
                ' The number comes from ListParameterGrpCode_CodeAllocate as it stands when the
                ' box gets focus. CInt rounds halves to even and throws if the value cannot be
                ' made an Integer.
                Case ListLoadType.Parameter1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Parameter1", , CInt(ListParameterGrpCode_CodeAllocate))
                Case ListLoadType.Parameter2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Parameter2", , CInt(ListParameterGrpCode_CodeAllocate))
                Case ListLoadType.Parameter3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Parameter3", , CInt(ListParameterGrpCode_CodeAllocate))
                Case ListLoadType.Parameter4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Parameter4", , CInt(ListParameterGrpCode_CodeAllocate))
                Case ListLoadType.Parameter5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Parameter5", , CInt(ListParameterGrpCode_CodeAllocate))

                ' The F4 kinds go through fetchListFY_F4, a routine no case outside this group
                ' uses, with keys that begin with "F4".
                Case ListLoadType.F4Trasport_GRNo
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Trasport_GRNo")
                ' PurchaseGSTDescription is one of the keys that differs from its member. The enum
                ' member has no "F4" prefix, but the string sent is "F4PurchaseGSTDescription", so
                ' renaming the member leaves the key untouched.
                Case ListLoadType.PurchaseGSTDescription
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4PurchaseGSTDescription")
                Case ListLoadType.F4Trasport_Pin
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Trasport_Pin")
                Case ListLoadType.F4Trasport_Station
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Trasport_Station")
                Case ListLoadType.F4Trasport_Vechileno
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Trasport_Vechileno")

                ' Twenty F4Description kinds, 1 to 20, each go through fetchListFY_F4 with their
                ' own numbered key.
                Case ListLoadType.F4Description_1
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_1")
                Case ListLoadType.F4Description_2
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_2")
                Case ListLoadType.F4Description_3
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_3")
                Case ListLoadType.F4Description_4
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_4")
                Case ListLoadType.F4Description_5
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_5")
                Case ListLoadType.F4Description_6
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_6")
                Case ListLoadType.F4Description_7
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_7")
                Case ListLoadType.F4Description_8
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_8")
                Case ListLoadType.F4Description_9
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_9")
                Case ListLoadType.F4Description_10
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_10")
                Case ListLoadType.F4Description_11
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_11")
                Case ListLoadType.F4Description_12
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_12")
                Case ListLoadType.F4Description_13
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_13")
                Case ListLoadType.F4Description_14
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_14")
                Case ListLoadType.F4Description_15
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_15")
                Case ListLoadType.F4Description_16
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_16")
                Case ListLoadType.F4Description_17
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_17")
                Case ListLoadType.F4Description_18
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_18")
                Case ListLoadType.F4Description_19
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_19")
                Case ListLoadType.F4Description_20
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4Description_20")

                ' Three F4AddFeild kinds, with keys spelled exactly as the members, also go
                ' through fetchListFY_F4.
                Case ListLoadType.F4AddFeild_1
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4AddFeild_1")
                Case ListLoadType.F4AddFeild_2
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4AddFeild_2")
                Case ListLoadType.F4AddFeild_3
                    fetchListFY_F4(LBI.ListBox1, TextBox1.Text, "F4AddFeild_3")


                ' MC and MC_WithCurrStk take three arguments; the two BinMC kinds below add a
                ' number.
                Case ListLoadType.MC
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC")
                Case ListLoadType.MC_WithCurrStk
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_WithCurrStk")
                ' BinMC_WithCurrStk passes the same CInt(ListBinMC_CodeAllocate) as BinAllocateMC,
                ' so the three bin kinds all depend on that one value being set before focus.
                Case ListLoadType.BinMC_WithCurrStk
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BinMC_WithCurrStk", , CInt(ListBinMC_CodeAllocate))
                ' The "Empty" variant differs from the case above only in its key; the number
                ' passed is identical.
                Case ListLoadType.BinMC_WithCurrStkEmpty
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BinMC_WithCurrStkEmpty", , CInt(ListBinMC_CodeAllocate))


                ' RefGrp and MCGrp use fetchListFY with their own keys.
                Case ListLoadType.RefGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "RefGrp")
                Case ListLoadType.MCGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MCGrp")


                ' TDS_TCS keeps its underscore in the key.
                Case ListLoadType.TDS_TCS
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "TDS_TCS")

                ' VchSeriesGroup is a plain keyed load. It does not take a number from mySeries
                ' the way the Series and AllSeries cases at the end do.
                Case ListLoadType.VchSeriesGroup
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "VchSeriesGroup")

                ' Worker, WorkerGroup and Machine follow the three-argument fetchListFY pattern.
                Case ListLoadType.Worker
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Worker")
                Case ListLoadType.WorkerGroup
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "WorkerGroup")
                Case ListLoadType.Machine
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Machine")

                ' Contact and ContactGrp are plain keyed loads. ContactSearchKey, handled earlier,
                ' is the contact kind that is kept hidden on an empty box.
                Case ListLoadType.Contact
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contact")
                Case ListLoadType.ContactGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ContactGrp")
                ' ChequeFormatName, DiscountStruct and MarkupStruct follow the same three-argument
                ' pattern.
                Case ListLoadType.ChequeFormatName
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ChequeFormatName")
                Case ListLoadType.DiscountStruct
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "DiscountStruct")
                Case ListLoadType.MarkupStruct
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MarkupStruct")

                ' Purc_Type and Sale_Type keep their underscores in the keys.
                Case ListLoadType.Purc_Type
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purc_Type")
                Case ListLoadType.Sale_Type
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Type")
                ' UnitGST goes to fetchListGSTUnitFY, the routine DealerType also uses, while Unit
                ' and UnitCover just below use fetchListFY.
                Case ListLoadType.UnitGST
                    fetchListGSTUnitFY(LBI.ListBox1, TextBox1.Text, "UnitGST")

                ' Unit and UnitCover are two kinds with separate keys, both loaded through
                ' fetchListFY.
                Case ListLoadType.Unit
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unit")
                Case ListLoadType.UnitCover
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "UnitCover")

                ' BSundry and BSundry_CostOfProd are separate keys loaded through fetchListFY.
                Case ListLoadType.BSundry
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BSundry")
                Case ListLoadType.BSundry_CostOfProd
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BSundry_CostOfProd")


                ' BOM, ProcessMaster, ProcessCategory and ProcessBOM are four plain keyed loads.
                Case ListLoadType.BOM
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BOM")
                Case ListLoadType.ProcessMaster
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ProcessMaster")

                Case ListLoadType.ProcessCategory
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ProcessCategory")
                Case ListLoadType.ProcessBOM
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ProcessBOM")


                ' TargetAccGrp and BudgetAccGrp load through fetchListFY like the other account
                ' group kinds.
                Case ListLoadType.TargetAccGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "TargetAccGrp")
                Case ListLoadType.BudgetAccGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "BudgetAccGrp")

                    '---------------------cost center----------------------
                Case ListLoadType.CostCenter
                    ' CostCenter and CostCenterGrp are plain keyed loads.
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "CostCenter")
                Case ListLoadType.CostCenterGrp
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "CostCenterGrp")

                ' AccDealerType is the only case that calls fetchListAccDealer; compare
                ' DealerType, which goes to fetchListGSTUnitFY.
                Case ListLoadType.AccDealerType
                    fetchListAccDealer(LBI.ListBox1, TextBox1.Text, "AccDealerType")
                ' The account and item category kinds that follow all use fetchListFY with their
                ' own keys.
                Case ListLoadType.AccCategory

                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccCategory")
                Case ListLoadType.AccCategory1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccCategory1")
                Case ListLoadType.AccCategory2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccCategory2")
                Case ListLoadType.AccGrpCategory
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "AccGrpCategory")

                ' ItemCategoryBoth, ItemCategory1 and ItemCategory2 are three separate kinds,
                ' followed by ItemGrpCategory.
                Case ListLoadType.ItemCategoryBoth
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ItemCategoryBoth")
                Case ListLoadType.ItemCategory1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ItemCategory1")
                Case ListLoadType.ItemCategory2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ItemCategory2")

                Case ListLoadType.ItemGrpCategory
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "ItemGrpCategory")

                ' From here the kinds come in blocks of twenty, OF1 to OF20 for each prefix, each
                ' through fetchListFY with three arguments. A block has no gaps, so a twenty-first
                ' member needs both a new enum member and a new Case here.
                Case ListLoadType.Sale_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF1")
                Case ListLoadType.Sale_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF2")
                Case ListLoadType.Sale_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF3")
                Case ListLoadType.Sale_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF4")
                Case ListLoadType.Sale_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF5")
                Case ListLoadType.Sale_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF6")
                Case ListLoadType.Sale_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF7")
                Case ListLoadType.Sale_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF8")
                Case ListLoadType.Sale_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF9")
                Case ListLoadType.Sale_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF10")
                Case ListLoadType.Sale_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF11")
                Case ListLoadType.Sale_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF12")
                Case ListLoadType.Sale_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF13")
                Case ListLoadType.Sale_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF14")
                Case ListLoadType.Sale_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF15")
                Case ListLoadType.Sale_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF16")
                Case ListLoadType.Sale_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF17")
                Case ListLoadType.Sale_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF18")
                Case ListLoadType.Sale_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF19")
                Case ListLoadType.Sale_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_OF20")

                ' Purchase_OF1 to Purchase_OF20 follow the same shape. Example: Purchase_OF7 with
                ' "A" in the box calls fetchListFY(LBI.ListBox1, "A", "Purchase_OF7"); the digit
                ' in the member name reaches the fetch only as part of the key.
                Case ListLoadType.Purchase_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF1")
                Case ListLoadType.Purchase_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF2")
                Case ListLoadType.Purchase_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF3")
                Case ListLoadType.Purchase_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF4")
                Case ListLoadType.Purchase_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF5")
                Case ListLoadType.Purchase_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF6")
                Case ListLoadType.Purchase_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF7")
                Case ListLoadType.Purchase_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF8")
                Case ListLoadType.Purchase_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF9")
                Case ListLoadType.Purchase_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF10")
                Case ListLoadType.Purchase_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF11")
                Case ListLoadType.Purchase_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF12")
                Case ListLoadType.Purchase_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF13")
                Case ListLoadType.Purchase_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF14")
                Case ListLoadType.Purchase_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF15")
                Case ListLoadType.Purchase_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF16")
                Case ListLoadType.Purchase_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF17")
                Case ListLoadType.Purchase_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF18")
                Case ListLoadType.Purchase_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF19")
                Case ListLoadType.Purchase_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_OF20")

                ' Purchase_Return_OF1 to Purchase_Return_OF20 keep both underscores of the member,
                ' "Purchase_Return_OF", not the "PurchaseReturn" spelling of the print format keys
                ' above.
                Case ListLoadType.Purchase_Return_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF1")
                Case ListLoadType.Purchase_Return_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF2")
                Case ListLoadType.Purchase_Return_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF3")
                Case ListLoadType.Purchase_Return_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF4")
                Case ListLoadType.Purchase_Return_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF5")
                Case ListLoadType.Purchase_Return_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF6")
                Case ListLoadType.Purchase_Return_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF7")
                Case ListLoadType.Purchase_Return_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF8")
                Case ListLoadType.Purchase_Return_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF9")
                Case ListLoadType.Purchase_Return_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF10")
                Case ListLoadType.Purchase_Return_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF11")
                Case ListLoadType.Purchase_Return_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF12")
                Case ListLoadType.Purchase_Return_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF13")
                Case ListLoadType.Purchase_Return_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF14")
                Case ListLoadType.Purchase_Return_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF15")
                Case ListLoadType.Purchase_Return_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF16")
                Case ListLoadType.Purchase_Return_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF17")
                Case ListLoadType.Purchase_Return_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF18")
                Case ListLoadType.Purchase_Return_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF19")
                Case ListLoadType.Purchase_Return_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Return_OF20")


                ' Sale_Return_OF1 to Sale_Return_OF20 are twenty cases in order. Select Case stops
                ' at the first Case that matches, and no member appears twice, so moving a block
                ' within the Select would not change its result.
                Case ListLoadType.Sale_Return_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF1")
                Case ListLoadType.Sale_Return_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF2")
                Case ListLoadType.Sale_Return_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF3")
                Case ListLoadType.Sale_Return_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF4")
                Case ListLoadType.Sale_Return_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF5")
                Case ListLoadType.Sale_Return_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF6")
                Case ListLoadType.Sale_Return_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF7")
                Case ListLoadType.Sale_Return_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF8")
                Case ListLoadType.Sale_Return_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF9")
                Case ListLoadType.Sale_Return_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF10")
                Case ListLoadType.Sale_Return_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF11")
                Case ListLoadType.Sale_Return_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF12")
                Case ListLoadType.Sale_Return_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF13")
                Case ListLoadType.Sale_Return_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF14")
                Case ListLoadType.Sale_Return_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF15")
                Case ListLoadType.Sale_Return_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF16")
                Case ListLoadType.Sale_Return_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF17")
                Case ListLoadType.Sale_Return_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF18")
                Case ListLoadType.Sale_Return_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF19")
                Case ListLoadType.Sale_Return_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Return_OF20")

                ' Receipt_OF1 to Receipt_OF20. Example: Receipt_OF20 on an empty box first shows
                ' LBI and runs SetListWidths and FillMasterInfo, because the empty-box branch
                ' above covers every kind but the two search keys. It then calls
                ' fetchListFY(LBI.ListBox1, "", "Receipt_OF20").
                Case ListLoadType.Receipt_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF1")
                Case ListLoadType.Receipt_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF2")
                Case ListLoadType.Receipt_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF3")
                Case ListLoadType.Receipt_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF4")
                Case ListLoadType.Receipt_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF5")
                Case ListLoadType.Receipt_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF6")
                Case ListLoadType.Receipt_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF7")
                Case ListLoadType.Receipt_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF8")
                Case ListLoadType.Receipt_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF9")
                Case ListLoadType.Receipt_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF10")
                Case ListLoadType.Receipt_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF11")
                Case ListLoadType.Receipt_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF12")
                Case ListLoadType.Receipt_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF13")
                Case ListLoadType.Receipt_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF14")
                Case ListLoadType.Receipt_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF15")
                Case ListLoadType.Receipt_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF16")
                Case ListLoadType.Receipt_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF17")
                Case ListLoadType.Receipt_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF18")
                Case ListLoadType.Receipt_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF19")
                Case ListLoadType.Receipt_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Receipt_OF20")

                ' Acc_Contact1 to Acc_Contact20 have no "OF" in their names, and the keys are
                ' passed exactly as the members read.
                Case ListLoadType.Acc_Contact1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact1")
                Case ListLoadType.Acc_Contact2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact2")
                Case ListLoadType.Acc_Contact3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact3")
                Case ListLoadType.Acc_Contact4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact4")
                Case ListLoadType.Acc_Contact5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact5")
                Case ListLoadType.Acc_Contact6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact6")
                Case ListLoadType.Acc_Contact7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact7")
                Case ListLoadType.Acc_Contact8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact8")
                Case ListLoadType.Acc_Contact9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact9")
                Case ListLoadType.Acc_Contact10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact10")
                Case ListLoadType.Acc_Contact11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact11")
                Case ListLoadType.Acc_Contact12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact12")
                Case ListLoadType.Acc_Contact13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact13")
                Case ListLoadType.Acc_Contact14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact14")
                Case ListLoadType.Acc_Contact15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact15")
                Case ListLoadType.Acc_Contact16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact16")
                Case ListLoadType.Acc_Contact17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact17")
                Case ListLoadType.Acc_Contact18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact18")
                Case ListLoadType.Acc_Contact19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact19")
                Case ListLoadType.Acc_Contact20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_Contact20")

                ' Acc_OF1 to Acc_OF20 make one fetchListFY call each. Acc_Contact and Acc_OF are
                ' separate families of twenty with separate keys.
                Case ListLoadType.Acc_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF1")
                Case ListLoadType.Acc_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF2")
                Case ListLoadType.Acc_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF3")
                Case ListLoadType.Acc_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF4")
                Case ListLoadType.Acc_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF5")
                Case ListLoadType.Acc_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF6")
                Case ListLoadType.Acc_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF7")
                Case ListLoadType.Acc_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF8")
                Case ListLoadType.Acc_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF9")
                Case ListLoadType.Acc_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF10")
                Case ListLoadType.Acc_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF11")
                Case ListLoadType.Acc_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF12")
                Case ListLoadType.Acc_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF13")
                Case ListLoadType.Acc_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF14")
                Case ListLoadType.Acc_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF15")
                Case ListLoadType.Acc_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF16")
                Case ListLoadType.Acc_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF17")
                Case ListLoadType.Acc_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF18")
                Case ListLoadType.Acc_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF19")
                Case ListLoadType.Acc_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Acc_OF20")

                ' Itm_OF1 to Itm_OF20 use the short prefix "Itm" both in the member and in the
                ' key.
                Case ListLoadType.Itm_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF1")
                Case ListLoadType.Itm_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF2")
                Case ListLoadType.Itm_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF3")
                Case ListLoadType.Itm_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF4")
                Case ListLoadType.Itm_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF5")
                Case ListLoadType.Itm_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF6")
                Case ListLoadType.Itm_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF7")
                Case ListLoadType.Itm_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF8")
                Case ListLoadType.Itm_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF9")
                Case ListLoadType.Itm_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF10")
                Case ListLoadType.Itm_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF11")
                Case ListLoadType.Itm_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF12")
                Case ListLoadType.Itm_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF13")
                Case ListLoadType.Itm_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF14")
                Case ListLoadType.Itm_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF15")
                Case ListLoadType.Itm_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF16")
                Case ListLoadType.Itm_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF17")
                Case ListLoadType.Itm_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF18")
                Case ListLoadType.Itm_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF19")
                Case ListLoadType.Itm_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Itm_OF20")

                ' MC_OF1 to MC_OF20 load differently from the MC and BinMC kinds above: no number
                ' is added, only the key is sent.
                Case ListLoadType.MC_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF1")
                Case ListLoadType.MC_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF2")
                Case ListLoadType.MC_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF3")
                Case ListLoadType.MC_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF4")
                Case ListLoadType.MC_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF5")
                Case ListLoadType.MC_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF6")
                Case ListLoadType.MC_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF7")
                Case ListLoadType.MC_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF8")
                Case ListLoadType.MC_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF9")
                Case ListLoadType.MC_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF10")
                Case ListLoadType.MC_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF11")
                Case ListLoadType.MC_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF12")
                Case ListLoadType.MC_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF13")
                Case ListLoadType.MC_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF14")
                Case ListLoadType.MC_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF15")
                Case ListLoadType.MC_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF16")
                Case ListLoadType.MC_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF17")
                Case ListLoadType.MC_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF18")
                Case ListLoadType.MC_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF19")
                Case ListLoadType.MC_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "MC_OF20")

                ' Payment_OF1 to Payment_OF20 pass only their key; the number the Series case uses
                ' for PaymentSeries is not involved here.
                Case ListLoadType.Payment_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF1")
                Case ListLoadType.Payment_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF2")
                Case ListLoadType.Payment_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF3")
                Case ListLoadType.Payment_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF4")
                Case ListLoadType.Payment_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF5")
                Case ListLoadType.Payment_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF6")
                Case ListLoadType.Payment_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF7")
                Case ListLoadType.Payment_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF8")
                Case ListLoadType.Payment_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF9")
                Case ListLoadType.Payment_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF10")
                Case ListLoadType.Payment_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF11")
                Case ListLoadType.Payment_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF12")
                Case ListLoadType.Payment_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF13")
                Case ListLoadType.Payment_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF14")
                Case ListLoadType.Payment_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF15")
                Case ListLoadType.Payment_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF16")
                Case ListLoadType.Payment_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF17")
                Case ListLoadType.Payment_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF18")
                Case ListLoadType.Payment_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF19")
                Case ListLoadType.Payment_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Payment_OF20")


                ' Journal_OF1 to Journal_OF20 write "Journal" in mixed case, unlike the capital
                ' "JOURNAL" of the print format keys.
                Case ListLoadType.Journal_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF1")
                Case ListLoadType.Journal_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF2")
                Case ListLoadType.Journal_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF3")
                Case ListLoadType.Journal_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF4")
                Case ListLoadType.Journal_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF5")
                Case ListLoadType.Journal_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF6")
                Case ListLoadType.Journal_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF7")
                Case ListLoadType.Journal_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF8")
                Case ListLoadType.Journal_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF9")
                Case ListLoadType.Journal_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF10")
                Case ListLoadType.Journal_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF11")
                Case ListLoadType.Journal_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF12")
                Case ListLoadType.Journal_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF13")
                Case ListLoadType.Journal_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF14")
                Case ListLoadType.Journal_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF15")
                Case ListLoadType.Journal_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF16")
                Case ListLoadType.Journal_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF17")
                Case ListLoadType.Journal_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF18")
                Case ListLoadType.Journal_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF19")
                Case ListLoadType.Journal_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Journal_OF20")

                ' Contra_OF1 to Contra_OF20. Example: with "B" in the box, Contra_OF3 calls
                ' fetchListFY(LBI.ListBox1, "B", "Contra_OF3") and leaves LBI hidden, since the
                ' box is not empty.
                Case ListLoadType.Contra_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF1")
                Case ListLoadType.Contra_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF2")
                Case ListLoadType.Contra_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF3")
                Case ListLoadType.Contra_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF4")
                Case ListLoadType.Contra_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF5")
                Case ListLoadType.Contra_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF6")
                Case ListLoadType.Contra_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF7")
                Case ListLoadType.Contra_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF8")
                Case ListLoadType.Contra_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF9")
                Case ListLoadType.Contra_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF10")
                Case ListLoadType.Contra_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF11")
                Case ListLoadType.Contra_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF12")
                Case ListLoadType.Contra_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF13")
                Case ListLoadType.Contra_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF14")
                Case ListLoadType.Contra_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF15")
                Case ListLoadType.Contra_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF16")
                Case ListLoadType.Contra_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF17")
                Case ListLoadType.Contra_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF18")
                Case ListLoadType.Contra_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF19")
                Case ListLoadType.Contra_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Contra_OF20")


                ' Cr_Note_OF1 to Cr_Note_OF20 keep the underscore form "Cr_Note", while the print
                ' format keys above write "CrNote".
                Case ListLoadType.Cr_Note_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF1")
                Case ListLoadType.Cr_Note_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF2")
                Case ListLoadType.Cr_Note_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF3")
                Case ListLoadType.Cr_Note_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF4")
                Case ListLoadType.Cr_Note_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF5")
                Case ListLoadType.Cr_Note_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF6")
                Case ListLoadType.Cr_Note_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF7")
                Case ListLoadType.Cr_Note_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF8")
                Case ListLoadType.Cr_Note_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF9")
                Case ListLoadType.Cr_Note_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF10")
                Case ListLoadType.Cr_Note_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF11")
                Case ListLoadType.Cr_Note_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF12")
                Case ListLoadType.Cr_Note_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF13")
                Case ListLoadType.Cr_Note_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF14")
                Case ListLoadType.Cr_Note_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF15")
                Case ListLoadType.Cr_Note_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF16")
                Case ListLoadType.Cr_Note_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF17")
                Case ListLoadType.Cr_Note_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF18")
                Case ListLoadType.Cr_Note_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF19")
                Case ListLoadType.Cr_Note_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Cr_Note_OF20")

                ' Dr_Note_OF1 to Dr_Note_OF20 likewise use "Dr_Note" here, against "DrNote" in the
                ' print format keys.
                Case ListLoadType.Dr_Note_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF1")
                Case ListLoadType.Dr_Note_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF2")
                Case ListLoadType.Dr_Note_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF3")
                Case ListLoadType.Dr_Note_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF4")
                Case ListLoadType.Dr_Note_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF5")
                Case ListLoadType.Dr_Note_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF6")
                Case ListLoadType.Dr_Note_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF7")
                Case ListLoadType.Dr_Note_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF8")
                Case ListLoadType.Dr_Note_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF9")
                Case ListLoadType.Dr_Note_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF10")
                Case ListLoadType.Dr_Note_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF11")
                Case ListLoadType.Dr_Note_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF12")
                Case ListLoadType.Dr_Note_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF13")
                Case ListLoadType.Dr_Note_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF14")
                Case ListLoadType.Dr_Note_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF15")
                Case ListLoadType.Dr_Note_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF16")
                Case ListLoadType.Dr_Note_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF17")
                Case ListLoadType.Dr_Note_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF18")
                Case ListLoadType.Dr_Note_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF19")
                Case ListLoadType.Dr_Note_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Dr_Note_OF20")

                ' Material_Receipt_OF1 to Material_Receipt_OF20 are twenty cases with the same
                ' three-argument call.
                Case ListLoadType.Material_Receipt_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF1")
                Case ListLoadType.Material_Receipt_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF2")
                Case ListLoadType.Material_Receipt_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF3")
                Case ListLoadType.Material_Receipt_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF4")
                Case ListLoadType.Material_Receipt_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF5")
                Case ListLoadType.Material_Receipt_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF6")
                Case ListLoadType.Material_Receipt_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF7")
                Case ListLoadType.Material_Receipt_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF8")
                Case ListLoadType.Material_Receipt_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF9")
                Case ListLoadType.Material_Receipt_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF10")
                Case ListLoadType.Material_Receipt_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF11")
                Case ListLoadType.Material_Receipt_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF12")
                Case ListLoadType.Material_Receipt_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF13")
                Case ListLoadType.Material_Receipt_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF14")
                Case ListLoadType.Material_Receipt_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF15")
                Case ListLoadType.Material_Receipt_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF16")
                Case ListLoadType.Material_Receipt_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF17")
                Case ListLoadType.Material_Receipt_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF18")
                Case ListLoadType.Material_Receipt_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF19")
                Case ListLoadType.Material_Receipt_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Receipt_OF20")

                ' Material_Issue_OF1 to Material_Issue_OF20 are keyed "Material_Issue", a
                ' different string from the "MaterialIssue" of the print format keys.
                Case ListLoadType.Material_Issue_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF1")
                Case ListLoadType.Material_Issue_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF2")
                Case ListLoadType.Material_Issue_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF3")
                Case ListLoadType.Material_Issue_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF4")
                Case ListLoadType.Material_Issue_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF5")
                Case ListLoadType.Material_Issue_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF6")
                Case ListLoadType.Material_Issue_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF7")
                Case ListLoadType.Material_Issue_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF8")
                Case ListLoadType.Material_Issue_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF9")
                Case ListLoadType.Material_Issue_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF10")
                Case ListLoadType.Material_Issue_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF11")
                Case ListLoadType.Material_Issue_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF12")
                Case ListLoadType.Material_Issue_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF13")
                Case ListLoadType.Material_Issue_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF14")
                Case ListLoadType.Material_Issue_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF15")
                Case ListLoadType.Material_Issue_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF16")
                Case ListLoadType.Material_Issue_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF17")
                Case ListLoadType.Material_Issue_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF18")
                Case ListLoadType.Material_Issue_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF19")
                Case ListLoadType.Material_Issue_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Material_Issue_OF20")

                ' Sale_Order_OF1 to Sale_Order_OF20. The next block, Open_Sale_Order, is a
                ' separate family with its own twenty keys.
                Case ListLoadType.Sale_Order_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF1")
                Case ListLoadType.Sale_Order_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF2")
                Case ListLoadType.Sale_Order_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF3")
                Case ListLoadType.Sale_Order_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF4")
                Case ListLoadType.Sale_Order_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF5")
                Case ListLoadType.Sale_Order_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF6")
                Case ListLoadType.Sale_Order_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF7")
                Case ListLoadType.Sale_Order_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF8")
                Case ListLoadType.Sale_Order_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF9")
                Case ListLoadType.Sale_Order_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF10")
                Case ListLoadType.Sale_Order_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF11")
                Case ListLoadType.Sale_Order_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF12")
                Case ListLoadType.Sale_Order_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF13")
                Case ListLoadType.Sale_Order_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF14")
                Case ListLoadType.Sale_Order_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF15")
                Case ListLoadType.Sale_Order_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF16")
                Case ListLoadType.Sale_Order_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF17")
                Case ListLoadType.Sale_Order_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF18")
                Case ListLoadType.Sale_Order_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF19")
                Case ListLoadType.Sale_Order_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Order_OF20")

                ' Open_Sale_Order_OF1 to Open_Sale_Order_OF20 are keyed "Open_Sale_Order", where
                ' the print format key says "OpenSalesOrder".
                Case ListLoadType.Open_Sale_Order_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF1")
                Case ListLoadType.Open_Sale_Order_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF2")
                Case ListLoadType.Open_Sale_Order_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF3")
                Case ListLoadType.Open_Sale_Order_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF4")
                Case ListLoadType.Open_Sale_Order_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF5")
                Case ListLoadType.Open_Sale_Order_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF6")
                Case ListLoadType.Open_Sale_Order_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF7")
                Case ListLoadType.Open_Sale_Order_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF8")
                Case ListLoadType.Open_Sale_Order_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF9")
                Case ListLoadType.Open_Sale_Order_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF10")
                Case ListLoadType.Open_Sale_Order_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF11")
                Case ListLoadType.Open_Sale_Order_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF12")
                Case ListLoadType.Open_Sale_Order_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF13")
                Case ListLoadType.Open_Sale_Order_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF14")
                Case ListLoadType.Open_Sale_Order_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF15")
                Case ListLoadType.Open_Sale_Order_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF16")
                Case ListLoadType.Open_Sale_Order_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF17")
                Case ListLoadType.Open_Sale_Order_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF18")
                Case ListLoadType.Open_Sale_Order_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF19")
                Case ListLoadType.Open_Sale_Order_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Sale_Order_OF20")

                ' Purchase_Order_OF1 to Purchase_Order_OF20 make three-argument fetchListFY calls
                ' with the member name as key.
                Case ListLoadType.Purchase_Order_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF1")
                Case ListLoadType.Purchase_Order_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF2")
                Case ListLoadType.Purchase_Order_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF3")
                Case ListLoadType.Purchase_Order_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF4")
                Case ListLoadType.Purchase_Order_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF5")
                Case ListLoadType.Purchase_Order_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF6")
                Case ListLoadType.Purchase_Order_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF7")
                Case ListLoadType.Purchase_Order_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF8")
                Case ListLoadType.Purchase_Order_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF9")
                Case ListLoadType.Purchase_Order_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF10")
                Case ListLoadType.Purchase_Order_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF11")
                Case ListLoadType.Purchase_Order_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF12")
                Case ListLoadType.Purchase_Order_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF13")
                Case ListLoadType.Purchase_Order_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF14")
                Case ListLoadType.Purchase_Order_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF15")
                Case ListLoadType.Purchase_Order_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF16")
                Case ListLoadType.Purchase_Order_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF17")
                Case ListLoadType.Purchase_Order_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF18")
                Case ListLoadType.Purchase_Order_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF19")
                Case ListLoadType.Purchase_Order_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Order_OF20")

                ' Open_Purchase_Order_OF1 to Open_Purchase_Order_OF20 have the same shape as the
                ' Open_Sale_Order block.
                Case ListLoadType.Open_Purchase_Order_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF1")
                Case ListLoadType.Open_Purchase_Order_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF2")
                Case ListLoadType.Open_Purchase_Order_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF3")
                Case ListLoadType.Open_Purchase_Order_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF4")
                Case ListLoadType.Open_Purchase_Order_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF5")
                Case ListLoadType.Open_Purchase_Order_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF6")
                Case ListLoadType.Open_Purchase_Order_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF7")
                Case ListLoadType.Open_Purchase_Order_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF8")
                Case ListLoadType.Open_Purchase_Order_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF9")
                Case ListLoadType.Open_Purchase_Order_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF10")
                Case ListLoadType.Open_Purchase_Order_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF11")
                Case ListLoadType.Open_Purchase_Order_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF12")
                Case ListLoadType.Open_Purchase_Order_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF13")
                Case ListLoadType.Open_Purchase_Order_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF14")
                Case ListLoadType.Open_Purchase_Order_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF15")
                Case ListLoadType.Open_Purchase_Order_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF16")
                Case ListLoadType.Open_Purchase_Order_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF17")
                Case ListLoadType.Open_Purchase_Order_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF18")
                Case ListLoadType.Open_Purchase_Order_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF19")
                Case ListLoadType.Open_Purchase_Order_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Open_Purchase_Order_OF20")

                ' Stock_Journal_OF1 to Stock_Journal_OF20 use "Stock" in their keys, while the
                ' print format kinds above use "Staock"; each key is tied only to its own member.
                Case ListLoadType.Stock_Journal_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF1")
                Case ListLoadType.Stock_Journal_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF2")
                Case ListLoadType.Stock_Journal_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF3")
                Case ListLoadType.Stock_Journal_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF4")
                Case ListLoadType.Stock_Journal_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF5")
                Case ListLoadType.Stock_Journal_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF6")
                Case ListLoadType.Stock_Journal_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF7")
                Case ListLoadType.Stock_Journal_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF8")
                Case ListLoadType.Stock_Journal_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF9")
                Case ListLoadType.Stock_Journal_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF10")
                Case ListLoadType.Stock_Journal_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF11")
                Case ListLoadType.Stock_Journal_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF12")
                Case ListLoadType.Stock_Journal_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF13")
                Case ListLoadType.Stock_Journal_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF14")
                Case ListLoadType.Stock_Journal_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF15")
                Case ListLoadType.Stock_Journal_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF16")
                Case ListLoadType.Stock_Journal_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF17")
                Case ListLoadType.Stock_Journal_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF18")
                Case ListLoadType.Stock_Journal_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF19")
                Case ListLoadType.Stock_Journal_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Journal_OF20")

                ' Stock_Transfer_OF1 to Stock_Transfer_OF20. As in every block here, the box's
                ' current text is the second argument, and nothing else from this control is
                ' passed.
                Case ListLoadType.Stock_Transfer_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF1")
                Case ListLoadType.Stock_Transfer_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF2")
                Case ListLoadType.Stock_Transfer_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF3")
                Case ListLoadType.Stock_Transfer_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF4")
                Case ListLoadType.Stock_Transfer_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF5")
                Case ListLoadType.Stock_Transfer_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF6")
                Case ListLoadType.Stock_Transfer_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF7")
                Case ListLoadType.Stock_Transfer_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF8")
                Case ListLoadType.Stock_Transfer_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF9")
                Case ListLoadType.Stock_Transfer_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF10")
                Case ListLoadType.Stock_Transfer_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF11")
                Case ListLoadType.Stock_Transfer_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF12")
                Case ListLoadType.Stock_Transfer_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF13")
                Case ListLoadType.Stock_Transfer_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF14")
                Case ListLoadType.Stock_Transfer_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF15")
                Case ListLoadType.Stock_Transfer_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF16")
                Case ListLoadType.Stock_Transfer_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF17")
                Case ListLoadType.Stock_Transfer_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF18")
                Case ListLoadType.Stock_Transfer_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF19")
                Case ListLoadType.Stock_Transfer_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Stock_Transfer_OF20")

                ' Sale_Quotation_OF1 to Sale_Quotation_OF20. Example: Sale_Quotation_OF12 with "Q"
                ' in the box calls fetchListFY(LBI.ListBox1, "Q", "Sale_Quotation_OF12").
                Case ListLoadType.Sale_Quotation_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF1")
                Case ListLoadType.Sale_Quotation_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF2")
                Case ListLoadType.Sale_Quotation_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF3")
                Case ListLoadType.Sale_Quotation_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF4")
                Case ListLoadType.Sale_Quotation_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF5")
                Case ListLoadType.Sale_Quotation_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF6")
                Case ListLoadType.Sale_Quotation_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF7")
                Case ListLoadType.Sale_Quotation_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF8")
                Case ListLoadType.Sale_Quotation_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF9")
                Case ListLoadType.Sale_Quotation_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF10")
                Case ListLoadType.Sale_Quotation_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF11")
                Case ListLoadType.Sale_Quotation_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF12")
                Case ListLoadType.Sale_Quotation_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF13")
                Case ListLoadType.Sale_Quotation_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF14")
                Case ListLoadType.Sale_Quotation_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF15")
                Case ListLoadType.Sale_Quotation_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF16")
                Case ListLoadType.Sale_Quotation_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF17")
                Case ListLoadType.Sale_Quotation_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF18")
                Case ListLoadType.Sale_Quotation_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF19")
                Case ListLoadType.Sale_Quotation_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Sale_Quotation_OF20")

                ' Purchase_Quotation_OF1 to Purchase_Quotation_OF20 follow the same pattern, one
                ' call each.
                Case ListLoadType.Purchase_Quotation_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF1")
                Case ListLoadType.Purchase_Quotation_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF2")
                Case ListLoadType.Purchase_Quotation_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF3")
                Case ListLoadType.Purchase_Quotation_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF4")
                Case ListLoadType.Purchase_Quotation_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF5")
                Case ListLoadType.Purchase_Quotation_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF6")
                Case ListLoadType.Purchase_Quotation_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF7")
                Case ListLoadType.Purchase_Quotation_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF8")
                Case ListLoadType.Purchase_Quotation_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF9")
                Case ListLoadType.Purchase_Quotation_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF10")
                Case ListLoadType.Purchase_Quotation_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF11")
                Case ListLoadType.Purchase_Quotation_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF12")
                Case ListLoadType.Purchase_Quotation_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF13")
                Case ListLoadType.Purchase_Quotation_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF14")
                Case ListLoadType.Purchase_Quotation_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF15")
                Case ListLoadType.Purchase_Quotation_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF16")
                Case ListLoadType.Purchase_Quotation_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF17")
                Case ListLoadType.Purchase_Quotation_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF18")
                Case ListLoadType.Purchase_Quotation_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF19")
                Case ListLoadType.Purchase_Quotation_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Quotation_OF20")

                ' Work_Order_OF1 to Work_Order_OF20 are keyed "Work_Order", where the print format
                ' key writes "WorkOrder".
                Case ListLoadType.Work_Order_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF1")
                Case ListLoadType.Work_Order_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF2")
                Case ListLoadType.Work_Order_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF3")
                Case ListLoadType.Work_Order_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF4")
                Case ListLoadType.Work_Order_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF5")
                Case ListLoadType.Work_Order_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF6")
                Case ListLoadType.Work_Order_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF7")
                Case ListLoadType.Work_Order_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF8")
                Case ListLoadType.Work_Order_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF9")
                Case ListLoadType.Work_Order_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF10")
                Case ListLoadType.Work_Order_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF11")
                Case ListLoadType.Work_Order_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF12")
                Case ListLoadType.Work_Order_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF13")
                Case ListLoadType.Work_Order_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF14")
                Case ListLoadType.Work_Order_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF15")
                Case ListLoadType.Work_Order_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF16")
                Case ListLoadType.Work_Order_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF17")
                Case ListLoadType.Work_Order_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF18")
                Case ListLoadType.Work_Order_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF19")
                Case ListLoadType.Work_Order_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Work_Order_OF20")

                ' Unassemble_OF1 to Unassemble_OF20 use "Unassemble" in their keys, while the
                ' series type tested at the end is spelled UnAssembleSeries, with a capital A.
                Case ListLoadType.Unassemble_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF1")
                Case ListLoadType.Unassemble_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF2")
                Case ListLoadType.Unassemble_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF3")
                Case ListLoadType.Unassemble_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF4")
                Case ListLoadType.Unassemble_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF5")
                Case ListLoadType.Unassemble_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF6")
                Case ListLoadType.Unassemble_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF7")
                Case ListLoadType.Unassemble_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF8")
                Case ListLoadType.Unassemble_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF9")
                Case ListLoadType.Unassemble_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF10")
                Case ListLoadType.Unassemble_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF11")
                Case ListLoadType.Unassemble_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF12")
                Case ListLoadType.Unassemble_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF13")
                Case ListLoadType.Unassemble_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF14")
                Case ListLoadType.Unassemble_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF15")
                Case ListLoadType.Unassemble_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF16")
                Case ListLoadType.Unassemble_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF17")
                Case ListLoadType.Unassemble_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF18")
                Case ListLoadType.Unassemble_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF19")
                Case ListLoadType.Unassemble_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Unassemble_OF20")

                ' Gate_Pass_Out_OF1 to Gate_Pass_Out_OF20 are keyed "Gate_Pass_Out", where the
                ' print format key writes "GatePassOut".
                Case ListLoadType.Gate_Pass_Out_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF1")
                Case ListLoadType.Gate_Pass_Out_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF2")
                Case ListLoadType.Gate_Pass_Out_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF3")
                Case ListLoadType.Gate_Pass_Out_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF4")
                Case ListLoadType.Gate_Pass_Out_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF5")
                Case ListLoadType.Gate_Pass_Out_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF6")
                Case ListLoadType.Gate_Pass_Out_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF7")
                Case ListLoadType.Gate_Pass_Out_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF8")
                Case ListLoadType.Gate_Pass_Out_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF9")
                Case ListLoadType.Gate_Pass_Out_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF10")
                Case ListLoadType.Gate_Pass_Out_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF11")
                Case ListLoadType.Gate_Pass_Out_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF12")
                Case ListLoadType.Gate_Pass_Out_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF13")
                Case ListLoadType.Gate_Pass_Out_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF14")
                Case ListLoadType.Gate_Pass_Out_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF15")
                Case ListLoadType.Gate_Pass_Out_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF16")
                Case ListLoadType.Gate_Pass_Out_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF17")
                Case ListLoadType.Gate_Pass_Out_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF18")
                Case ListLoadType.Gate_Pass_Out_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF19")
                Case ListLoadType.Gate_Pass_Out_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_Out_OF20")

                ' Gate_Pass_In_OF1 to Gate_Pass_In_OF20 write "In" in mixed case, while the print
                ' format key writes "GatePassIN".
                Case ListLoadType.Gate_Pass_In_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF1")
                Case ListLoadType.Gate_Pass_In_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF2")
                Case ListLoadType.Gate_Pass_In_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF3")
                Case ListLoadType.Gate_Pass_In_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF4")
                Case ListLoadType.Gate_Pass_In_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF5")
                Case ListLoadType.Gate_Pass_In_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF6")
                Case ListLoadType.Gate_Pass_In_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF7")
                Case ListLoadType.Gate_Pass_In_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF8")
                Case ListLoadType.Gate_Pass_In_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF9")
                Case ListLoadType.Gate_Pass_In_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF10")
                Case ListLoadType.Gate_Pass_In_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF11")
                Case ListLoadType.Gate_Pass_In_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF12")
                Case ListLoadType.Gate_Pass_In_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF13")
                Case ListLoadType.Gate_Pass_In_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF14")
                Case ListLoadType.Gate_Pass_In_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF15")
                Case ListLoadType.Gate_Pass_In_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF16")
                Case ListLoadType.Gate_Pass_In_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF17")
                Case ListLoadType.Gate_Pass_In_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF18")
                Case ListLoadType.Gate_Pass_In_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF19")
                Case ListLoadType.Gate_Pass_In_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Gate_Pass_In_OF20")

                ' QC_Material_In_OF1 to QC_Material_In_OF20 have keys with an underscore between
                ' every part.
                Case ListLoadType.QC_Material_In_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF1")
                Case ListLoadType.QC_Material_In_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF2")
                Case ListLoadType.QC_Material_In_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF3")
                Case ListLoadType.QC_Material_In_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF4")
                Case ListLoadType.QC_Material_In_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF5")
                Case ListLoadType.QC_Material_In_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF6")
                Case ListLoadType.QC_Material_In_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF7")
                Case ListLoadType.QC_Material_In_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF8")
                Case ListLoadType.QC_Material_In_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF9")
                Case ListLoadType.QC_Material_In_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF10")
                Case ListLoadType.QC_Material_In_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF11")
                Case ListLoadType.QC_Material_In_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF12")
                Case ListLoadType.QC_Material_In_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF13")
                Case ListLoadType.QC_Material_In_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF14")
                Case ListLoadType.QC_Material_In_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF15")
                Case ListLoadType.QC_Material_In_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF16")
                Case ListLoadType.QC_Material_In_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF17")
                Case ListLoadType.QC_Material_In_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF18")
                Case ListLoadType.QC_Material_In_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF19")
                Case ListLoadType.QC_Material_In_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_In_OF20")

                ' QC_Material_Out_OF1 to QC_Material_Out_OF20 follow the same pattern.
                Case ListLoadType.QC_Material_Out_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF1")
                Case ListLoadType.QC_Material_Out_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF2")
                Case ListLoadType.QC_Material_Out_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF3")
                Case ListLoadType.QC_Material_Out_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF4")
                Case ListLoadType.QC_Material_Out_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF5")
                Case ListLoadType.QC_Material_Out_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF6")
                Case ListLoadType.QC_Material_Out_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF7")
                Case ListLoadType.QC_Material_Out_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF8")
                Case ListLoadType.QC_Material_Out_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF9")
                Case ListLoadType.QC_Material_Out_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF10")
                Case ListLoadType.QC_Material_Out_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF11")
                Case ListLoadType.QC_Material_Out_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF12")
                Case ListLoadType.QC_Material_Out_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF13")
                Case ListLoadType.QC_Material_Out_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF14")
                Case ListLoadType.QC_Material_Out_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF15")
                Case ListLoadType.QC_Material_Out_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF16")
                Case ListLoadType.QC_Material_Out_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF17")
                Case ListLoadType.QC_Material_Out_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF18")
                Case ListLoadType.QC_Material_Out_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF19")
                Case ListLoadType.QC_Material_Out_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "QC_Material_Out_OF20")

                ' Production_OF1 to Production_OF20 pass only their key.
                Case ListLoadType.Production_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF1")
                Case ListLoadType.Production_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF2")
                Case ListLoadType.Production_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF3")
                Case ListLoadType.Production_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF4")
                Case ListLoadType.Production_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF5")
                Case ListLoadType.Production_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF6")
                Case ListLoadType.Production_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF7")
                Case ListLoadType.Production_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF8")
                Case ListLoadType.Production_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF9")
                Case ListLoadType.Production_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF10")
                Case ListLoadType.Production_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF11")
                Case ListLoadType.Production_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF12")
                Case ListLoadType.Production_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF13")
                Case ListLoadType.Production_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF14")
                Case ListLoadType.Production_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF15")
                Case ListLoadType.Production_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF16")
                Case ListLoadType.Production_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF17")
                Case ListLoadType.Production_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF18")
                Case ListLoadType.Production_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF19")
                Case ListLoadType.Production_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Production_OF20")

                ' Pstk_Verification_OF1 to Pstk_Verification_OF20 write "Pstk" with a lower-case
                ' s; the print format keys write "PStk".
                Case ListLoadType.Pstk_Verification_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF1")
                Case ListLoadType.Pstk_Verification_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF2")
                Case ListLoadType.Pstk_Verification_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF3")
                Case ListLoadType.Pstk_Verification_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF4")
                Case ListLoadType.Pstk_Verification_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF5")
                Case ListLoadType.Pstk_Verification_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF6")
                Case ListLoadType.Pstk_Verification_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF7")
                Case ListLoadType.Pstk_Verification_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF8")
                Case ListLoadType.Pstk_Verification_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF9")
                Case ListLoadType.Pstk_Verification_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF10")
                Case ListLoadType.Pstk_Verification_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF11")
                Case ListLoadType.Pstk_Verification_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF12")
                Case ListLoadType.Pstk_Verification_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF13")
                Case ListLoadType.Pstk_Verification_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF14")
                Case ListLoadType.Pstk_Verification_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF15")
                Case ListLoadType.Pstk_Verification_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF16")
                Case ListLoadType.Pstk_Verification_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF17")
                Case ListLoadType.Pstk_Verification_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF18")
                Case ListLoadType.Pstk_Verification_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF19")
                Case ListLoadType.Pstk_Verification_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Pstk_Verification_OF20")

                ' Packing_List_OF1 to Packing_List_OF20 are keyed "Packing_List", where the print
                ' format key writes "PackingList".
                Case ListLoadType.Packing_List_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF1")
                Case ListLoadType.Packing_List_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF2")
                Case ListLoadType.Packing_List_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF3")
                Case ListLoadType.Packing_List_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF4")
                Case ListLoadType.Packing_List_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF5")
                Case ListLoadType.Packing_List_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF6")
                Case ListLoadType.Packing_List_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF7")
                Case ListLoadType.Packing_List_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF8")
                Case ListLoadType.Packing_List_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF9")
                Case ListLoadType.Packing_List_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF10")
                Case ListLoadType.Packing_List_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF11")
                Case ListLoadType.Packing_List_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF12")
                Case ListLoadType.Packing_List_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF13")
                Case ListLoadType.Packing_List_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF14")
                Case ListLoadType.Packing_List_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF15")
                Case ListLoadType.Packing_List_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF16")
                Case ListLoadType.Packing_List_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF17")
                Case ListLoadType.Packing_List_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF18")
                Case ListLoadType.Packing_List_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF19")
                Case ListLoadType.Packing_List_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Packing_List_OF20")

                ' Purchase_Requisition_OF1 to Purchase_Requisition_OF20 follow the same
                ' three-argument call.
                Case ListLoadType.Purchase_Requisition_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF1")
                Case ListLoadType.Purchase_Requisition_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF2")
                Case ListLoadType.Purchase_Requisition_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF3")
                Case ListLoadType.Purchase_Requisition_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF4")
                Case ListLoadType.Purchase_Requisition_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF5")
                Case ListLoadType.Purchase_Requisition_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF6")
                Case ListLoadType.Purchase_Requisition_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF7")
                Case ListLoadType.Purchase_Requisition_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF8")
                Case ListLoadType.Purchase_Requisition_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF9")
                Case ListLoadType.Purchase_Requisition_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF10")
                Case ListLoadType.Purchase_Requisition_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF11")
                Case ListLoadType.Purchase_Requisition_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF12")
                Case ListLoadType.Purchase_Requisition_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF13")
                Case ListLoadType.Purchase_Requisition_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF14")
                Case ListLoadType.Purchase_Requisition_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF15")
                Case ListLoadType.Purchase_Requisition_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF16")
                Case ListLoadType.Purchase_Requisition_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF17")
                Case ListLoadType.Purchase_Requisition_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF18")
                Case ListLoadType.Purchase_Requisition_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF19")
                Case ListLoadType.Purchase_Requisition_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Purchase_Requisition_OF20")

                ' Indent_OF1 to Indent_OF20 are the last block of twenty. After them only the
                ' Series and AllSeries cases remain, the two that take a number chosen from
                ' mySeries.
                Case ListLoadType.Indent_OF1
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF1")
                Case ListLoadType.Indent_OF2
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF2")
                Case ListLoadType.Indent_OF3
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF3")
                Case ListLoadType.Indent_OF4
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF4")
                Case ListLoadType.Indent_OF5
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF5")
                Case ListLoadType.Indent_OF6
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF6")
                Case ListLoadType.Indent_OF7
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF7")
                Case ListLoadType.Indent_OF8
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF8")
                Case ListLoadType.Indent_OF9
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF9")
                Case ListLoadType.Indent_OF10
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF10")
                Case ListLoadType.Indent_OF11
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF11")
                Case ListLoadType.Indent_OF12
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF12")
                Case ListLoadType.Indent_OF13
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF13")
                Case ListLoadType.Indent_OF14
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF14")
                Case ListLoadType.Indent_OF15
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF15")
                Case ListLoadType.Indent_OF16
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF16")
                Case ListLoadType.Indent_OF17
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF17")
                Case ListLoadType.Indent_OF18
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF18")
                Case ListLoadType.Indent_OF19
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF19")
                Case ListLoadType.Indent_OF20
                    fetchListFY(LBI.ListBox1, TextBox1.Text, "Indent_OF20")

                ' Series does not map to a single call. A run of separate If tests on mySeries,
                ' with no ElseIf, picks the fifth argument, a literal number for each series type,
                ' and the key is always "Series". Every test is evaluated, and a mySeries that
                ' matches none of them leaves the list unfilled even though the kind is Series.
                ' Example: mySeries = ContraSeries passes only its own test and calls
                ' fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 15).
                Case ListLoadType.Series

                    ' PaymentSeries passes 19. The numbers are fixed literals, not derived from
                    ' mySeries, so changing the value of an enum member does not change what is
                    ' sent.
                    If mySeries = TextSeriesType.PaymentSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 19)
                    End If
                    ' ContraSeries passes 15, and JournalSeries 16 just below.
                    If mySeries = TextSeriesType.ContraSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 15)
                    End If
                    If mySeries = TextSeriesType.JournalSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 16)
                    End If
                    ' CreditNoteSeries passes 18 and DebitNoteSeries 17; the tests are not written
                    ' in the order of their numbers.
                    If mySeries = TextSeriesType.CreditNoteSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 18)
                    End If
                    If mySeries = TextSeriesType.DebitNoteSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 17)
                    End If
                    ' PurchaseSeries passes 2.
                    If mySeries = TextSeriesType.PurchaseSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 2)
                    End If
                    ' ReceiptSeries passes 14, and SalesSeries 9 after it.
                    If mySeries = TextSeriesType.ReceiptSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 14)
                    End If
                    If mySeries = TextSeriesType.SalesSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 9)
                    End If
                    If mySeries = TextSeriesType.PurchaseSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 2)
                    End If

                    ' MaterialIssueToParty passes 11, and MaterialRecvFromParty 4 below it.
                    If mySeries = TextSeriesType.MaterialIssueToParty Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 11)
                    End If

                    If mySeries = TextSeriesType.MaterialRecvFromParty Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 4)
                    End If
                    ' SaleOrderSeries passes 12.
                    If mySeries = TextSeriesType.SaleOrderSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 12)
                    End If
                    ' The next nine tests pass numbers that fall by one from 34 to 26 in the order
                    ' written: QCMaterialOut 34, QCMaterialIn 33, PurchaseRequisition 32, Indent
                    ' 31, WorkOrder 30, GatePassOut 29, GatePassIn 28, PurchaseQuotation 27,
                    ' SaleQuotation 26.
                    If mySeries = TextSeriesType.QCMaterialOutSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 34)
                    End If
                    If mySeries = TextSeriesType.QCMaterialInSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 33)
                    End If
                    If mySeries = TextSeriesType.PurchaseRequisitionSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 32)
                    End If
                    If mySeries = TextSeriesType.IndentSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 31)
                    End If
                    If mySeries = TextSeriesType.WorkOrderSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 30)
                    End If
                    If mySeries = TextSeriesType.GatePassOutSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 29)
                    End If
                    If mySeries = TextSeriesType.GatePassInSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 28)
                    End If
                    If mySeries = TextSeriesType.PurchaseQuotationSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 27)
                    End If
                    If mySeries = TextSeriesType.SaleQuotationSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 26)
                    End If
                    ' PackingListSeries passes 35, one above the top of that run.
                    If mySeries = TextSeriesType.PackingListSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 35)
                    End If
                    ' The following tests pass SaleReturnSeries 3, StockTransferSeries 5,
                    ' ProductionSeries 6, StockJournalSeries 8 and PurchaseReturnSeries 10.
                    If mySeries = TextSeriesType.SaleReturnSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 3)
                    End If
                    If mySeries = TextSeriesType.StockTransferSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 5)
                    End If
                    If mySeries = TextSeriesType.ProductionSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 6)
                    End If
                    If mySeries = TextSeriesType.StockJournalSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 8)
                    End If
                    If mySeries = TextSeriesType.PurchaseReturnSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 10)
                    End If
                    ' PStkVerificationSeries passes 36, and PurchaseOrderSeries 13 just below.
                    If mySeries = TextSeriesType.PStkVerificationSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 36)
                    End If
                    If mySeries = TextSeriesType.PurchaseOrderSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 13)
                    End If
                    ' JobworkTransferSeries passes 39, the largest number in this chain.
                    If mySeries = TextSeriesType.JobworkTransferSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 39)
                    End If

                    ' UnAssembleSeries passes 7, and its test closes the Series chain.
                    If mySeries = TextSeriesType.UnAssembleSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "Series", , 7)
                    End If

                ' AllSeries uses the same If chain, with the same number for every series type as
                ' Series; only the key changes, to "AllSeries". A series type added to one chain
                ' and not the other loads under one kind and nothing under the other. Example:
                ' mySeries = SalesSeries gives "AllSeries" with 9 here, and "Series" with 9 above.
                Case ListLoadType.AllSeries

                    ' PaymentSeries passes 19, as in the Series chain.
                    If mySeries = TextSeriesType.PaymentSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 19)
                    End If
                    If mySeries = TextSeriesType.ContraSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 15)
                    End If
                    If mySeries = TextSeriesType.JournalSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 16)
                    End If
                    If mySeries = TextSeriesType.CreditNoteSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 18)
                    End If
                    If mySeries = TextSeriesType.DebitNoteSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 17)
                    End If
                    ' PurchaseSeries passes 2 here as well.
                    If mySeries = TextSeriesType.PurchaseSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 2)
                    End If
                    If mySeries = TextSeriesType.ReceiptSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 14)
                    End If
                    If mySeries = TextSeriesType.SalesSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 9)
                    End If
                    If mySeries = TextSeriesType.PurchaseSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 2)
                    End If

                    ' MaterialIssueToParty passes 11 and MaterialRecvFromParty 4, the same numbers
                    ' as in the Series chain.
                    If mySeries = TextSeriesType.MaterialIssueToParty Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 11)
                    End If

                    If mySeries = TextSeriesType.MaterialRecvFromParty Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 4)
                    End If
                    If mySeries = TextSeriesType.SaleOrderSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 12)
                    End If
                    ' The run from QCMaterialOutSeries 34 down to SaleQuotationSeries 26 is
                    ' repeated here unchanged.
                    If mySeries = TextSeriesType.QCMaterialOutSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 34)
                    End If
                    If mySeries = TextSeriesType.QCMaterialInSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 33)
                    End If
                    If mySeries = TextSeriesType.PurchaseRequisitionSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 32)
                    End If
                    If mySeries = TextSeriesType.IndentSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 31)
                    End If
                    If mySeries = TextSeriesType.WorkOrderSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 30)
                    End If
                    If mySeries = TextSeriesType.GatePassOutSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 29)
                    End If
                    If mySeries = TextSeriesType.GatePassInSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 28)
                    End If
                    If mySeries = TextSeriesType.PurchaseQuotationSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 27)
                    End If
                    If mySeries = TextSeriesType.SaleQuotationSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 26)
                    End If
                    If mySeries = TextSeriesType.PackingListSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 35)
                    End If
                    If mySeries = TextSeriesType.SaleReturnSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 3)
                    End If
                    If mySeries = TextSeriesType.StockTransferSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 5)
                    End If
                    If mySeries = TextSeriesType.ProductionSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 6)
                    End If
                    If mySeries = TextSeriesType.StockJournalSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 8)
                    End If
                    If mySeries = TextSeriesType.PurchaseReturnSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 10)
                    End If
                    If mySeries = TextSeriesType.PStkVerificationSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 36)
                    End If
                    If mySeries = TextSeriesType.PurchaseOrderSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 13)
                    End If
                    ' JobworkTransferSeries passes 39 here too.
                    If mySeries = TextSeriesType.JobworkTransferSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 39)
                    End If
                    ' UnAssembleSeries passes 7 and ends the AllSeries chain. After End Select,
                    ' the closing SelectAll runs on every unlocked focus, whichever case ran,
                    ' including when none did.
                    If mySeries = TextSeriesType.UnAssembleSeries Then
                        fetchListFY(LBI.ListBox1, TextBox1.Text, "AllSeries", , 7)
                    End If
            End Select

            ' Selects the text again after the list has been filled.
            TextBox1.SelectAll()


        End If

    End Sub

End Class

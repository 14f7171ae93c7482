' Prepares KPListBox each time its text box takes focus: it resets per-entry flags, raises
' Text_GotFocus, colours the box and, unless the control is locked, fills ListBox1 for the kind
' held in myListLoadType. The steps run in a fixed order. The flag resets and the event come
' first, then the lock check, which can end the handler early, then list visibility, then one load
' chosen by the Select Case, then a final SelectAll. Most kinds go to fetchListFY with a key
' string. fetchListLoad, fetchListGSTUnitFY, fetchListFY_F4, fetchListAccDealer and
' LoadNextListGrid_Item take the rest, and the company country and state kinds read a local Jet
' database directly.
Imports System.Data.SqlClient

Partial Public Class KPListBox
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The declaration has no Handles clause, so the method runs only when AddHandler attaches it
    ''' to TextBox1.GotFocus. sender and e reach Text_GotFocus unchanged. The work falls into two
    ''' parts. The first runs on every entry: the flag resets and the event. The second runs only
    ''' for an unlocked box: the colours, list visibility, the load chosen by myListLoadType and the
    ''' text selection. Nothing returns a value; the results are the state of the fields and of the
    ''' two child controls when the handler ends.
    ''' </summary>
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        ' NewGlobalConstant is reached through its type name, so this member is shared, not held
        ' per control. The focus of any KPListBox clears it, not only this one. It is cleared
        ' before the lock check, so a locked box clears it as well. Any code that set it to True
        ' and still expects True must read it before focus reaches a list box.
        NewGlobalConstant.WaitAsyncControlEnterResponse = False
        ' Debug.Print is compiled in only when DEBUG is defined, so release builds drop this line
        ' entirely. Nothing in the handler may depend on it running or on the text it writes.
        Debug.Print("TextBox1.GotFocus KpListbox ")
        ' Set before the lock check, so a locked box also records that it took focus. Moving this
        ' line below the Exit Sub would leave a stale value whenever a locked box is entered.
        ValidGotFocus = True
        ' Taken by a click, whose caret would undo the selection below (TextBox1_MouseDown selects again).
        ClickFocus = Control.MouseButtons <> MouseButtons.None
        ' ValidTextbox, EnterkeyForDllProcess and EnterKey_GridList are cleared on every entry, so
        ' values left by an earlier visit do not carry over into this one. They are cleared before
        ' RaiseEvent, so any handler of Text_GotFocus already sees them False. That holds on the
        ' locked path too, since the lock check comes later. The order among the three assignments
        ' does not matter, as none reads another.
        ValidTextbox = False
        EnterkeyForDllProcess = False
        EnterKey_GridList = False
        ' TextListValid goes back to ValidTrue on every entry, again before the lock check, so a
        ' locked box leaves the handler with this value too. Later code that lowers it during
        ' editing starts from this known state at each focus.
        Me.TextListValid = CybeVia.TextListValid.ValidTrue
        ' Raised before the lock check and before any loading, so handlers still see ListBox1 with
        ' its old items. TextListLocked, TextBox1.Text, TextGridListName, mySeries and
        ' myListLoadType are all read after the event returns. A handler that changes any of them
        ' therefore changes what the rest of this method does. For example, a handler that sets
        ' myListLoadType to CityFY makes the City Case below run for this entry.
        RaiseEvent Text_GotFocus(sender, e)

        ' ForeColor is reset to black on both paths. Only the background tells a locked box (red)
        ' from an open one (silver), so a colour set elsewhere for validation is replaced here at
        ' each focus.
        TextBox1.ForeColor = Color.Black
        ' A locked box stops here. refreshTest, the visibility logic, the load and both SelectAll
        ' calls are skipped, so ListBox1 keeps whatever items, selection and visibility it had
        ' before. The reset flags and the event above have already taken effect, so a locked box
        ' still runs the shared entry logic.
        If Me.TextListLocked = CybeVia.TextListLocked.LockTrue Then
            TextBox1.BackColor = Color.Red
            ' Only the start of the selection is moved to position 0; its length is not set here.
            ' Setting SelectionStart in Windows Forms keeps the current SelectionLength where the
            ' text allows it.
            TextBox1.SelectionStart = 0
            Exit Sub
        End If
        ' Cleared only on the open path, because the locked path has already left the method. A
        ' locked entry therefore leaves refreshTest with whatever value it held before.
        refreshTest = False
        ' Taken from the keyboard, the box is typed over, as a Windows text box is.
        TextBox1.SelectAll()
        ' Set before the load, so the open colour is already in place if the load takes time or
        ' throws. The locked path never reaches this line, so red and silver never both apply in
        ' one entry.
        TextBox1.BackColor = Color.Silver
        ' The list is shown only when the box is empty. A box that already holds a value hands it
        ' to ListBox1 and loads the list hidden, so that typing over the value opens it.
        If Len(TextBox1.Text) = 0 Then
            ' And, not AndAlso, evaluates both comparisons, which here costs only two enum
            ' compares. With AccountSearchKey or ContactSearchKey, the list is not made visible on
            ' entry even when the box is empty. Their Cases below still load items into it. Any
            ' other load type with an empty box reaches the visibility assignment.
            If myListLoadType <> ListLoadType.AccountSearchKey And myListLoadType <> ListLoadType.ContactSearchKey Then
                ' The list is made visible before the load, so it appears first and then fills
                ' with the items the chosen routine adds. Nothing in this method hides it again.
                ListBox1.Visible = True
                ' MasterListSetting runs only while the control's Height is below 142. A control
                ' 21 high calls it on each entry with an empty box. One that is 142 or higher
                ' skips it. The check is made after the list is shown, so MasterListSetting sees
                ' ListBox1 already visible.
                If Me.Height < 142 Then
                    MasterListSetting()
                End If
            End If
        Else
            ' Setting a ListBox's Text selects the item whose text matches the string among the
            ' items the list holds now. If none matches, the selection stays as it was. The load
            ' below runs after this step, so the selection seen at the end depends on the list it
            ' loads. The Case for CountryCompany and StateCompany, for example, replaces this
            ' selection with its own FindString result.
            ListBox1.Text = TextBox1.Text
        End If

        ' Each load type picks one fetch routine and one key string. The second argument is
        ' TextBox1.Text, whose entry the loaded list highlights. A plain master kind shares the
        ' Case of its FY twin (City with CityFY). A load type with no Case here loads nothing and leaves the list as it was.
        ' Key strings are not checked by the compiler, so each must match exactly what its
        ' routine accepts.
        Select Case myListLoadType
            ' Country and State keep their plain and FY kinds in separate Cases, unlike City or
            ' Item. The plain kinds go through fetchListLoad with four arguments, while CountryFY
            ' and StateFY call fetchListFY with five. The same key string passed to two different
            ' routines does not make the two kinds interchangeable. Merging Country into the
            ' CountryFY Case would change which routine loads the list.
            Case ListLoadType.Country
                fetchListLoad(Me.ListBox1, Me.TextBox1.Text, "Country", 0)

            ' Same call shape as Country: fetchListLoad, the key "State" and 0. StateFY is not
            ' grouped here; it has its own Case further down, which calls fetchListFY with the
            ' same key.
            Case ListLoadType.State
                fetchListLoad(Me.ListBox1, Me.TextBox1.Text, "State", 0)

            ' These are the only kinds whose items are read in this method itself rather than by a
            ' load routine. A new connection is opened and closed at each focus, so the list
            ' reflects the file as it stands at the moment of entry. A change made to the file
            ' between two entries shows at the second one.
            Case ListLoadType.CountryCompany, ListLoadType.StateCompany
                ' The company's own country and state (Create / Edit Company and the registration forms):
                ' Format.dds' countries (DefaultSetting type 1) and states (type 2), the names Create Company accepts.
                Dim Fmt As New ADODB.Connection
                ' My.Application.Info.DirectoryPath is the folder of the running program, so
                ' Format.dds has to sit beside it. The Jet 4.0 OLE DB provider loads only into a
                ' 32-bit process. If Open throws, the exception leaves the handler before
                ' Items.Clear, so the list keeps its earlier items and the closing SelectAll does
                ' not run.
                Fmt.Open("Provider=Microsoft.Jet.OLEDB.4.0;Jet OLEDB:Database Password=YOUR_DB_PASSWORD;Data source = " & My.Application.Info.DirectoryPath & "\Format.dds")
                ' If() picks one of two constant queries that differ only in the mastertype value
                ' compared. DISTINCT with ORDER BY ... asc yields each name once, in ascending
                ' order: stored rows "B", "A", "B" load as "A", "B". Execute returns the recordset
                ' that the loop below walks through to the end.
                Dim Rs As ADODB.Recordset = Fmt.Execute(If(myListLoadType = ListLoadType.StateCompany, "SELECT distinct DefaultName FROM DefaultSetting where mastertype = 2 order by DefaultName asc", "SELECT distinct DefaultName FROM DefaultSetting where mastertype = 1 order by DefaultName asc"))
                ' Cleared only after the query has run, so a query that throws leaves the old
                ' items in place. A query that returns no rows leaves the list empty, with nothing
                ' from an earlier load.
                Me.ListBox1.Items.Clear()
                ' EOF is tested before each read, so an empty recordset adds nothing and the loop
                ' body never runs. MoveNext at the end of the body is what moves the loop forward.
                ' Without it, the first row would be added again on every pass and the loop would
                ' never end.
                Do While Not Rs.EOF
                    ' Concatenating with "" turns the field value into a String. A null
                    ' DefaultName is stored as an empty entry rather than as a DBNull object, and
                    ' the list holds strings only.
                    Me.ListBox1.Items.Add(Rs.Fields("DefaultName").Value & "")
                    Rs.MoveNext()
                Loop
                ' Closed after every row has been copied. ListBox1 holds plain strings, so nothing
                ' in it depends on the connection staying open.
                Fmt.Close()
                ' FindString returns the index of the first item that begins with the text,
                ' ignoring case, or -1 when none does; -1 clears the selection. With items "India"
                ' and "Indonesia", the text "ind" selects index 0, and the text "x" gives -1. This
                ' is a prefix match, whereas the Text assignment above needed the whole string to
                ' match.
                Me.ListBox1.SelectedIndex = Me.ListBox1.FindString(Me.TextBox1.Text)

            ' From here on, most kinds call fetchListFY. Every fetchListFY call in this method
            ' passes 0 as its fourth argument. The fifth is 0 as well, except for the bin,
            ' parameter and series kinds, which pass a code field or a fixed number. CountryFY
            ' shares the key "Country" with the plain kind above, yet reaches a different routine.
            Case ListLoadType.CountryFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Country", 0, 0)

            ' Thirty-one print-format Cases follow. Each pairs an FY kind with its plain twin and
            ' passes the plain enum name as the key, casing included. PrintFormatGatePassIN and
            ' PrintFormatJOURNAL therefore reach the routine exactly as written here. The FY
            ' suffix never reaches the routine, so a plain kind and its FY twin always load the
            ' same list.
            Case ListLoadType.PrintFormatPurchaseFY, ListLoadType.PrintFormatPurchase
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchase", 0, 0)

            ' PrintFormatStockTransfer and its FY twin load one list under the key
            ' "PrintFormatStockTransfer". The object-view kinds for the same documents, further
            ' down, use a different form again: "Stock_Transfer_OF" plus a number.
            Case ListLoadType.PrintFormatStockTransferFY, ListLoadType.PrintFormatStockTransfer
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatStockTransfer", 0, 0)

            Case ListLoadType.PrintFormatProductionFY, ListLoadType.PrintFormatProduction
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatProduction", 0, 0)

            ' Select Case runs only the first Case whose list holds the value, so one kind must
            ' not be listed in two Cases. If it were, the later Case would never run.
            ' PrintFormatSale and PrintFormatSaleReturn are separate kinds with separate keys.
            Case ListLoadType.PrintFormatSaleFY, ListLoadType.PrintFormatSale
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatSale", 0, 0)

            Case ListLoadType.PrintFormatPurchaseReturnFY, ListLoadType.PrintFormatPurchaseReturn
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseReturn", 0, 0)

            Case ListLoadType.PrintFormatSaleReturnFY, ListLoadType.PrintFormatSaleReturn
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatSaleReturn", 0, 0)

            Case ListLoadType.PrintFormatMaterialReceiptFY, ListLoadType.PrintFormatMaterialReceipt
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatMaterialReceipt", 0, 0)

            Case ListLoadType.PrintFormatUnassembleFY, ListLoadType.PrintFormatUnassemble
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatUnassemble", 0, 0)

            ' Both enum names and the key keep the spelling Staock. The key is copied character
            ' for character from the enum name, so renaming one without the other changes what the
            ' routine receives.
            Case ListLoadType.PrintFormatStaockJournalFY, ListLoadType.PrintFormatStaockJournal
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatStaockJournal", 0, 0)

            Case ListLoadType.PrintFormatMaterialIssueFY, ListLoadType.PrintFormatMaterialIssue
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatMaterialIssue", 0, 0)

            Case ListLoadType.PrintFormatSaleOrderFY, ListLoadType.PrintFormatSaleOrder
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatSaleOrder", 0, 0)

            Case ListLoadType.PrintFormatPurchaseOrderFY, ListLoadType.PrintFormatPurchaseOrder
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseOrder", 0, 0)

            Case ListLoadType.PrintFormatReceiptFY, ListLoadType.PrintFormatReceipt
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatReceipt", 0, 0)

            Case ListLoadType.PrintFormatDrNoteFY, ListLoadType.PrintFormatDrNote
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatDrNote", 0, 0)

            Case ListLoadType.PrintFormatCrNoteFY, ListLoadType.PrintFormatCrNote
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatCrNote", 0, 0)

            Case ListLoadType.PrintFormatPurchaseQuotationFY, ListLoadType.PrintFormatPurchaseQuotation
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseQuotation", 0, 0)

            ' The key writes IN in capitals, while the Out variant further down writes GatePassOut
            ' in mixed case. Each key keeps the casing of its own enum name.
            Case ListLoadType.PrintFormatGatePassINFY, ListLoadType.PrintFormatGatePassIN
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatGatePassIN", 0, 0)

            Case ListLoadType.PrintFormatIndentFY, ListLoadType.PrintFormatIndent
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatIndent", 0, 0)

            Case ListLoadType.PrintFormatPurchaseRequisitionFY, ListLoadType.PrintFormatPurchaseRequisition
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseRequisition", 0, 0)

            ' The print-format key writes PackingList as one word. The object-view keys for the
            ' same document, further down, split it as "Packing_List_OF" plus a number.
            Case ListLoadType.PrintFormatPackingListFY, ListLoadType.PrintFormatPackingList
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPackingList", 0, 0)

            ' PStk_Verification keeps its underscore and a capital S in the key. The object-view
            ' keys further down write Pstk_Verification with a lower-case s, so the two families
            ' pass different strings for the same document.
            Case ListLoadType.PrintFormatPStk_VerificationFY, ListLoadType.PrintFormatPStk_Verification
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPStk_Verification", 0, 0)

            Case ListLoadType.PrintFormatContraFY, ListLoadType.PrintFormatContra
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatContra", 0, 0)

            ' JOURNAL is upper case in both enum names and in the key. The object-view keys
            ' further down use Journal in mixed case.
            Case ListLoadType.PrintFormatJOURNALFY, ListLoadType.PrintFormatJOURNAL
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatJOURNAL", 0, 0)

            Case ListLoadType.PrintFormatPaymentFY, ListLoadType.PrintFormatPayment
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPayment", 0, 0)

            Case ListLoadType.PrintFormatSaleQuotationFY, ListLoadType.PrintFormatSaleQuotation
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatSaleQuotation", 0, 0)

            Case ListLoadType.PrintFormatGatePassOutFY, ListLoadType.PrintFormatGatePassOut
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatGatePassOut", 0, 0)

            Case ListLoadType.PrintFormatWorkOrderFY, ListLoadType.PrintFormatWorkOrder
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatWorkOrder", 0, 0)

            Case ListLoadType.PrintFormatQCMaterialInFY, ListLoadType.PrintFormatQCMaterialIn
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatQCMaterialIn", 0, 0)

            Case ListLoadType.PrintFormatQCMaterialOutFY, ListLoadType.PrintFormatQCMaterialOut
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatQCMaterialOut", 0, 0)

            ' This key spells OpenSalesOrder. The object-view keys further down spell
            ' Open_Sale_Order, without the s, so each family keeps its own form.
            Case ListLoadType.PrintFormatOpenSalesOrderFY, ListLoadType.PrintFormatOpenSalesOrder
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatOpenSalesOrder", 0, 0)

            ' This is the last of the plain print formats. The Acc list that follows repeats these
            ' thirty-one documents in the same order.
            Case ListLoadType.PrintFormatOpenPurchaseOrderFY, ListLoadType.PrintFormatOpenPurchaseOrder
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatOpenPurchaseOrder", 0, 0)

            ' Each Acc key is its plain twin with Acc appended: PrintFormatPurchase becomes
            ' PrintFormatPurchaseAcc. The Acc kinds never share a Case with the plain ones, so
            ' myListLoadType alone decides whether a box loads a plain or an Acc print-format
            ' list. As above, each FY kind shares its Case and key with its plain Acc twin.
            Case ListLoadType.PrintFormatPurchaseAccFY, ListLoadType.PrintFormatPurchaseAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseAcc", 0, 0)

            Case ListLoadType.PrintFormatStockTransferAccFY, ListLoadType.PrintFormatStockTransferAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatStockTransferAcc", 0, 0)

            Case ListLoadType.PrintFormatProductionAccFY, ListLoadType.PrintFormatProductionAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatProductionAcc", 0, 0)

            Case ListLoadType.PrintFormatSaleAccFY, ListLoadType.PrintFormatSaleAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatSaleAcc", 0, 0)

            Case ListLoadType.PrintFormatPurchaseReturnAccFY, ListLoadType.PrintFormatPurchaseReturnAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseReturnAcc", 0, 0)

            Case ListLoadType.PrintFormatSaleReturnAccFY, ListLoadType.PrintFormatSaleReturnAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatSaleReturnAcc", 0, 0)

            Case ListLoadType.PrintFormatMaterialReceiptAccFY, ListLoadType.PrintFormatMaterialReceiptAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatMaterialReceiptAcc", 0, 0)

            Case ListLoadType.PrintFormatUnassembleAccFY, ListLoadType.PrintFormatUnassembleAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatUnassembleAcc", 0, 0)

            ' The Staock spelling carries into the Acc key as well, as
            ' "PrintFormatStaockJournalAcc".
            Case ListLoadType.PrintFormatStaockJournalAccFY, ListLoadType.PrintFormatStaockJournalAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatStaockJournalAcc", 0, 0)

            Case ListLoadType.PrintFormatMaterialIssueAccFY, ListLoadType.PrintFormatMaterialIssueAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatMaterialIssueAcc", 0, 0)

            Case ListLoadType.PrintFormatSaleOrderAccFY, ListLoadType.PrintFormatSaleOrderAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatSaleOrderAcc", 0, 0)

            Case ListLoadType.PrintFormatPurchaseOrderAccFY, ListLoadType.PrintFormatPurchaseOrderAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseOrderAcc", 0, 0)

            Case ListLoadType.PrintFormatReceiptAccFY, ListLoadType.PrintFormatReceiptAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatReceiptAcc", 0, 0)

            Case ListLoadType.PrintFormatDrNoteAccFY, ListLoadType.PrintFormatDrNoteAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatDrNoteAcc", 0, 0)

            Case ListLoadType.PrintFormatCrNoteAccFY, ListLoadType.PrintFormatCrNoteAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatCrNoteAcc", 0, 0)

            Case ListLoadType.PrintFormatPurchaseQuotationAccFY, ListLoadType.PrintFormatPurchaseQuotationAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseQuotationAcc", 0, 0)

            Case ListLoadType.PrintFormatGatePassINAccFY, ListLoadType.PrintFormatGatePassINAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatGatePassINAcc", 0, 0)

            Case ListLoadType.PrintFormatIndentAccFY, ListLoadType.PrintFormatIndentAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatIndentAcc", 0, 0)

            Case ListLoadType.PrintFormatPurchaseRequisitionAccFY, ListLoadType.PrintFormatPurchaseRequisitionAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPurchaseRequisitionAcc", 0, 0)

            Case ListLoadType.PrintFormatPackingListAccFY, ListLoadType.PrintFormatPackingListAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPackingListAcc", 0, 0)

            Case ListLoadType.PrintFormatPStk_VerificationAccFY, ListLoadType.PrintFormatPStk_VerificationAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPStk_VerificationAcc", 0, 0)

            Case ListLoadType.PrintFormatContraAccFY, ListLoadType.PrintFormatContraAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatContraAcc", 0, 0)

            ' The JOURNAL part stays in capitals and Acc follows it in mixed case, giving
            ' "PrintFormatJOURNALAcc".
            Case ListLoadType.PrintFormatJOURNALAccFY, ListLoadType.PrintFormatJOURNALAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatJOURNALAcc", 0, 0)

            Case ListLoadType.PrintFormatPaymentAccFY, ListLoadType.PrintFormatPaymentAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatPaymentAcc", 0, 0)

            Case ListLoadType.PrintFormatSaleQuotationAccFY, ListLoadType.PrintFormatSaleQuotationAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatSaleQuotationAcc", 0, 0)

            Case ListLoadType.PrintFormatGatePassOutAccFY, ListLoadType.PrintFormatGatePassOutAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatGatePassOutAcc", 0, 0)

            Case ListLoadType.PrintFormatWorkOrderAccFY, ListLoadType.PrintFormatWorkOrderAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatWorkOrderAcc", 0, 0)

            Case ListLoadType.PrintFormatQCMaterialInAccFY, ListLoadType.PrintFormatQCMaterialInAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatQCMaterialInAcc", 0, 0)

            Case ListLoadType.PrintFormatQCMaterialOutAccFY, ListLoadType.PrintFormatQCMaterialOutAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatQCMaterialOutAcc", 0, 0)

            Case ListLoadType.PrintFormatOpenSalesOrderAccFY, ListLoadType.PrintFormatOpenSalesOrderAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatOpenSalesOrderAcc", 0, 0)

            ' This is the last print-format Case. The master lists that follow mix shared Cases,
            ' single kinds and several renamed keys.
            Case ListLoadType.PrintFormatOpenPurchaseOrderAccFY, ListLoadType.PrintFormatOpenPurchaseOrderAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PrintFormatOpenPurchaseOrderAcc", 0, 0)

            ' Transport is listed alone, with no FY twin in this Select Case, and its key equals
            ' the enum name.
            Case ListLoadType.Transport
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Transport", 0, 0)


            ' Here the key differs from the enum name: CostofProd sends "CostofProduction".
            ' Searching for the enum name alone will not find the key string.
            Case ListLoadType.CostofProd
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "CostofProduction", 0, 0)


            ' This is the FY counterpart of the plain State Case above. It uses the same key,
            ' "State", but a different routine: fetchListFY with five arguments instead of
            ' fetchListLoad with four.
            Case ListLoadType.StateFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "State", 0, 0)

            ' UserNames is listed alone; its key equals the enum name.
            Case ListLoadType.UserNames
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "UserNames", 0, 0)

            ' Unlike Country and State, City goes through fetchListFY whether the kind is plain or
            ' FY, with one key, "City", for both. Splitting this Case would only change the
            ' behaviour if a different routine or key were given to one of the two kinds.
            Case ListLoadType.CityFY, ListLoadType.City
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "City", 0, 0)

            ' TradeType, Department and MiscBankAccount are each listed alone, and each passes its
            ' own enum name as the key.
            Case ListLoadType.TradeType
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "TradeType", 0, 0)

            Case ListLoadType.Department
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Department", 0, 0)

            Case ListLoadType.MiscBankAccount
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MiscBankAccount", 0, 0)

            ' The four salesman Cases pass four distinct keys, "SalesMan" and "SalesMan1" to
            ' "SalesMan3". They are not folded into one Case, so each box loads from its own key.
            Case ListLoadType.SalesMan
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SalesMan", 0, 0)

            Case ListLoadType.SalesMan1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SalesMan1", 0, 0)

            Case ListLoadType.SalesMan2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SalesMan2", 0, 0)

            Case ListLoadType.SalesMan3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SalesMan3", 0, 0)

            ' DealerType, plain or FY, goes to fetchListGSTUnitFY, the routine the UnitGST Case
            ' also uses. That routine takes four arguments and no fifth. Moving a kind between
            ' routines needs its argument list changed as well as the routine name.
            Case ListLoadType.DealerTypeFY, ListLoadType.DealerType
                fetchListGSTUnitFY(Me.ListBox1, Me.TextBox1.Text, "DealerType", 0)

            ' Items take one of two routes. When TextGridListName is empty, the typed text goes to
            ' fetchListFY as for the other masters. Otherwise the grid route below runs.
            Case ListLoadType.ItemFY, ListLoadType.Item
                ' The field is compared as it stands at the moment of focus. A name set after this
                ' point takes effect only at the next entry.
                If TextGridListName = "" Then
                    fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Item", 0, 0)
                Else
                    ' LoadNextListGrid_Item receives TextGridListName where the other routines
                    ' receive TextBox1.Text, so the typed text plays no part in the load on this
                    ' route. The call takes four arguments, the last one 0.
                    LoadNextListGrid_Item(Me.ListBox1, TextGridListName, "Item", 0)
                End If


            ' ItemDiscount and ItemMarkup have no FY twins here. Their keys are distinct from
            ' "DiscountStruct" and "MarkupStruct" further down.
            Case ListLoadType.ItemDiscount
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemDiscount", 0, 0)

            Case ListLoadType.ItemMarkup
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemMarkup", 0, 0)

            ' ItemBundle, ItemPacking and ItemWithoutPacking each pair an FY kind with its plain
            ' twin and pass the plain name as the key.
            Case ListLoadType.ItemBundleFY, ListLoadType.ItemBundle
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemBundle", 0, 0)

            Case ListLoadType.ItemPackingFY, ListLoadType.ItemPacking
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemPacking", 0, 0)

            Case ListLoadType.ItemWithoutPackingFY, ListLoadType.ItemWithoutPacking
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemWithoutPacking", 0, 0)

            ' Currency and CurrencyFY share the key "Currency". The next Case also concerns
            ' currency kinds but passes a different key.
            Case ListLoadType.CurrencyFY, ListLoadType.Currency
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Currency", 0, 0)
            ' This pairing breaks the FY naming pattern. XCurrencyFY shares a Case with
            ' Currency_BaseHide, not with Currency, so an XCurrencyFY box loads the
            ' "Currency_BaseHide" list.
            Case ListLoadType.XCurrencyFY, ListLoadType.Currency_BaseHide
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Currency_BaseHide", 0, 0)


            ' Visual Basic identifiers ignore case, so itemgroupFY names the enum member however
            ' its declaration spells it. It pairs with ItemGrp and passes "ItemGrp".
            Case ListLoadType.itemgroupFY, ListLoadType.ItemGrp
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemGrp", 0, 0)


            ' The FY name is spelled out in full, while the plain twin and the key use the short
            ' form AccUdrStkGrp.
            Case ListLoadType.AccountUnderStockGroupFY, ListLoadType.AccUdrStkGrp
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccUdrStkGrp", 0, 0)


            ' Here the long name, accountWorkOrderStockGroup, carries no FY suffix. It still
            ' shares the key "AccWOStkGrp" with the short form.
            Case ListLoadType.accountWorkOrderStockGroup, ListLoadType.AccWOStkGrp
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccWOStkGrp", 0, 0)

            ' TaxCategory is listed alone.
            Case ListLoadType.TaxCategory
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "TaxCategory", 0, 0)


            ' Bin and BinFY share the key "Bin" and pass 0 as the fifth argument, unlike
            ' BinAllocateMC and the BinMC Cases further down.
            Case ListLoadType.BinFY, ListLoadType.Bin
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Bin", 0, 0)

            ' Serial and batch structure names have two separate single-kind Cases, each passing
            ' its enum name.
            Case ListLoadType.SerialStructureName
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialStructureName", 0, 0)

            Case ListLoadType.BatchStructureName
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchStructureName", 0, 0)

            ' This is the first Case with a fifth argument that is not 0. ListBinMC_CodeAllocate
            ' is read at the moment of focus and passed as it stands, so a value set after entry
            ' affects only the next load. The BinMC current-stock Cases further down pass the same
            ' field.
            Case ListLoadType.BinAllocateMC
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BinAllocateMC", 0, ListBinMC_CodeAllocate)


            ' Account and AccountFY share the key "Account". Each of the narrower account lists
            ' below has a key of its own.
            Case ListLoadType.AccountFY, ListLoadType.Account
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Account", 0, 0)


            ' ModAccount and ModItem each pair an FY kind with its plain twin under the plain
            ' name.
            Case ListLoadType.ModAccountFY, ListLoadType.ModAccount
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ModAccount", 0, 0)

            Case ListLoadType.ModItemFY, ListLoadType.ModItem
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ModItem", 0, 0)

            ' Only the FY kind is listed for AccountDepr, and its key drops the FY.
            Case ListLoadType.AccountDeprFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccountDepr", 0, 0)


            ' The visibility check above never makes the list visible for AccountSearchKey, but
            ' this Case still fills it. The list therefore holds items even though this method did
            ' not show it.
            Case ListLoadType.AccountSearchKey
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccountSearchKey", 0, 0)

            ' ContactSearchKey is handled the same way as AccountSearchKey: its list is loaded but
            ' not made visible here.
            Case ListLoadType.ContactSearchKey
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ContactSearchKey", 0, 0)

            ' AccountSalePurchase pairs its FY and plain kinds under the plain name.
            Case ListLoadType.AccountSalePurchaseFY, ListLoadType.AccountSalePurchase
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccountSalePurchase", 0, 0)


            ' The key shortens the enum name: AccountSalePurchaseGRP sends "AccountSalePurGrp",
            ' with Pur and Grp in mixed case.
            Case ListLoadType.AccountSalePurchaseGRP
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccountSalePurGrp", 0, 0)


            ' This is another renamed key: BnkCshAccountFY sends "BankCashAcc". No plain twin is
            ' listed.
            Case ListLoadType.BnkCshAccountFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BankCashAcc", 0, 0)

            ' RevenueGrpAcc is listed alone.
            Case ListLoadType.RevenueGrpAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "RevenueGrpAcc", 0, 0)


            ' The FY name spells out Account, while the plain twin and the key shorten it to Acc,
            ' giving "BankCashVchAcc".
            Case ListLoadType.BankCashVchAccountFY, ListLoadType.BankCashVchAcc
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BankCashVchAcc", 0, 0)


            ' AccountSundryDrCr pairs its FY and plain kinds under the plain name.
            Case ListLoadType.AccountSundryDrCrFY, ListLoadType.AccountSundryDrCr
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccountSundryDrCr", 0, 0)

            ' The plain twin ends in List and the FY name does not. The key follows the plain
            ' twin, "AccountingVchPartyList".
            Case ListLoadType.AccountingVchPartyFY, ListLoadType.AccountingVchPartyList
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccountingVchPartyList", 0, 0)

            ' TDSDutiesTaxesAccount is listed alone. The TDS_TCS Case further down uses a
            ' different key.
            Case ListLoadType.TDSDutiesTaxesAccount
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "TDSDutiesTaxesAccount", 0, 0)


            ' The FY name spells AccountGroup, while the key is "AccountGrp", the plain twin's
            ' form.
            Case ListLoadType.AccountGroupFY, ListLoadType.AccountGrp
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccountGrp", 0, 0)

            ' RepAccountGroup sends "RepAccountGrp", shortening Group to Grp.
            Case ListLoadType.RepAccountGroup
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "RepAccountGrp", 0, 0)

            ' Twenty batch-description Cases follow, numbered 1 to 20. Each key drops the FY from
            ' the enum name and keeps the underscore and the number: BatchDescriptionFY_7 sends
            ' "BatchDescription_7". No plain twins are listed.
            Case ListLoadType.BatchDescriptionFY_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_1", 0, 0)

            Case ListLoadType.BatchDescriptionFY_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_2", 0, 0)

            Case ListLoadType.BatchDescriptionFY_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_3", 0, 0)

            Case ListLoadType.BatchDescriptionFY_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_4", 0, 0)

            Case ListLoadType.BatchDescriptionFY_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_5", 0, 0)

            Case ListLoadType.BatchDescriptionFY_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_6", 0, 0)

            Case ListLoadType.BatchDescriptionFY_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_7", 0, 0)

            Case ListLoadType.BatchDescriptionFY_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_8", 0, 0)

            Case ListLoadType.BatchDescriptionFY_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_9", 0, 0)

            ' From 10 upward the suffix has two digits, so BatchDescriptionFY_10 sends
            ' "BatchDescription_10", a different string from "BatchDescription_1".
            Case ListLoadType.BatchDescriptionFY_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_10", 0, 0)

            Case ListLoadType.BatchDescriptionFY_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_11", 0, 0)

            Case ListLoadType.BatchDescriptionFY_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_12", 0, 0)

            Case ListLoadType.BatchDescriptionFY_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_13", 0, 0)

            Case ListLoadType.BatchDescriptionFY_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_14", 0, 0)

            Case ListLoadType.BatchDescriptionFY_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_15", 0, 0)

            Case ListLoadType.BatchDescriptionFY_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_16", 0, 0)

            Case ListLoadType.BatchDescriptionFY_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_17", 0, 0)

            Case ListLoadType.BatchDescriptionFY_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_18", 0, 0)

            Case ListLoadType.BatchDescriptionFY_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_19", 0, 0)

            ' This is the last batch description. Nothing builds these keys from a number at run
            ' time, so each number needs its own Case.
            Case ListLoadType.BatchDescriptionFY_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BatchDescription_20", 0, 0)

            ' The serial descriptions mirror the batch ones, 1 to 20: SerialDescriptionFY_12 sends
            ' "SerialDescription_12". Again no plain twins are listed.
            Case ListLoadType.SerialDescriptionFY_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_1", 0, 0)

            Case ListLoadType.SerialDescriptionFY_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_2", 0, 0)

            Case ListLoadType.SerialDescriptionFY_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_3", 0, 0)

            Case ListLoadType.SerialDescriptionFY_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_4", 0, 0)

            Case ListLoadType.SerialDescriptionFY_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_5", 0, 0)

            Case ListLoadType.SerialDescriptionFY_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_6", 0, 0)

            Case ListLoadType.SerialDescriptionFY_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_7", 0, 0)

            Case ListLoadType.SerialDescriptionFY_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_8", 0, 0)

            Case ListLoadType.SerialDescriptionFY_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_9", 0, 0)

            Case ListLoadType.SerialDescriptionFY_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_10", 0, 0)

            Case ListLoadType.SerialDescriptionFY_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_11", 0, 0)

            Case ListLoadType.SerialDescriptionFY_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_12", 0, 0)

            Case ListLoadType.SerialDescriptionFY_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_13", 0, 0)

            Case ListLoadType.SerialDescriptionFY_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_14", 0, 0)

            Case ListLoadType.SerialDescriptionFY_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_15", 0, 0)

            Case ListLoadType.SerialDescriptionFY_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_16", 0, 0)

            Case ListLoadType.SerialDescriptionFY_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_17", 0, 0)

            Case ListLoadType.SerialDescriptionFY_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_18", 0, 0)

            Case ListLoadType.SerialDescriptionFY_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_19", 0, 0)

            ' This is the last serial description. A further number would need its own Case, as
            ' with the batch descriptions.
            Case ListLoadType.SerialDescriptionFY_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "SerialDescription_20", 0, 0)

            ' The five parameter Cases pass the same fifth argument,
            ' ListParameterGrpCode_CodeAllocate, read at focus time. They differ only in the key,
            ' "Parameter1" to "Parameter5", with the FY dropped.
            Case ListLoadType.Parameter1FY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Parameter1", 0, ListParameterGrpCode_CodeAllocate)

            Case ListLoadType.Parameter2FY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Parameter2", 0, ListParameterGrpCode_CodeAllocate)

            Case ListLoadType.Parameter3FY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Parameter3", 0, ListParameterGrpCode_CodeAllocate)

            Case ListLoadType.Parameter4FY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Parameter4", 0, ListParameterGrpCode_CodeAllocate)

            Case ListLoadType.Parameter5FY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Parameter5", 0, ListParameterGrpCode_CodeAllocate)

            ' The F4 kinds call fetchListFY_F4 instead of fetchListFY, with the same argument
            ' shape and 0, 0 as the last two values. Keys keep the enum spellings as they stand,
            ' such as Trasport and Vechileno, with the FY dropped: F4Trasport_GRNoFY sends
            ' "F4Trasport_GRNo".
            Case ListLoadType.F4Trasport_GRNoFY
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Trasport_GRNo", 0, 0)

            ' F4PurchaseGSTDescription carries no FY suffix, and its key equals the enum name.
            Case ListLoadType.F4PurchaseGSTDescription
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4PurchaseGSTDescription", 0, 0)

            Case ListLoadType.F4Trasport_PinFY
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Trasport_Pin", 0, 0)


            Case ListLoadType.F4Trasport_StationFY
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Trasport_Station", 0, 0)


            Case ListLoadType.F4Trasport_VechilenoFY
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Trasport_Vechileno", 0, 0)

            ' Twenty F4 descriptions follow, 1 to 20, each passing its enum name unchanged:
            ' F4Description_15 sends "F4Description_15".
            Case ListLoadType.F4Description_1
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_1", 0, 0)

            Case ListLoadType.F4Description_2
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_2", 0, 0)

            Case ListLoadType.F4Description_3
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_3", 0, 0)

            Case ListLoadType.F4Description_4
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_4", 0, 0)

            Case ListLoadType.F4Description_5
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_5", 0, 0)

            Case ListLoadType.F4Description_6
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_6", 0, 0)

            Case ListLoadType.F4Description_7
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_7", 0, 0)

            Case ListLoadType.F4Description_8
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_8", 0, 0)

            Case ListLoadType.F4Description_9
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_9", 0, 0)

            Case ListLoadType.F4Description_10
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_10", 0, 0)

            Case ListLoadType.F4Description_11
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_11", 0, 0)

            Case ListLoadType.F4Description_12
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_12", 0, 0)

            Case ListLoadType.F4Description_13
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_13", 0, 0)

            Case ListLoadType.F4Description_14
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_14", 0, 0)

            Case ListLoadType.F4Description_15
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_15", 0, 0)

            Case ListLoadType.F4Description_16
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_16", 0, 0)

            Case ListLoadType.F4Description_17
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_17", 0, 0)

            Case ListLoadType.F4Description_18
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_18", 0, 0)

            Case ListLoadType.F4Description_19
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_19", 0, 0)

            Case ListLoadType.F4Description_20
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4Description_20", 0, 0)

            ' Three additional-field Cases, 1 to 3, keep the spelling AddFeild in the key.
            Case ListLoadType.F4AddFeild_1
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4AddFeild_1", 0, 0)

            Case ListLoadType.F4AddFeild_2
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4AddFeild_2", 0, 0)

            Case ListLoadType.F4AddFeild_3
                fetchListFY_F4(Me.ListBox1, Me.TextBox1.Text, "F4AddFeild_3", 0, 0)


            ' MC and MC_FY share the key "MC". The next two Cases load current-stock lists under
            ' keys of their own.
            Case ListLoadType.MC_FY, ListLoadType.MC
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC", 0, 0)

            ' MC_FY_WithCurrStock sends "MC_WithCurrStk": the FY is dropped and Stock is shortened
            ' to Stk.
            Case ListLoadType.MC_FY_WithCurrStock
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_WithCurrStk", 0, 0)

            ' The bin variant passes ListBinMC_CodeAllocate as its fifth argument, like
            ' BinAllocateMC, and shortens its key in the same way as the Case above.
            Case ListLoadType.BinMC_FY_WithCurrStock
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BinMC_WithCurrStk", 0, ListBinMC_CodeAllocate)


            ' This Case passes the same code argument as the one above; its key adds Empty after
            ' WithCurrStk.
            Case ListLoadType.BinMC_FY_WithCurrStockEmpty
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BinMC_WithCurrStkEmpty", 0, ListBinMC_CodeAllocate)


            ' RefGrpFY is listed without a plain twin. MCGrp below pairs both kinds.
            Case ListLoadType.RefGrpFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "RefGrp", 0, 0)

            Case ListLoadType.MCGrpFY, ListLoadType.MCGrp
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MCGrp", 0, 0)

            ' TDS_TCS pairs both kinds and keeps its underscore in the key.
            Case ListLoadType.TDS_TCSFY, ListLoadType.TDS_TCS
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "TDS_TCS", 0, 0)

            ' VouchSeriesGroupFY sends "VchSeriesGroup", shortened and without the FY.
            Case ListLoadType.VouchSeriesGroupFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "VchSeriesGroup", 0, 0)

            ' Worker, WorkerGroup and Machine each pair their FY and plain kinds under the plain
            ' name.
            Case ListLoadType.WorkerFY, ListLoadType.Worker
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Worker", 0, 0)

            Case ListLoadType.WorkerGroupFY, ListLoadType.WorkerGroup
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "WorkerGroup", 0, 0)


            Case ListLoadType.MachineFY, ListLoadType.Machine
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Machine", 0, 0)

            ' Contact and ContactGrp are separate lists. ContactSearchKey above is a third, with
            ' its own key.
            Case ListLoadType.ContactFY, ListLoadType.Contact
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contact", 0, 0)

            Case ListLoadType.ContactGrpFY, ListLoadType.ContactGrp
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ContactGrp", 0, 0)

            ' ChequeFormatName, DiscountStruct and MarkupStruct each pair their FY and plain kinds
            ' under the plain name.
            Case ListLoadType.ChequeFormatNameFY, ListLoadType.ChequeFormatName
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ChequeFormatName", 0, 0)

            Case ListLoadType.DiscountStructFY, ListLoadType.DiscountStruct
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "DiscountStruct", 0, 0)

            Case ListLoadType.MarkupStructFY, ListLoadType.MarkupStruct
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MarkupStruct", 0, 0)

            ' PurchaseTypeFY pairs with Purc_Type, and the key takes the plain twin's abbreviated
            ' form.
            Case ListLoadType.PurchaseTypeFY, ListLoadType.Purc_Type
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purc_Type", 0, 0)

            ' The All variants have only an FY kind here and add _All to the key: "Purc_Type_All"
            ' here and "Sale_Type_All" for sales below.
            Case ListLoadType.PurchaseTypeAllFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purc_Type_All", 0, 0)

            ' SaleTypeFY pairs with Sale_Type in the same way, under the key "Sale_Type".
            Case ListLoadType.SaleTypeFY, ListLoadType.Sale_Type
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Type", 0, 0)

            Case ListLoadType.SaleTypeAllFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Type_All", 0, 0)

            ' The FY name is spelled GTS, while the plain twin and the key use GST. Both kinds
            ' reach fetchListGSTUnitFY, not fetchListFY.
            Case ListLoadType.UnitFY_GTS, ListLoadType.UnitGST
                fetchListGSTUnitFY(Me.ListBox1, Me.TextBox1.Text, "UnitGST", 0)

            ' Unit and UnitCover go through fetchListFY, separately from the UnitGST list above.
            Case ListLoadType.UnitFY, ListLoadType.Unit
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unit", 0, 0)

            Case ListLoadType.UnitCoverFY, ListLoadType.UnitCover
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "UnitCover", 0, 0)

            ' BSundryLoadFY, with Load in its name, pairs with plain BSundry under the key
            ' "BSundry". The cost-of-production variant below has its own key.
            Case ListLoadType.BSundryLoadFY, ListLoadType.BSundry
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BSundry", 0, 0)

            Case ListLoadType.BSundry_CostOfProdFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BSundry_CostOfProd", 0, 0)

            ' BOM pairs its FY and plain kinds. The process kinds that follow are each listed
            ' alone.
            Case ListLoadType.BOMFY, ListLoadType.BOM
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BOM", 0, 0)

            Case ListLoadType.ProcessMaster
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ProcessMaster", 0, 0)

            ' PortCodeMaster is listed alone.
            Case ListLoadType.PortCodeMaster
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "PortCodeMaster", 0, 0)


            Case ListLoadType.ProcessCategory
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ProcessCategory", 0, 0)

            Case ListLoadType.ProcessBOM
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ProcessBOM", 0, 0)

            ' BlendMaster pairs its FY and plain kinds.
            Case ListLoadType.BlendMasterFY, ListLoadType.BlendMaster
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BlendMaster", 0, 0)

            ' The key writes BOM in capitals although the enum name writes Bom:
            ' "VchBOMProcessList".
            Case ListLoadType.VchBomProcessList
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "VchBOMProcessList", 0, 0)


            ' TargetAccGrpFY and BudgetAccGrpFY have no plain twins here and drop FY from their
            ' keys.
            Case ListLoadType.TargetAccGrpFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "TargetAccGrp", 0, 0)


            Case ListLoadType.BudgetAccGrpFY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "BudgetAccGrp", 0, 0)


            ' CostCenter and CostCenterGrp each pair their FY and plain kinds.
            Case ListLoadType.CostCenterFY, ListLoadType.CostCenter
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "CostCenter", 0, 0)


            Case ListLoadType.CostCenterGrpFY, ListLoadType.CostCenterGrp
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "CostCenterGrp", 0, 0)

            ' AccDealerTypeFY is the only kind in this method that goes to fetchListAccDealer.
            ' That routine takes three arguments and no numbers.
            Case ListLoadType.AccDealerTypeFY
                fetchListAccDealer(Me.ListBox1, Me.TextBox1.Text, "AccDealerType")

            ' The account categories, AccCategory, AccCategory1, AccCategory2 and AccGrpCategory,
            ' each pair their FY and plain kinds under distinct keys.
            Case ListLoadType.AccCategoryFY, ListLoadType.AccCategory
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccCategory", 0, 0)

            Case ListLoadType.AccCategory1FY, ListLoadType.AccCategory1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccCategory1", 0, 0)

            Case ListLoadType.AccCategory2FY, ListLoadType.AccCategory2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccCategory2", 0, 0)

            Case ListLoadType.AccGrpCategoryFY, ListLoadType.AccGrpCategory
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AccGrpCategory", 0, 0)


            ' ItemCategoryBoth pairs both kinds. ItemCategory1FY and ItemCategory2FY below are
            ' listed as FY kinds only.
            Case ListLoadType.ItemCategoryBothFY, ListLoadType.ItemCategoryBoth
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemCategoryBoth", 0, 0)

            Case ListLoadType.ItemCategory1FY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemCategory1", 0, 0)

            Case ListLoadType.ItemCategory2FY
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemCategory2", 0, 0)

            ' ItemGrpCategory pairs both kinds.
            Case ListLoadType.ItemGrpCategoryFY, ListLoadType.ItemGrpCategory
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "ItemGrpCategory", 0, 0)

            ' Twenty sale object-view Cases follow, numbered 1 to 20. Each key replaces
            ' ObjectView_ with OF and drops the underscore before the number: Sale_ObjectView_3
            ' sends "Sale_OF3". None of these kinds has an FY twin listed.
            Case ListLoadType.Sale_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF1", 0, 0)

            Case ListLoadType.Sale_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF2", 0, 0)

            Case ListLoadType.Sale_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF3", 0, 0)

            Case ListLoadType.Sale_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF4", 0, 0)

            Case ListLoadType.Sale_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF5", 0, 0)

            Case ListLoadType.Sale_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF6", 0, 0)

            Case ListLoadType.Sale_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF7", 0, 0)

            Case ListLoadType.Sale_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF8", 0, 0)

            Case ListLoadType.Sale_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF9", 0, 0)

            Case ListLoadType.Sale_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF10", 0, 0)

            Case ListLoadType.Sale_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF11", 0, 0)

            Case ListLoadType.Sale_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF12", 0, 0)

            Case ListLoadType.Sale_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF13", 0, 0)

            Case ListLoadType.Sale_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF14", 0, 0)

            Case ListLoadType.Sale_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF15", 0, 0)

            Case ListLoadType.Sale_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF16", 0, 0)

            Case ListLoadType.Sale_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF17", 0, 0)

            Case ListLoadType.Sale_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF18", 0, 0)

            Case ListLoadType.Sale_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF19", 0, 0)

            Case ListLoadType.Sale_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_OF20", 0, 0)

            ' Purchase object views follow the same rule: Purchase_ObjectView_14 sends
            ' "Purchase_OF14".
            Case ListLoadType.Purchase_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF1", 0, 0)

            Case ListLoadType.Purchase_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF2", 0, 0)

            Case ListLoadType.Purchase_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF3", 0, 0)

            Case ListLoadType.Purchase_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF4", 0, 0)

            Case ListLoadType.Purchase_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF5", 0, 0)

            Case ListLoadType.Purchase_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF6", 0, 0)

            Case ListLoadType.Purchase_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF7", 0, 0)

            Case ListLoadType.Purchase_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF8", 0, 0)

            Case ListLoadType.Purchase_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF9", 0, 0)

            Case ListLoadType.Purchase_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF10", 0, 0)

            Case ListLoadType.Purchase_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF11", 0, 0)

            Case ListLoadType.Purchase_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF12", 0, 0)

            Case ListLoadType.Purchase_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF13", 0, 0)

            Case ListLoadType.Purchase_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF14", 0, 0)

            Case ListLoadType.Purchase_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF15", 0, 0)

            Case ListLoadType.Purchase_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF16", 0, 0)

            Case ListLoadType.Purchase_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF17", 0, 0)

            Case ListLoadType.Purchase_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF18", 0, 0)

            Case ListLoadType.Purchase_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF19", 0, 0)

            Case ListLoadType.Purchase_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_OF20", 0, 0)

            ' Here the enum name joins PurchaseReturn into one word, but the key splits it:
            ' PurchaseReturn_ObjectView_5 sends "Purchase_Return_OF5".
            Case ListLoadType.PurchaseReturn_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF1", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF2", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF3", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF4", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF5", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF6", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF7", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF8", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF9", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF10", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF11", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF12", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF13", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF14", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF15", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF16", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF17", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF18", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF19", 0, 0)

            Case ListLoadType.PurchaseReturn_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Return_OF20", 0, 0)

            ' Sale returns split the same way: SaleReturn_ObjectView_9 sends "Sale_Return_OF9".
            Case ListLoadType.SaleReturn_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF1", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF2", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF3", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF4", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF5", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF6", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF7", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF8", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF9", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF10", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF11", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF12", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF13", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF14", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF15", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF16", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF17", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF18", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF19", 0, 0)

            Case ListLoadType.SaleReturn_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Return_OF20", 0, 0)

            ' Receipt object views: Receipt_ObjectView_20 sends "Receipt_OF20".
            Case ListLoadType.Receipt_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF1", 0, 0)

            Case ListLoadType.Receipt_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF2", 0, 0)

            Case ListLoadType.Receipt_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF3", 0, 0)

            Case ListLoadType.Receipt_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF4", 0, 0)

            Case ListLoadType.Receipt_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF5", 0, 0)

            Case ListLoadType.Receipt_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF6", 0, 0)

            Case ListLoadType.Receipt_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF7", 0, 0)

            Case ListLoadType.Receipt_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF8", 0, 0)

            Case ListLoadType.Receipt_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF9", 0, 0)

            Case ListLoadType.Receipt_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF10", 0, 0)

            Case ListLoadType.Receipt_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF11", 0, 0)

            Case ListLoadType.Receipt_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF12", 0, 0)

            Case ListLoadType.Receipt_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF13", 0, 0)

            Case ListLoadType.Receipt_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF14", 0, 0)

            Case ListLoadType.Receipt_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF15", 0, 0)

            Case ListLoadType.Receipt_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF16", 0, 0)

            Case ListLoadType.Receipt_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF17", 0, 0)

            Case ListLoadType.Receipt_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF18", 0, 0)

            Case ListLoadType.Receipt_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF19", 0, 0)

            Case ListLoadType.Receipt_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Receipt_OF20", 0, 0)

            ' The contact keys drop the underscore before the number: Acc_Contact_4 sends
            ' "Acc_Contact4". The BatchDescription keys, by contrast, keep it.
            Case ListLoadType.Acc_Contact_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact1", 0, 0)

            Case ListLoadType.Acc_Contact_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact2", 0, 0)

            Case ListLoadType.Acc_Contact_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact3", 0, 0)

            Case ListLoadType.Acc_Contact_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact4", 0, 0)

            Case ListLoadType.Acc_Contact_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact5", 0, 0)

            Case ListLoadType.Acc_Contact_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact6", 0, 0)

            Case ListLoadType.Acc_Contact_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact7", 0, 0)

            Case ListLoadType.Acc_Contact_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact8", 0, 0)

            Case ListLoadType.Acc_Contact_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact9", 0, 0)

            Case ListLoadType.Acc_Contact_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact10", 0, 0)

            Case ListLoadType.Acc_Contact_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact11", 0, 0)

            Case ListLoadType.Acc_Contact_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact12", 0, 0)

            Case ListLoadType.Acc_Contact_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact13", 0, 0)

            Case ListLoadType.Acc_Contact_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact14", 0, 0)

            Case ListLoadType.Acc_Contact_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact15", 0, 0)

            Case ListLoadType.Acc_Contact_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact16", 0, 0)

            Case ListLoadType.Acc_Contact_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact17", 0, 0)

            Case ListLoadType.Acc_Contact_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact18", 0, 0)

            Case ListLoadType.Acc_Contact_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact19", 0, 0)

            Case ListLoadType.Acc_Contact_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_Contact20", 0, 0)

            ' Account object views: Acc_ObjectView_11 sends "Acc_OF11", a key distinct from the
            ' contact keys above.
            Case ListLoadType.Acc_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF1", 0, 0)

            Case ListLoadType.Acc_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF2", 0, 0)

            Case ListLoadType.Acc_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF3", 0, 0)

            Case ListLoadType.Acc_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF4", 0, 0)

            Case ListLoadType.Acc_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF5", 0, 0)

            Case ListLoadType.Acc_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF6", 0, 0)

            Case ListLoadType.Acc_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF7", 0, 0)

            Case ListLoadType.Acc_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF8", 0, 0)

            Case ListLoadType.Acc_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF9", 0, 0)

            Case ListLoadType.Acc_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF10", 0, 0)

            Case ListLoadType.Acc_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF11", 0, 0)

            Case ListLoadType.Acc_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF12", 0, 0)

            Case ListLoadType.Acc_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF13", 0, 0)

            Case ListLoadType.Acc_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF14", 0, 0)

            Case ListLoadType.Acc_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF15", 0, 0)

            Case ListLoadType.Acc_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF16", 0, 0)

            Case ListLoadType.Acc_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF17", 0, 0)

            Case ListLoadType.Acc_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF18", 0, 0)

            Case ListLoadType.Acc_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF19", 0, 0)

            Case ListLoadType.Acc_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Acc_OF20", 0, 0)

            ' Item object views use the prefix Itm: Itm_ObjectView_6 sends "Itm_OF6".
            Case ListLoadType.Itm_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF1", 0, 0)

            Case ListLoadType.Itm_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF2", 0, 0)

            Case ListLoadType.Itm_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF3", 0, 0)

            Case ListLoadType.Itm_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF4", 0, 0)

            Case ListLoadType.Itm_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF5", 0, 0)

            Case ListLoadType.Itm_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF6", 0, 0)

            Case ListLoadType.Itm_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF7", 0, 0)

            Case ListLoadType.Itm_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF8", 0, 0)

            Case ListLoadType.Itm_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF9", 0, 0)

            Case ListLoadType.Itm_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF10", 0, 0)

            Case ListLoadType.Itm_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF11", 0, 0)

            Case ListLoadType.Itm_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF12", 0, 0)

            Case ListLoadType.Itm_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF13", 0, 0)

            Case ListLoadType.Itm_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF14", 0, 0)

            Case ListLoadType.Itm_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF15", 0, 0)

            Case ListLoadType.Itm_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF16", 0, 0)

            Case ListLoadType.Itm_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF17", 0, 0)

            Case ListLoadType.Itm_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF18", 0, 0)

            Case ListLoadType.Itm_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF19", 0, 0)

            Case ListLoadType.Itm_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Itm_OF20", 0, 0)

            ' MC_ObjectView_2 sends "MC_OF2", a key separate from the plain "MC" list.
            Case ListLoadType.MC_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF1", 0, 0)

            Case ListLoadType.MC_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF2", 0, 0)

            Case ListLoadType.MC_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF3", 0, 0)

            Case ListLoadType.MC_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF4", 0, 0)

            Case ListLoadType.MC_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF5", 0, 0)

            Case ListLoadType.MC_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF6", 0, 0)

            Case ListLoadType.MC_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF7", 0, 0)

            Case ListLoadType.MC_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF8", 0, 0)

            Case ListLoadType.MC_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF9", 0, 0)

            Case ListLoadType.MC_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF10", 0, 0)

            Case ListLoadType.MC_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF11", 0, 0)

            Case ListLoadType.MC_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF12", 0, 0)

            Case ListLoadType.MC_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF13", 0, 0)

            Case ListLoadType.MC_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF14", 0, 0)

            Case ListLoadType.MC_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF15", 0, 0)

            Case ListLoadType.MC_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF16", 0, 0)

            Case ListLoadType.MC_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF17", 0, 0)

            Case ListLoadType.MC_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF18", 0, 0)

            Case ListLoadType.MC_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF19", 0, 0)

            Case ListLoadType.MC_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "MC_OF20", 0, 0)

            ' Payment object views: Payment_ObjectView_17 sends "Payment_OF17".
            Case ListLoadType.Payment_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF1", 0, 0)

            Case ListLoadType.Payment_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF2", 0, 0)

            Case ListLoadType.Payment_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF3", 0, 0)

            Case ListLoadType.Payment_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF4", 0, 0)

            Case ListLoadType.Payment_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF5", 0, 0)

            Case ListLoadType.Payment_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF6", 0, 0)

            Case ListLoadType.Payment_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF7", 0, 0)

            Case ListLoadType.Payment_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF8", 0, 0)

            Case ListLoadType.Payment_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF9", 0, 0)

            Case ListLoadType.Payment_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF10", 0, 0)

            Case ListLoadType.Payment_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF11", 0, 0)

            Case ListLoadType.Payment_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF12", 0, 0)

            Case ListLoadType.Payment_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF13", 0, 0)

            Case ListLoadType.Payment_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF14", 0, 0)

            Case ListLoadType.Payment_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF15", 0, 0)

            Case ListLoadType.Payment_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF16", 0, 0)

            Case ListLoadType.Payment_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF17", 0, 0)

            Case ListLoadType.Payment_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF18", 0, 0)

            Case ListLoadType.Payment_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF19", 0, 0)

            Case ListLoadType.Payment_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Payment_OF20", 0, 0)

            ' The journal object-view keys use mixed case, "Journal_OF" plus a number, while the
            ' print-format keys above use JOURNAL.
            Case ListLoadType.Journal_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF1", 0, 0)

            Case ListLoadType.Journal_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF2", 0, 0)

            Case ListLoadType.Journal_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF3", 0, 0)

            Case ListLoadType.Journal_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF4", 0, 0)

            Case ListLoadType.Journal_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF5", 0, 0)

            Case ListLoadType.Journal_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF6", 0, 0)

            Case ListLoadType.Journal_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF7", 0, 0)

            Case ListLoadType.Journal_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF8", 0, 0)

            Case ListLoadType.Journal_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF9", 0, 0)

            Case ListLoadType.Journal_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF10", 0, 0)

            Case ListLoadType.Journal_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF11", 0, 0)

            Case ListLoadType.Journal_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF12", 0, 0)

            Case ListLoadType.Journal_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF13", 0, 0)

            Case ListLoadType.Journal_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF14", 0, 0)

            Case ListLoadType.Journal_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF15", 0, 0)

            Case ListLoadType.Journal_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF16", 0, 0)

            Case ListLoadType.Journal_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF17", 0, 0)

            Case ListLoadType.Journal_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF18", 0, 0)

            Case ListLoadType.Journal_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF19", 0, 0)

            Case ListLoadType.Journal_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Journal_OF20", 0, 0)

            ' Contra object views: Contra_ObjectView_8 sends "Contra_OF8".
            Case ListLoadType.Contra_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF1", 0, 0)

            Case ListLoadType.Contra_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF2", 0, 0)

            Case ListLoadType.Contra_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF3", 0, 0)

            Case ListLoadType.Contra_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF4", 0, 0)

            Case ListLoadType.Contra_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF5", 0, 0)

            Case ListLoadType.Contra_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF6", 0, 0)

            Case ListLoadType.Contra_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF7", 0, 0)

            Case ListLoadType.Contra_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF8", 0, 0)

            Case ListLoadType.Contra_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF9", 0, 0)

            Case ListLoadType.Contra_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF10", 0, 0)

            Case ListLoadType.Contra_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF11", 0, 0)

            Case ListLoadType.Contra_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF12", 0, 0)

            Case ListLoadType.Contra_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF13", 0, 0)

            Case ListLoadType.Contra_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF14", 0, 0)

            Case ListLoadType.Contra_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF15", 0, 0)

            Case ListLoadType.Contra_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF16", 0, 0)

            Case ListLoadType.Contra_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF17", 0, 0)

            Case ListLoadType.Contra_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF18", 0, 0)

            Case ListLoadType.Contra_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF19", 0, 0)

            Case ListLoadType.Contra_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Contra_OF20", 0, 0)

            ' The credit-note keys keep the underscore inside Cr_Note: Cr_Note_ObjectView_1 sends
            ' "Cr_Note_OF1". The print-format key writes CrNote instead.
            Case ListLoadType.Cr_Note_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF1", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF2", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF3", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF4", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF5", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF6", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF7", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF8", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF9", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF10", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF11", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF12", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF13", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF14", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF15", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF16", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF17", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF18", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF19", 0, 0)

            Case ListLoadType.Cr_Note_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Cr_Note_OF20", 0, 0)

            ' The debit-note keys likewise keep Dr_Note with its underscore, while the
            ' print-format key writes DrNote.
            Case ListLoadType.Dr_Note_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF1", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF2", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF3", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF4", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF5", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF6", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF7", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF8", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF9", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF10", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF11", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF12", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF13", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF14", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF15", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF16", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF17", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF18", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF19", 0, 0)

            Case ListLoadType.Dr_Note_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Dr_Note_OF20", 0, 0)

            ' The material receipt keys keep both underscores: Material_Receipt_ObjectView_13
            ' sends "Material_Receipt_OF13".
            Case ListLoadType.Material_Receipt_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF1", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF2", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF3", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF4", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF5", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF6", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF7", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF8", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF9", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF10", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF11", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF12", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF13", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF14", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF15", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF16", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF17", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF18", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF19", 0, 0)

            Case ListLoadType.Material_Receipt_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Receipt_OF20", 0, 0)

            ' The material issue keys follow the same form, "Material_Issue_OF" plus the number.
            Case ListLoadType.Material_Issue_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF1", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF2", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF3", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF4", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF5", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF6", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF7", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF8", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF9", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF10", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF11", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF12", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF13", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF14", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF15", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF16", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF17", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF18", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF19", 0, 0)

            Case ListLoadType.Material_Issue_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Material_Issue_OF20", 0, 0)

            ' Sale order keys: Sale_Order_ObjectView_19 sends "Sale_Order_OF19".
            Case ListLoadType.Sale_Order_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF1", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF2", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF3", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF4", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF5", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF6", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF7", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF8", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF9", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF10", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF11", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF12", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF13", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF14", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF15", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF16", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF17", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF18", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF19", 0, 0)

            Case ListLoadType.Sale_Order_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Order_OF20", 0, 0)

            ' For open sale orders the key writes Sale, not Sales as in PrintFormatOpenSalesOrder:
            ' Open_Sale_Order_ObjectView_2 sends "Open_Sale_Order_OF2".
            Case ListLoadType.Open_Sale_Order_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF1", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF2", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF3", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF4", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF5", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF6", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF7", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF8", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF9", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF10", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF11", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF12", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF13", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF14", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF15", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF16", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF17", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF18", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF19", 0, 0)

            Case ListLoadType.Open_Sale_Order_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Sale_Order_OF20", 0, 0)

            ' Purchase order keys are "Purchase_Order_OF" plus the number, 1 to 20.
            Case ListLoadType.Purchase_Order_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF1", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF2", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF3", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF4", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF5", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF6", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF7", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF8", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF9", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF10", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF11", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF12", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF13", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF14", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF15", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF16", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF17", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF18", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF19", 0, 0)

            Case ListLoadType.Purchase_Order_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Order_OF20", 0, 0)


            ' Open purchase orders: Open_Purchase_Order_ObjectView_10 sends
            ' "Open_Purchase_Order_OF10".
            Case ListLoadType.Open_Purchase_Order_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF1", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF2", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF3", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF4", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF5", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF6", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF7", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF8", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF9", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF10", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF11", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF12", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF13", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF14", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF15", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF16", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF17", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF18", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF19", 0, 0)

            Case ListLoadType.Open_Purchase_Order_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Open_Purchase_Order_OF20", 0, 0)

            ' The stock journal keys spell Stock, not Staock as the print-format keys do, starting
            ' with "Stock_Journal_OF1".
            Case ListLoadType.Stock_Journal_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF1", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF2", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF3", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF4", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF5", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF6", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF7", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF8", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF9", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF10", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF11", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF12", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF13", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF14", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF15", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF16", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF17", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF18", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF19", 0, 0)

            Case ListLoadType.Stock_Journal_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Journal_OF20", 0, 0)


            ' Stock transfer keys: Stock_Transfer_ObjectView_16 sends "Stock_Transfer_OF16".
            Case ListLoadType.Stock_Transfer_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF1", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF2", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF3", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF4", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF5", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF6", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF7", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF8", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF9", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF10", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF11", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF12", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF13", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF14", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF15", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF16", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF17", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF18", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF19", 0, 0)

            Case ListLoadType.Stock_Transfer_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Stock_Transfer_OF20", 0, 0)

            ' Sale quotation keys are "Sale_Quotation_OF" plus 1 to 20.
            Case ListLoadType.Sale_Quotation_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF1", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF2", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF3", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF4", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF5", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF6", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF7", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF8", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF9", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF10", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF11", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF12", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF13", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF14", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF15", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF16", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF17", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF18", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF19", 0, 0)

            Case ListLoadType.Sale_Quotation_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Sale_Quotation_OF20", 0, 0)

            ' The purchase quotation keys follow the same form, "Purchase_Quotation_OF" plus the
            ' number.
            Case ListLoadType.Purchase_Quotation_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF1", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF2", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF3", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF4", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF5", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF6", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF7", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF8", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF9", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF10", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF11", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF12", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF13", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF14", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF15", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF16", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF17", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF18", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF19", 0, 0)

            Case ListLoadType.Purchase_Quotation_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Quotation_OF20", 0, 0)

            ' Work order keys: Work_Order_ObjectView_7 sends "Work_Order_OF7".
            Case ListLoadType.Work_Order_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF1", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF2", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF3", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF4", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF5", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF6", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF7", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF8", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF9", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF10", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF11", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF12", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF13", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF14", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF15", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF16", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF17", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF18", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF19", 0, 0)

            Case ListLoadType.Work_Order_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Work_Order_OF20", 0, 0)

            ' Unassemble keys are "Unassemble_OF" plus the number.
            Case ListLoadType.Unassemble_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF1", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF2", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF3", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF4", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF5", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF6", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF7", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF8", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF9", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF10", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF11", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF12", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF13", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF14", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF15", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF16", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF17", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF18", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF19", 0, 0)

            Case ListLoadType.Unassemble_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Unassemble_OF20", 0, 0)

            ' For gate pass out, the key writes Out in mixed case, "Gate_Pass_Out_OF" plus a
            ' number, while the print-format key is PrintFormatGatePassOut.
            Case ListLoadType.Gate_Pass_Out_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF1", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF2", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF3", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF4", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF5", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF6", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF7", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF8", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF9", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF10", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF11", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF12", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF13", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF14", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF15", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF16", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF17", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF18", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF19", 0, 0)

            Case ListLoadType.Gate_Pass_Out_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_Out_OF20", 0, 0)

            ' For gate pass in, the key writes In in mixed case, "Gate_Pass_In_OF" plus a number,
            ' while the print-format key has GatePassIN in capitals.
            Case ListLoadType.Gate_Pass_In_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF1", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF2", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF3", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF4", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF5", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF6", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF7", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF8", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF9", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF10", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF11", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF12", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF13", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF14", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF15", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF16", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF17", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF18", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF19", 0, 0)

            Case ListLoadType.Gate_Pass_In_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Gate_Pass_In_OF20", 0, 0)

            ' QC material in keys are "QC_Material_In_OF" plus the number.
            Case ListLoadType.QC_Material_In_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF1", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF2", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF3", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF4", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF5", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF6", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF7", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF8", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF9", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF10", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF11", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF12", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF13", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF14", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF15", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF16", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF17", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF18", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF19", 0, 0)

            Case ListLoadType.QC_Material_In_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_In_OF20", 0, 0)

            ' The QC material out keys mirror the in keys with Out in place of In.
            Case ListLoadType.QC_Material_Out_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF1", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF2", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF3", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF4", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF5", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF6", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF7", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF8", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF9", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF10", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF11", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF12", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF13", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF14", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF15", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF16", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF17", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF18", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF19", 0, 0)

            Case ListLoadType.QC_Material_Out_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "QC_Material_Out_OF20", 0, 0)

            ' Production keys: Production_ObjectView_18 sends "Production_OF18".
            Case ListLoadType.Production_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF1", 0, 0)

            Case ListLoadType.Production_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF2", 0, 0)

            Case ListLoadType.Production_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF3", 0, 0)

            Case ListLoadType.Production_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF4", 0, 0)

            Case ListLoadType.Production_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF5", 0, 0)

            Case ListLoadType.Production_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF6", 0, 0)

            Case ListLoadType.Production_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF7", 0, 0)

            Case ListLoadType.Production_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF8", 0, 0)

            Case ListLoadType.Production_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF9", 0, 0)

            Case ListLoadType.Production_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF10", 0, 0)

            Case ListLoadType.Production_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF11", 0, 0)

            Case ListLoadType.Production_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF12", 0, 0)

            Case ListLoadType.Production_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF13", 0, 0)

            Case ListLoadType.Production_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF14", 0, 0)

            Case ListLoadType.Production_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF15", 0, 0)

            Case ListLoadType.Production_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF16", 0, 0)

            Case ListLoadType.Production_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF17", 0, 0)

            Case ListLoadType.Production_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF18", 0, 0)

            Case ListLoadType.Production_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF19", 0, 0)

            Case ListLoadType.Production_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Production_OF20", 0, 0)


            ' Pstk_Verification_ObjectView_3 sends "Pstk_Verification_OF3", with a lower-case s.
            Case ListLoadType.Pstk_Verification_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF1", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF2", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF3", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF4", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF5", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF6", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF7", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF8", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF9", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF10", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF11", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF12", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF13", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF14", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF15", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF16", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF17", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF18", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF19", 0, 0)

            Case ListLoadType.Pstk_Verification_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Pstk_Verification_OF20", 0, 0)


            ' Packing list keys are "Packing_List_OF" plus the number.
            Case ListLoadType.Packing_List_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF1", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF2", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF3", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF4", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF5", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF6", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF7", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF8", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF9", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF10", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF11", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF12", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF13", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF14", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF15", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF16", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF17", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF18", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF19", 0, 0)

            Case ListLoadType.Packing_List_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Packing_List_OF20", 0, 0)

            ' Purchase requisition keys are "Purchase_Requisition_OF" plus 1 to 20.
            Case ListLoadType.Purchase_Requisition_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF1", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF2", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF3", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF4", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF5", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF6", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF7", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF8", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF9", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF10", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF11", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF12", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF13", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF14", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF15", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF16", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF17", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF18", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF19", 0, 0)

            Case ListLoadType.Purchase_Requisition_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Purchase_Requisition_OF20", 0, 0)

            ' Indent keys: Indent_ObjectView_20 sends "Indent_OF20", the last object-view Case.
            Case ListLoadType.Indent_ObjectView_1
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF1", 0, 0)

            Case ListLoadType.Indent_ObjectView_2
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF2", 0, 0)

            Case ListLoadType.Indent_ObjectView_3
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF3", 0, 0)

            Case ListLoadType.Indent_ObjectView_4
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF4", 0, 0)

            Case ListLoadType.Indent_ObjectView_5
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF5", 0, 0)

            Case ListLoadType.Indent_ObjectView_6
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF6", 0, 0)

            Case ListLoadType.Indent_ObjectView_7
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF7", 0, 0)

            Case ListLoadType.Indent_ObjectView_8
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF8", 0, 0)

            Case ListLoadType.Indent_ObjectView_9
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF9", 0, 0)

            Case ListLoadType.Indent_ObjectView_10
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF10", 0, 0)

            Case ListLoadType.Indent_ObjectView_11
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF11", 0, 0)

            Case ListLoadType.Indent_ObjectView_12
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF12", 0, 0)

            Case ListLoadType.Indent_ObjectView_13
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF13", 0, 0)

            Case ListLoadType.Indent_ObjectView_14
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF14", 0, 0)

            Case ListLoadType.Indent_ObjectView_15
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF15", 0, 0)

            Case ListLoadType.Indent_ObjectView_16
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF16", 0, 0)

            Case ListLoadType.Indent_ObjectView_17
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF17", 0, 0)

            Case ListLoadType.Indent_ObjectView_18
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF18", 0, 0)

            Case ListLoadType.Indent_ObjectView_19
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF19", 0, 0)

            Case ListLoadType.Indent_ObjectView_20
                fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Indent_OF20", 0, 0)

            ' The series lists take a number chosen by mySeries instead of a code field. The key
            ' stays "Series", and only the fifth argument changes.
            Case ListLoadType.Series

                ' The checks are separate If lines, not ElseIf, so every comparison runs. With
                ' mySeries = ReceiptSeries, only the ReceiptSeries line matches, and the call
                ' becomes fetchListFY(ListBox1, text, "Series", 0, 14). A mySeries value not named
                ' in these lines matches none of them, and nothing loads.
                If mySeries = TextSeriesType.PaymentSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 19)
                If mySeries = TextSeriesType.ContraSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 15)
                If mySeries = TextSeriesType.JournalSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 16)
                If mySeries = TextSeriesType.CreditNoteSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 18)
                If mySeries = TextSeriesType.DebitNoteSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 17)
                If mySeries = TextSeriesType.PurchaseSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 2)
                If mySeries = TextSeriesType.ReceiptSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 14)
                ' SalesSeries passes 9. The numbers do not follow the order of the lines, so each
                ' must be read from its own line: PurchaseSeries passes 2 and SaleReturnSeries
                ' passes 3.
                If mySeries = TextSeriesType.SalesSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 9)
                If mySeries = TextSeriesType.PurchaseSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 2)
                If mySeries = TextSeriesType.MaterialIssueToParty Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 11)
                If mySeries = TextSeriesType.MaterialRecvFromParty Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 4)
                If mySeries = TextSeriesType.SaleOrderSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 12)
                If mySeries = TextSeriesType.QCMaterialOutSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 34)
                If mySeries = TextSeriesType.QCMaterialInSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 33)
                If mySeries = TextSeriesType.PurchaseRequisitionSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 32)
                If mySeries = TextSeriesType.IndentSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 31)
                If mySeries = TextSeriesType.WorkOrderSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 30)
                If mySeries = TextSeriesType.GatePassOutSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 29)
                If mySeries = TextSeriesType.GatePassInSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 28)
                If mySeries = TextSeriesType.PurchaseQuotationSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 27)
                If mySeries = TextSeriesType.SaleQuotationSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 26)
                If mySeries = TextSeriesType.PackingListSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 35)
                If mySeries = TextSeriesType.SaleReturnSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 3)
                If mySeries = TextSeriesType.StockTransferSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 5)
                If mySeries = TextSeriesType.ProductionSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 6)
                If mySeries = TextSeriesType.StockJournalSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 8)
                If mySeries = TextSeriesType.PurchaseReturnSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 10)
                If mySeries = TextSeriesType.PStkVerificationSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 36)
                If mySeries = TextSeriesType.PurchaseOrderSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 13)
                ' OpenJobCardSeries, InternalChallanIssueSeries, InternalChallanReceiptSeries and
                ' JobworkTransferSeries pass 42, 40, 41 and 39, while UnAssembleSeries passes 7.
                If mySeries = TextSeriesType.OpenJobCardSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 42)
                If mySeries = TextSeriesType.InternalChallanIssueSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 40)
                If mySeries = TextSeriesType.InternalChallanReceiptSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 41)
                If mySeries = TextSeriesType.JobworkTransferSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 39)
                If mySeries = TextSeriesType.UnAssembleSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "Series", 0, 7)

            ' AllSeries maps mySeries to the same numbers as Series, line for line; only the key,
            ' "AllSeries", differs. A new series type must be added to both lists with the same
            ' number, or the two kinds would load different series for it.
            Case ListLoadType.AllSeries
                If mySeries = TextSeriesType.PaymentSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 19)
                If mySeries = TextSeriesType.ContraSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 15)
                If mySeries = TextSeriesType.JournalSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 16)
                If mySeries = TextSeriesType.CreditNoteSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 18)
                If mySeries = TextSeriesType.DebitNoteSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 17)
                If mySeries = TextSeriesType.PurchaseSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 2)
                If mySeries = TextSeriesType.ReceiptSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 14)
                If mySeries = TextSeriesType.SalesSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 9)
                If mySeries = TextSeriesType.PurchaseSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 2)
                If mySeries = TextSeriesType.MaterialIssueToParty Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 11)
                If mySeries = TextSeriesType.MaterialRecvFromParty Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 4)
                If mySeries = TextSeriesType.SaleOrderSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 12)
                If mySeries = TextSeriesType.QCMaterialOutSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 34)
                If mySeries = TextSeriesType.QCMaterialInSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 33)
                If mySeries = TextSeriesType.PurchaseRequisitionSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 32)
                If mySeries = TextSeriesType.IndentSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 31)
                If mySeries = TextSeriesType.WorkOrderSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 30)
                If mySeries = TextSeriesType.GatePassOutSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 29)
                If mySeries = TextSeriesType.GatePassInSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 28)
                If mySeries = TextSeriesType.PurchaseQuotationSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 27)
                If mySeries = TextSeriesType.SaleQuotationSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 26)
                If mySeries = TextSeriesType.PackingListSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 35)
                If mySeries = TextSeriesType.SaleReturnSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 3)
                If mySeries = TextSeriesType.StockTransferSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 5)
                If mySeries = TextSeriesType.ProductionSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 6)
                If mySeries = TextSeriesType.StockJournalSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 8)
                If mySeries = TextSeriesType.PurchaseReturnSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 10)
                If mySeries = TextSeriesType.PStkVerificationSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 36)
                If mySeries = TextSeriesType.PurchaseOrderSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 13)
                If mySeries = TextSeriesType.OpenJobCardSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 42)
                If mySeries = TextSeriesType.InternalChallanIssueSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 40)
                If mySeries = TextSeriesType.InternalChallanReceiptSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 41)
                If mySeries = TextSeriesType.JobworkTransferSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 39)
                ' This is the last series line. If mySeries matched none of the lines above, the
                ' list keeps whatever it held, and only the SelectAll after End Select runs.
                If mySeries = TextSeriesType.UnAssembleSeries Then fetchListFY(Me.ListBox1, Me.TextBox1.Text, "AllSeries", 0, 7)
        End Select


        ' This runs after whichever case matched, including a load type that matched none, so
        ' the text is selected whatever the fetch did.
        TextBox1.SelectAll()


    End Sub

End Class

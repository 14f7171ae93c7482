' Imports Excel rows into masters (account groups, accounts, item groups, items with their units,
' predefined item parameters) and into opening job cards with their party references. Each import
' reads the sheet once through ExcelRows. That function turns the grid's caption/column pairs into
' one caption-to-text dictionary per row, and Fld picks the first non-blank of several alternative
' captions. Rows with a blank name, or a name the masters already hold, are skipped; parameters
' are the exception and have no existence check. Missing groups and units are created before the
' master that refers to them, and extra fields are then written by an Update on Master1 keyed by
' the code looked up again by name. Every import ends with ImportDone showing how many rows it
' created.
Partial Public Class frmImportExcelAccount
    Inherits Form

    ' Rows StartingRow to EndingRow (0 = until the first row whose first mapped column is blank) of the
    ' sheet in KpTextBox3, each read as caption -> cell text through the grid's caption/column pairs.
    Private Function ExcelRows() As List(Of Dictionary(Of String, String))
        ' Map is caption to column letter, taken from grid column 0 and column 1. Reading stops at
        ' the first row with a blank caption. A caption whose column cell is blank is left out,
        ' and a repeated caption keeps the last column given.
        Dim Rows As New List(Of Dictionary(Of String, String)), Map As New Dictionary(Of String, String)
        For i = 0 To KpGridW1.Grid.RowCount - 1
            If Len(KpGridW1.Grid.Rows(i).Cells(0).Value) = 0 Then Exit For
            If Len(KpGridW1.Grid.Rows(i).Cells(1).Value) > 0 Then Map(Trim(KpGridW1.Grid.Rows(i).Cells(0).Value)) = Trim(KpGridW1.Grid.Rows(i).Cells(1).Value)
        Next
        ' With nothing mapped, Excel is never opened and each import reports 0 rows.
        If Map.Count = 0 Then Return Rows
        Dim App As New Microsoft.Office.Interop.Excel.Application
        Dim Wbk As Microsoft.Office.Interop.Excel.Workbook = App.Workbooks.Open(Trim(TxtPath.TextBox1.Text))
        Dim Sht As Microsoft.Office.Interop.Excel.Worksheet = Wbk.Worksheets(Trim(KpTextBox3.TextBox1.Text))
        ' First is the column whose cell decides where an open-ended range stops. Val of a blank
        ' End Row gives 0, which means read until that cell is blank.
        Dim First As String = Map.Values.First(), LastRow As Long = Val(KpTextBox2.TextBox1.Text)
        Dim R As Long = Val(KpTextBox1.TextBox1.Text)
        ' Example: start 2, end 0, first mapped column B. Rows 2, 3 and so on are read until the
        ' first blank B cell. With end 10, rows 2 to 10 are read even if some are blank. A start
        ' above the end reads nothing.
        Do While (LastRow > 0 AndAlso R <= LastRow) OrElse (LastRow = 0 AndAlso Len(Trim(CStr(If(Sht.Range(First & R).Value, "")))) > 0)
            Dim Row As New Dictionary(Of String, String)
            For Each K In Map.Keys
                ' An empty cell comes back as Nothing and is stored as "".
                Row(K) = Trim(CStr(If(Sht.Range(Map(K) & R).Value, "")))
            Next
            Rows.Add(Row)
            R += 1
        Loop
        ' Excel is quit once all rows are in memory, so the imports below work only on the
        ' dictionaries.
        App.Quit()
        Return Rows
    End Function

    ''' <summary>
    ''' Example: Fld(Row, "Name", "Account_Name") on {"Name": "", "Account_Name": "ABC"} gives
    ''' "ABC". It gives "" when no caption is present with a value.
    ''' </summary>
    Private Shared Function Fld(Row As Dictionary(Of String, String), ParamArray Captions() As String) As String
        For Each C In Captions
            If Row.ContainsKey(C) AndAlso Len(Row(C)) > 0 Then Return Row(C)
        Next
        Return ""
    End Function

    Private Sub ImportDone(Count As Integer)
        My.Forms.frmMsgOk.MsgImg.Image = My.Resources.smile
        My.Forms.frmMsgOk.lblTitle.Text = "Import"
        My.Forms.frmMsgOk.lblMsg.Text = Count & " Row(s) Imported."
        My.Forms.frmMsgOk.ShowDialog(Me)
        My.Forms.frmMsgOk.Dispose()
    End Sub

    ' Accounts: the name under its group ("Group"/"Under_Group" column, else the group picker), created
    ' when missing; names already in the masters are skipped.
    Private Sub ImportAccountMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Name", "Account_Name", "Party_Name")
            ' A nonzero code means the account exists, so re-running the same sheet creates
            ' nothing twice and N counts only new accounts.
            If Nm = "" OrElse C_MS.MasterName2Code(Nm, 2, 0) <> 0 Then Continue For
            Dim Grp As String = Fld(Row, "Group", "Under_Group")
            If Grp = "" Then Grp = TxtParentGrp.TextBox1.Text
            ' A missing group is created first so that CreateAccMaster can place the account under
            ' it.
            If Grp <> "" AndAlso C_MS.MasterName2Code(Grp, 1, 0) = 0 Then CreateAccGrp(Grp)
            CreateAccMaster(Nm, Grp) : N += 1
            ' Alias, address T2-T5, GSTIN T10, opening balance V1 with its Dr/Cr in V6, as the account master keeps them.
            Dim Opn As Double = Val(Replace(Fld(Row, "Opening_Balance"), ",", ""))
            ' Example: Opening_Balance "-1,500" has its commas stripped, Val gives -1500, V1
            ' becomes 1500 and V6 becomes 2 because the value is negative. A positive balance
            ' becomes 2 only when its type maps to 2; otherwise it is 1.
            GlobalConstant.KP_Query("Update Master1 Set Alias = ?, T2 = ?, T3 = ?, T4 = ?, T5 = ?, T10 = ?, V1 = ?, V6 = ? Where code = ?", 1, Fld(Row, "Alias"), Fld(Row, "Add1"), Fld(Row, "Add2"), Fld(Row, "Add3"), Fld(Row, "Add4"),
                UCase(Fld(Row, "GSTIN/UIN", "GSTIN")), Math.Abs(Opn), If(GlobalConstant.MasterDrCr2Code(Fld(Row, "Opening_Balance_Type")) = 2 OrElse Opn < 0, 2, 1), C_MS.MasterName2Code(Nm, 2, 0))
        Next
        ImportDone(N)
    End Sub

    Private Sub ImportItemMasterMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Name", "Item_Name")
            If Nm = "" OrElse C_MS.MasterName2Code(Nm, 6, 0) <> 0 Then Continue For
            ' Unit fallbacks: a blank alternate unit takes the form's alternate unit, else the
            ' main unit. A blank sub unit takes the form's sub unit, else the alternate unit. With
            ' only "Pcs" given and empty pickers, all three are "Pcs".
            Dim Grp As String = Fld(Row, "Group", "Under_Group") : If Grp = "" Then Grp = TxtParentGrp.TextBox1.Text
            Dim MU As String = Fld(Row, "Main_Unit") : If MU = "" Then MU = txtUnit.TextBox1.Text
            Dim AU As String = Fld(Row, "Alternate_Unit", "Alt_Unit") : If AU = "" Then AU = If(txtAltUnit.TextBox1.Text <> "", txtAltUnit.TextBox1.Text, MU)
            Dim SU As String = Fld(Row, "Sub_Unit") : If SU = "" Then SU = If(txtSubUnit.TextBox1.Text <> "", txtSubUnit.TextBox1.Text, AU)
            If Grp <> "" AndAlso C_MS.MasterName2Code(Grp, 5, 0) = 0 Then CreateItmGrp(Grp)
            ' Each name is checked again before creation, so a unit repeated across MU, AU and SU
            ' is created once.
            For Each U In {MU, AU, SU}
                If U <> "" AndAlso C_MS.MasterName2Code(U, 8, 0) = 0 Then CreateUnit(U)
            Next
            Dim AltF As Double = Val(Fld(Row, "Alternate_Unit_Conversion_Factor"))
            ' A conversion factor above 0 overrides the quantity columns. For example, a factor of
            ' 12 stores main quantity 1 and alternate quantity 12. Otherwise Main_Qty and Alt_Qty
            ' are used. Sub_Qty always comes from its column.
            CreateItemMaster(Nm, Grp, MU, AU, SU, If(AltF > 0, 1, Val(Fld(Row, "Main_Qty"))), If(AltF > 0, AltF, Val(Fld(Row, "Alt_Qty"))), Val(Fld(Row, "Sub_Qty"))) : N += 1
            ' HSN goes to T5 and the sales price, with commas removed, goes to V19 on the new
            ' item's code.
            GlobalConstant.KP_Query("Update Master1 Set Alias = ?, T5 = ?, V19 = ? Where code = ?", 1, Fld(Row, "Alias"), Fld(Row, "HSN_Code"), Val(Replace(Fld(Row, "Main_Unit_Sales_Price"), ",", "")), C_MS.MasterName2Code(Nm, 6, 0))
        Next
        ImportDone(N)
    End Sub

    Private Sub ImportAccountGrpMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Name", "Group_Name", "Group")
            If Nm = "" OrElse C_MS.MasterName2Code(Nm, 1, 0) <> 0 Then Continue For
            CreateAccGrp(Nm) : N += 1
            ' The parent is the Under_Group column, else the group picker. SetGrpParent also
            ' writes the alias.
            SetGrpParent(Nm, 1, If(Fld(Row, "Under_Group") <> "", Fld(Row, "Under_Group"), TxtParentGrp.TextBox1.Text), Fld(Row, "Alias"))
        Next
        ImportDone(N)
    End Sub

    Private Sub ImportItemGrpMasterMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Name", "Group_Name", "Group")
            If Nm = "" OrElse C_MS.MasterName2Code(Nm, 5, 0) <> 0 Then Continue For
            CreateItmGrp(Nm) : N += 1
            ' The same as account groups, but with item-group lookups of type 5.
            SetGrpParent(Nm, 5, If(Fld(Row, "Under_Group") <> "", Fld(Row, "Under_Group"), TxtParentGrp.TextBox1.Text), Fld(Row, "Alias"))
        Next
        ImportDone(N)
    End Sub

    ' A new group goes under the named parent group (MasterType 1 or 5) when one is given.
    Private Sub SetGrpParent(ByVal Nm As String, ByVal GrpType As Integer, ByVal Parent As String, ByVal AliasName As String)
        ' Both codes are looked up by name at call time, so this must run after the group has been
        ' created.
        GlobalConstant.KP_Query("Update Master1 Set ParentGrp = ?, Alias = ? Where code = ?", 1, C_MS.MasterName2Code(Parent, GrpType, 0), AliasName, C_MS.MasterName2Code(Nm, GrpType, 0))
    End Sub

    ' Predefined parameter values: Item_Name is the value, Location the parameter's number (1 when not
    ' given), Group the item group it belongs to (else the picker).
    Private Sub ImportItemParameterMaster()
        Dim N As Integer
        For Each Row In ExcelRows()
            Dim Nm As String = Fld(Row, "Item_Name", "Parameter", "Name")
            ' Without an existence check, importing the same sheet twice adds every parameter
            ' value again.
            If Nm = "" Then Continue For
            Dim Grp As String = Fld(Row, "Group") : If Grp = "" Then Grp = TxtParentGrp.TextBox1.Text
            ' Example: Location "3" gives parameter 3, while a blank or "0" gives 1.
            AddPredefineParameter(Nm, If(Val(Fld(Row, "Location")) > 0, CInt(Val(Fld(Row, "Location"))), 1), Fld(Row, "HSN_Code"), C_MS.MasterName2Code(Grp, 5, 0))
            N += 1
        Next
        ImportDone(N)
    End Sub

    ' Opening job cards (vchtype 42), one per row, stored as FrmOpnJobCardOpening reads them: an
    ' OpenJobCardOpn row of trantype 1 with party (MasterCode1), BOM (2), process BOM (3), item to
    ' produce (4), quantities and units, narration T1 and track ID T2. Missing parties and items are
    ' created under the group pickers. Gives the card's vchcode.
    Private Function SaveOpenJobCard(Row As Dictionary(Of String, String)) As Long
        Dim Party As String = Fld(Row, "Party_Name"), Item As String = Fld(Row, "Item_Name")
        ' A new party goes under Under_Group, else the account-group picker AccParentGrp rather
        ' than TxtParentGrp.
        If Party <> "" AndAlso C_MS.MasterName2Code(Party, 2, 0) = 0 Then CreateAccMaster(Party, If(Fld(Row, "Under_Group") <> "", Fld(Row, "Under_Group"), AccParentGrp.TextBox1.Text))
        Dim MU As String = Fld(Row, "Main_Unit") : If MU = "" Then MU = txtUnit.TextBox1.Text
        Dim AU As String = Fld(Row, "Alternate_Unit", "Alt_Unit") : If AU = "" Then AU = If(txtAltUnit.TextBox1.Text <> "", txtAltUnit.TextBox1.Text, MU)
        Dim SU As String = Fld(Row, "Sub_Unit") : If SU = "" Then SU = If(txtSubUnit.TextBox1.Text <> "", txtSubUnit.TextBox1.Text, AU)
        ' Groups and units are created only when the item itself is new. An existing item keeps
        ' its own setup.
        If Item <> "" AndAlso C_MS.MasterName2Code(Item, 6, 0) = 0 Then
            Dim Grp As String = Fld(Row, "Group") : If Grp = "" Then Grp = TxtParentGrp.TextBox1.Text
            If Grp <> "" AndAlso C_MS.MasterName2Code(Grp, 5, 0) = 0 Then CreateItmGrp(Grp)
            For Each U In {MU, AU, SU}
                If U <> "" AndAlso C_MS.MasterName2Code(U, 8, 0) = 0 Then CreateUnit(U)
            Next
            ' Unlike the item import there is no conversion factor here, and Qty is also accepted
            ' for the main quantity.
            CreateItemMaster(Item, Grp, MU, AU, SU, Val(Fld(Row, "Main_Qty", "Qty")), Val(Fld(Row, "Alt_Qty")), Val(Fld(Row, "Sub_Qty")))
        End If
        ' The vchcode is taken before the insert and returned, so the reference import can tie its
        ' row to this card.
        Dim VchCode As Long = GetMaxVchcode()
        Dim D As String = Fld(Row, "Date", "Voucher_Date")
        ' A blank date column gives the financial year's first day.
        Dim Dated As Date = If(D <> "", GlobalConstant.SetDateString_2_DateDDMM(D), CDate(NewGlobalConstant.CompanyInfoIxdatix.FYBegin))
        ' One line per card (srno 1, B1 0). The BOM is looked up with type 15 and the process BOM
        ' with type 208; a blank name in either is looked up as it stands.
        GlobalConstant.KP_Query("Insert into OpenJobCardOpn (srno, vchcode, VchType, trantype, dated, VchNo, MasterCode1, MasterCode2, MasterCode3, MasterCode4, MainQty, MainUnit, AltQty, AltUnit, SubQty, SubUnit, T1, T2, B1) values (1,?,42,1,?,?,?,?,?,?,?,?,?,?,?,?,?,?,0)", 1,
            VchCode, Dated, Fld(Row, "Job_Card_No", "Vch_No", "Voucher_No"), C_MS.MasterName2Code(Party, 2, 0), C_MS.MasterName2Code(Fld(Row, "BOM", "Bom_Name"), 15, 0),
            C_MS.MasterName2Code(Fld(Row, "Process_BOM", "Process_Bom"), 208, 0), C_MS.MasterName2Code(Item, 6, 0), Val(Fld(Row, "Main_Qty", "Qty")), C_MS.MasterName2Code(MU, 8, 0),
            Val(Fld(Row, "Alt_Qty")), C_MS.MasterName2Code(AU, 8, 0), Val(Fld(Row, "Sub_Qty")), C_MS.MasterName2Code(SU, 8, 0), Fld(Row, "Narration"), Fld(Row, "Track_ID", "TrackID"))
        Return VchCode
    End Function

    Private Sub ImportOpenJobCardVch()
        Dim N As Integer
        For Each Row In ExcelRows()
            ' A row needs an item or a party to count as a card.
            If Fld(Row, "Item_Name") = "" AndAlso Fld(Row, "Party_Name") = "" Then Continue For
            SaveOpenJobCard(Row) : N += 1
        Next
        ImportDone(N)
    End Sub

    ' A party reference (OpenJobCardRef, TranType 1300) of the opening job card numbered in the row;
    ' the card is created from the row first when no card has that number.
    Private Sub ImportOpenJobCardVchRef()
        Dim N As Integer
        For Each Row In ExcelRows()
            If Fld(Row, "Item_Name") = "" AndAlso Fld(Row, "Party_Name") = "" Then Continue For
            Dim rs As ADODB.Recordset = GlobalConstant.KP_Query("Select vchcode From OpenJobCardOpn Where VchType = 42 And trantype = 1 And VchNo = ?", 1, Fld(Row, "Job_Card_No", "Vch_No", "Voucher_No"))
            ' With no card number, or no card carrying it, a new card is saved from the row. When
            ' several cards share the number, the first one returned is used.
            Dim VchCode As Long = If(rs.EOF OrElse Fld(Row, "Job_Card_No", "Vch_No", "Voucher_No") = "", SaveOpenJobCard(Row), CLng(rs.Fields("vchcode").Value))
            Dim Party As String = Fld(Row, "Party_Name")
            ' Repeated here because an existing card skips SaveOpenJobCard and its party creation.
            If Party <> "" AndAlso C_MS.MasterName2Code(Party, 2, 0) = 0 Then CreateAccMaster(Party, If(Fld(Row, "Under_Group") <> "", Fld(Row, "Under_Group"), AccParentGrp.TextBox1.Text))
            ' Each reference gets its own refcode from GetMaxRefcode at insert time.
            GlobalConstant.KP_Query("Insert into OpenJobCardRef (RefCode, vchcode, PartyCode, TranType) values (?,?,?,1300)", 1, GetMaxRefcode(), VchCode, C_MS.MasterName2Code(Party, 2, 0))
            N += 1
        Next
        ImportDone(N)
    End Sub
End Class

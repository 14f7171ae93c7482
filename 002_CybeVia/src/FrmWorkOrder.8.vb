' Loads a saved work order or job card voucher from vchData into FrmWorkOrder so it can be
' modified. LoadModify_InvData is the entry point: it runs helper routines as tasks and waits on
' each one, fills the header controls, and then writes one grid row per stored item until the
' first row whose item code is zero. It then marks reference adjustments read from VchItemref and
' recalculates the grid. InsertModifyGST_Info rebuilds the GSTSummary rows for ModVchCode, and it
' runs both before and after the grid is filled. vchData, ModVchCode, tmpSeriescode and enough
' grid rows for every stored item must be ready before LoadModify_InvData is called.
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports System.Drawing.Color
Imports System.Threading.Thread
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Runtime.InteropServices.Marshal
Imports System.Globalization.CultureInfo
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Drawing2D
Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form
#Region "Modify"
    ''' <summary>
    ''' Fills the form for modify mode in a fixed order: background routines, shortcut labels and
    ''' title, GST rows, header fields, grid rows, reference adjustments, GST rows again, and a
    ''' final recalculation. The grid rows must already exist, because cells are written by index
    ''' and rows are never added here.
    ''' </summary>
    Private Sub LoadModify_InvData()

        ' Start followed by Wait runs privedexAsync3 on the thread pool and blocks the UI thread
        ' until it ends. Nothing below therefore starts before it returns.
        Dim privedexAsync = New Task(AddressOf Me.privedexAsync3)
        privedexAsync.Start()
        privedexAsync.Wait()
        ' Shows the shortcut-key labels on the back screen. lbl_Short26 gets its Cancel or
        ' Activate text further down, once the cancelled state of the voucher is known.
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short22.Visible = True
        KpBackScreen1.lbl_Short23.Visible = True
        KpBackScreen1.lbl_Short24.Visible = True
        KpBackScreen1.lbl_Short25.Visible = True
        KpBackScreen1.lbl_Short26.Visible = True

        ' Only voucher type 30 changes the title. Any other type keeps the title that was already
        ' set.
        If InventryVchtype = 30 Then
            KpBackScreen1.lblTitle.Text = "Modify Job Card Voucher"
        End If

        Dim privedexAsync1 = New Task(AddressOf Me.privedexAsync1)
        privedexAsync1.Start()
        privedexAsync1.Wait()

        ' privedexAsync2 only starts a further task for TrialFocus1 and does not wait for it. This
        ' Wait therefore returns once TrialFocus1 has been started, not when it has finished.
        Dim privedexAsync2 = New Task(AddressOf Me.privedexAsync2)
        privedexAsync2.Start()
        privedexAsync2.Wait()


        InsertModifyGST_Info()

        ' Stored master codes are turned into display names through C_MS.MasterCode2Name before
        ' they are shown.
        txtProcessBom.TextBox1.Text = C_MS.MasterCode2Name(vchData.BOMCode)
        txtParty.TextBox1.Text = C_MS.MasterCode2Name(vchData.Party)
        txtBomUnit.TextBox1.Text = C_MS.MasterCode2Name(vchData.BomUnitCode)
        txtBomQty.TextBox1.Text = KPCurrencyFormat(vchData.BOMQty, ConfInventoryVij.QtyDecimal)
        ' Keeps the BOM quantity in the same formatted text as txtBomQty, and the BOM code as
        ' loaded, so later changes can be compared with what was loaded.
        tmpBomQty_beforeChange = KPCurrencyFormat(vchData.BOMQty, ConfInventoryVij.QtyDecimal)
        tmpBomCode_beforeChange = vchData.BOMCode
        ' vchData.Type is used directly as a list index, so it must lie within the item count of
        ' txtWType.ListBox1. TextControl is then copied from the text of the selected item.
        txtWType.ListBox1.SelectedIndex = vchData.Type
        txtWType.TextControl = txtWType.ListBox1.Text
        ListNotNo(vchData.BOMCode)
        Dim ProcessBOM As MasterStuctures.udtMasterProcessBOM
        ' The item to be produced comes from the process BOM master, not from vchData, so it shows
        ' what the master holds now.
        ProcessBOM = LoadProcessBOMMaster(vchData.BOMCode, "")
        lblItemProduce.Text = "Item to be produced : " + C_MS.MasterCode2Name(ProcessBOM.ItemProduce)

        txtItemProduced.Text = C_MS.MasterCode2Name(ProcessBOM.ItemProduce)
        lblItemProduce.Visible = True

        ' SpecifySalesman1 picks the item mode: False shows Single Item and True shows Multi Item.
        ' The text box and the list are both set so they stay in step.
        If vchData.udtSalesman.SpecifySalesman1 = False Then
            txtType.TextBox1.Text = "Single Item"
            txtType.ListBox1.Text = "Single Item"
        ElseIf vchData.udtSalesman.SpecifySalesman1 = True Then
            txtType.TextBox1.Text = "Multi Item"
            txtType.ListBox1.Text = "Multi Item"
        End If

        ' Keeps the voucher's own currency code and conversion rate for the later recalculation.
        tmpCurrencyCode = vchData.CurrencyCode
        tmpCurrencyConRate = vchData.CurrencyRate
        ' GetVchNo_Type is called once for each branch that is tested. A value outside 0 to 2
        ' leaves the visibility of the voucher number unchanged.
        If C_MS.GetVchNo_Type(tmpSeriescode) = 0 Then ' //auto
            txtVchNo.Enabled = False
            txtVchNo.Visible = True
            lblVchno.Visible = True
        ElseIf C_MS.GetVchNo_Type(tmpSeriescode) = 1 Then ' //Manual
            txtVchNo.Enabled = True
            txtVchNo.Visible = True
            lblVchno.Visible = True
        ElseIf C_MS.GetVchNo_Type(tmpSeriescode) = 2 Then ' //None
            txtVchNo.Visible = False
            lblVchno.Visible = False
        End If


        txtDateNepali.TextDateBefore = vchData.VchDate
        txtVchNo.TextBox1.Text = vchData.Vchno
        txtNarration1.TextBox1.Text = vchData.Narr1
        txtNarration2.TextBox1.Text = vchData.Narr2
        ' An empty first grid row, with item code 0, is taken to mean a cancelled voucher. The
        ' grid and Save are then disabled, and Alt+X is offered as Activate instead of Cancel.
        If vchData.GridInfoWorkOrder(0).ItemCode = 0 Then
            lblCancel.Visible = True
            KpGridW1.Enabled = False
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Activate"
        Else
            lblCancel.Visible = False
            KpGridW1.Enabled = True
            cmdSave.Enabled = True
            KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        End If
        ' A MatIssRecType of 0 shows Fixed, and any other value shows Open.
        If vchData.MatIssRecType = 0 Then
            txtMode.TextControl = "Fixed"
        Else
            txtMode.TextControl = "Open"
        End If


        ' Reads at most 1000 rows and stops at the first row whose ItemCode is 0. Grid row i
        ' always maps to stored row i, with no gaps. A voucher with an empty first row fills no
        ' rows.
        For i = 0 To 999

            If vchData.GridInfoWorkOrder(i).ItemCode = 0 Then Exit For
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Item).Value = vchData.GridInfoWorkOrder(i).ItemName
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ProcessName).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).ProcessCode)
            ' WorkingArea codes 1 to 3 map to their labels. Any other code leaves the cell as it
            ' was.
            If vchData.GridInfoWorkOrder(i).WorkingArea = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_WorkArea).Value = "In-house"
            ElseIf vchData.GridInfoWorkOrder(i).WorkingArea = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_WorkArea).Value = "OS.Job Work"
            ElseIf vchData.GridInfoWorkOrder(i).WorkingArea = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_WorkArea).Value = "Open Area"
            End If
            ' ModeType codes 1 to 4 map to Output Goods, Input Goods, Issued and Received. Any
            ' other code leaves the cell unchanged.
            If vchData.GridInfoWorkOrder(i).ModeType = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ModeType).Value = "Output Goods"
            ElseIf vchData.GridInfoWorkOrder(i).ModeType = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ModeType).Value = "Input Goods"
            ElseIf vchData.GridInfoWorkOrder(i).ModeType = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ModeType).Value = "Issued"
            ElseIf vchData.GridInfoWorkOrder(i).ModeType = 4 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ModeType).Value = "Received"
            End If

            ' V1 holds the item-type code from 0 to 3. Here 0 is Raw Material, unlike WorkingArea
            ' and ModeType, which start at 1.
            If vchData.GridInfoWorkOrder(i).V1 = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemType).Value = "Raw Material"
            ElseIf vchData.GridInfoWorkOrder(i).V1 = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemType).Value = "Semi FG (Previous Process)"
            ElseIf vchData.GridInfoWorkOrder(i).V1 = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemType).Value = "Stock"
            ElseIf vchData.GridInfoWorkOrder(i).V1 = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ItemType).Value = "Next Process"
            End If

            ' The Boolean V2 is shown as Y or N in the base-item column.
            If vchData.GridInfoWorkOrder(i).V2 = True Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BaseItem).Value = "Y"
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_BaseItem).Value = "N"

            End If

            ' WastageType selects how the wastage figure is read. Code 0 is a percentage, 1 is a
            ' lump sum, and 2 to 4 are per main, alternate or sub quantity.
            Select Case vchData.GridInfoWorkOrder(i).WastageType
                Case 0 : KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Percentage"
                Case 1 : KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Lumsum"
                Case 2 : KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Per Main Qty."
                Case 3 : KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Per Alt. Qty."
                Case 4 : KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageType).Value = "Per Sub Qty."
            End Select

            KpGridW1.Grid.Rows(i).Cells(GrdTag_TrackingID).Value = vchData.GridInfoWorkOrder(i).AddFld1
            KpGridW1.Grid.Rows(i).Cells(GrdTag_remarks1).Value = vchData.GridInfoWorkOrder(i).AddFld2
            KpGridW1.Grid.Rows(i).Cells(GrdTag_remarks2).Value = vchData.GridInfoWorkOrder(i).AddFld3
            KpGridW1.Grid.Rows(i).Cells(GrdTag_StkMC).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).StkMCCode)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MC).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).MCCode)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Bin).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).BINCode)
            ' Each quantity uses its own decimal setting from ConfInventoryVij. Conversion
            ' factors, wastage quantities and labour charges are always shown with 2 decimals.
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).TagQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainQty).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).MainQty, ConfInventoryVij.QtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltQty).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).AltQty, ConfInventoryVij.AltQtyDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubQty).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).SubQty, ConfInventoryVij.SubUnitDecimal)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFAU).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).ConFAU, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFSU).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).ConFSU, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).MainUnit)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).TagUnit)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Wastage).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).WastageMainQty, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageUnit).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).WastageMainUnit)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).AltUnit)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).SubUnit)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageAltQty).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).WastageAltQty, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageSubQty).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).WastageSubQty, 2)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageAltUnit).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).WastageAltUnit)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_WastageSubUnit).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).WastageSubUnit)


            KpGridW1.Grid.Rows(i).Cells(GrdTag_Worker).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).Worker)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_Machine).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).Machine)
            KpGridW1.Grid.Rows(i).Cells(GrdTag_LabourCharges).Value = KPQuantityFormat(vchData.GridInfoWorkOrder(i).LabourCharges, 2)

            KpGridW1.Grid.Rows(i).Cells(GrdTag_StkMC).Value = C_MS.MasterCode2Name(vchData.GridInfoWorkOrder(i).StkMCCode)

            ' Builds the caption of the alternate-unit conversion from the unit names already
            ' written in this row. These come from the MainUnit and AltUnit cells, so they must be
            ' filled first. With main unit Kg and alternate unit Bag, ConFTypeAU 0 gives Bag/Kg
            ' and any other value gives Kg/Bag.
            If vchData.GridInfoWorkOrder(i).ConFTypeAU = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeAU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            End If

            ' The sub-unit conversion caption has four forms. Codes 0 and 1 pair the sub unit with
            ' the alternate unit, and codes 2 and 3 pair it with the main unit. The even code puts
            ' the sub unit first. A code outside 0 to 3 leaves the cell unchanged.
            If vchData.GridInfoWorkOrder(i).ConFTypeSU = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value
            ElseIf vchData.GridInfoWorkOrder(i).ConFTypeSU = 1 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            ElseIf vchData.GridInfoWorkOrder(i).ConFTypeSU = 2 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value
            ElseIf vchData.GridInfoWorkOrder(i).ConFTypeSU = 3 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(i).Cells(GrdTag_SubUnit).Value
            End If

            ' V5 of 0 means the row prints on the work order. This is the opposite of the usual
            ' reading of 0 as No.
            If vchData.GridInfoWorkOrder(i).V5 = 0 Then
                KpGridW1.Grid.Rows(i).Cells(GrdTag_PrintWO).Value = "Y"
            Else
                KpGridW1.Grid.Rows(i).Cells(GrdTag_PrintWO).Value = "N"
            End If

            ' Runs once each row is filled, so it sees the row's final values when it sets which
            ' cells can be edited.
            CheckParamEnable(i)

        Next

        Dim rs As Recordset
        rs = New ADODB.Recordset
        ' Finds this voucher's type 41 references with Method 1 that already have a matching
        ' Method 2 entry under the same RefCode. Adj is the VchCode of the first such matching
        ' entry, and the outer filter drops references that have no match.
        rs = C_EQ.RunSqlQueryReturn("Select *  From (  Select   ItemSrNo,RefCode,(Select Top 1 V1.VchCode  From VchItemref as V1 Where V1.RefCode=VchItemref.RefCode and V1.recType=41 and V1.Method=2    ) as Adj  From VchItemref Where VchCode=" & ModVchCode & " and recType=41 and Method=1 ) as RPT Where Adj Is Not Null", 1)
        Do Until rs.EOF
            ' ItemSrNo is 1-based, so ItemSrNo 3 is written to grid row index 2. The adjusting
            ' voucher code is shown as the reference already used.
            KpGridW1.Grid.Rows(Val(rs.Fields("ItemSrNo").Value) - 1).Cells(GrdTag_RefUsed).Value = rs.Fields("Adj").Value
            rs.MoveNext()
        Loop
        ' Runs the GST rebuild a second time. Each run begins by deleting the rows for ModVchCode,
        ' so the rows are replaced, not doubled.
        InsertModifyGST_Info()
        ' Recalculates last, after every row and the reference cells are in place.
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Deletes the GSTSummary rows for ModVchCode through the temporary query path, reads the
    ''' voucher's GSTSummary rows through the normal query path, and inserts each row back through
    ''' the temporary path. If no rows are read, nothing is inserted after the delete.
    ''' </summary>
    Private Sub InsertModifyGST_Info()

        Dim rs As Recordset
        rs = New ADODB.Recordset
        Dim StrAryQueries As String = ""
        ' The delete must run before the read-and-insert loop. Otherwise a repeated call would add
        ' a second copy of every row.
        rs = C_EQ.RunTmpSqlQueryExecute("Delete * from GSTSummary where vchcode = " & ModVchCode, 1)
        rs = C_EQ.RunSqlQueryReturn("select * from GSTSummary where vchcode = " & ModVchCode, 1)
        Do Until rs.EOF

            ' Each row is built as an ordered list of column-name and SQL-text pairs. The list is
            ' then joined into one INSERT statement.
            Dim c As NewGlobalConstant.Galaxy
            Dim coll As New List(Of NewGlobalConstant.Galaxy)
            StrAryQueries = ""

            coll.Add(New NewGlobalConstant.Galaxy("VchCode", KP_LongValue(rs.Fields("VchCode").Value)))
            ' The date is written as a #MM/dd/yyyy# literal with the invariant culture. This keeps
            ' the SQL date form the same whatever culture the machine uses.
            coll.Add(New NewGlobalConstant.Galaxy("Dated", "#" & CDate(rs.Fields("Dated").Value).ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#"))
            coll.Add(New NewGlobalConstant.Galaxy("SeriesCode", rs.Fields("SeriesCode").Value))
            coll.Add(New NewGlobalConstant.Galaxy("VchType", rs.Fields("VchType").Value))
            coll.Add(New NewGlobalConstant.Galaxy("RecType", rs.Fields("RecType").Value))
            ' SrNo is written one lower than it was read. A row with SrNo 5 is inserted with SrNo
            ' 4.
            coll.Add(New NewGlobalConstant.Galaxy("SrNo", rs.Fields("SrNo").Value - 1))
            ' The text fields go through KP_StringValue, while the numeric fields are placed in
            ' the statement as their raw field values.
            coll.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(rs.Fields("VchNo").Value)))
            coll.Add(New NewGlobalConstant.Galaxy("ItemCode", rs.Fields("ItemCode").Value))
            coll.Add(New NewGlobalConstant.Galaxy("HSNCode", KP_StringValue(rs.Fields("HSNCode").Value)))
            coll.Add(New NewGlobalConstant.Galaxy("SENo", KP_StringValue(rs.Fields("SENo").Value)))
            coll.Add(New NewGlobalConstant.Galaxy("TaxCat", rs.Fields("TaxCat").Value))
            coll.Add(New NewGlobalConstant.Galaxy("STPTCode", rs.Fields("STPTCode").Value))
            coll.Add(New NewGlobalConstant.Galaxy("TaxOnMrp", rs.Fields("TaxOnMrp").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ItmMainQty", rs.Fields("ItmMainQty").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ItmAltQty", rs.Fields("ItmAltQty").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ItmSubQty", rs.Fields("ItmSubQty").Value))
            coll.Add(New NewGlobalConstant.Galaxy("PartyCode", rs.Fields("PartyCode").Value))
            coll.Add(New NewGlobalConstant.Galaxy("PartyState", rs.Fields("PartyState").Value))
            coll.Add(New NewGlobalConstant.Galaxy("PartyStateCode", rs.Fields("PartyStateCode").Value))
            coll.Add(New NewGlobalConstant.Galaxy("LocalInterstate", rs.Fields("LocalInterstate").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ZeroTaxType", rs.Fields("ZeroTaxType").Value))
            coll.Add(New NewGlobalConstant.Galaxy("CompState", rs.Fields("CompState").Value))
            coll.Add(New NewGlobalConstant.Galaxy("CompStateCode", rs.Fields("CompStateCode").Value))
            coll.Add(New NewGlobalConstant.Galaxy("GSTRepBasis", rs.Fields("GSTRepBasis").Value))
            coll.Add(New NewGlobalConstant.Galaxy("TypeOfDealear", rs.Fields("TypeOfDealear").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ActualAmt", rs.Fields("ActualAmt").Value))
            coll.Add(New NewGlobalConstant.Galaxy("TaxAmt", rs.Fields("TaxAmt").Value))
            coll.Add(New NewGlobalConstant.Galaxy("TaxRate", rs.Fields("TaxRate").Value))
            coll.Add(New NewGlobalConstant.Galaxy("RefNo", KP_StringValue(rs.Fields("RefNo").Value)))
            coll.Add(New NewGlobalConstant.Galaxy("IGSTPer", rs.Fields("IGSTPer").Value))
            coll.Add(New NewGlobalConstant.Galaxy("CGSTPer", rs.Fields("CGSTPer").Value))
            coll.Add(New NewGlobalConstant.Galaxy("SGSTPer", rs.Fields("SGSTPer").Value))
            coll.Add(New NewGlobalConstant.Galaxy("IGSTAmt", rs.Fields("IGSTAmt").Value))
            coll.Add(New NewGlobalConstant.Galaxy("CGSTAmt", rs.Fields("CGSTAmt").Value))
            coll.Add(New NewGlobalConstant.Galaxy("SGSTAmt", rs.Fields("SGSTAmt").Value))
            coll.Add(New NewGlobalConstant.Galaxy("Surcharge", rs.Fields("Surcharge").Value))
            coll.Add(New NewGlobalConstant.Galaxy("SurchargeAmt", rs.Fields("SurchargeAmt").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ACessRate", rs.Fields("ACessRate").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ACessAmt", rs.Fields("ACessAmt").Value))
            ' The item-level GST percentages are copied from the same IGSTPer, CGSTPer and SGSTPer
            ' fields as the header percentages. Both sets of columns therefore get identical
            ' values.
            coll.Add(New NewGlobalConstant.Galaxy("ItemIGSTPer", rs.Fields("IGSTPer").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ItemCGSTPer", rs.Fields("CGSTPer").Value))
            coll.Add(New NewGlobalConstant.Galaxy("ItemSGSTPer", rs.Fields("SGSTPer").Value))


            StrAryQueries = ""

            StrAryQueries = StrAryQueries & "Insert into  GSTSummary ("

            ' Column names and values are joined in the same loop order, so position k of the
            ' values always matches position k of the columns.
            For k = 0 To coll.Count - 1
                c = coll(k)
                If k > 0 Then StrAryQueries = StrAryQueries & ","
                StrAryQueries = StrAryQueries & c.ColumnName


            Next
            StrAryQueries = StrAryQueries & ") values ("

            For k = 0 To coll.Count - 1
                c = coll(k)
                If k > 0 Then StrAryQueries = StrAryQueries & ","
                StrAryQueries = StrAryQueries & c.ColumnValue
            Next
            StrAryQueries = StrAryQueries & " )"
            ' Each row is inserted as soon as its statement is built. A failure part way through
            ' leaves the rows already inserted in place.
            C_EQ.RunTmpSqlQueryExecute(StrAryQueries, 1)

            rs.MoveNext()

        Loop
    End Sub
    ''' <summary>
    ''' Starts TrialFocus1 on the thread pool without waiting for it and returns at once. It has no
    ''' Await, so it runs synchronously up to that point.
    ''' </summary>
    Private Async Sub privedexAsync2()
        Dim privedexAfterbuilder As New Task(AddressOf TrialFocus1)
        privedexAfterbuilder.Start()
    End Sub
    ''' <summary>
    ''' Only declares a local that is never read. The Start and Wait in LoadModify_InvData therefore
    ''' add only the cost of scheduling a task.
    ''' </summary>
    Private Async Sub privedexAsync3()
        Dim res = 0

    End Sub
#End Region

End Class

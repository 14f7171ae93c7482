' Loads the gate pass entry screen, either blank for a new pass (ModVchCode = 0) or filled from a
' saved voucher. The Load handler resets vchData, settles how the voucher number is shown, and
' builds the mode list for InventryVchtype 28 (in) or 29 (out). It then sets up a 100-row item
' grid and, when editing, fills the grid, the header fields and vchData from tran2, tran1,
' VchOtherInfo and VchGatePassRef, and looks for attached jpg or pdf images named after the
' voucher number. The saved VchTransport rows are copied into the temporary database as INSERT
' statements, with date values written by KP_DateLiteral. The grid focus handlers reset shared
' entry state whenever the user moves around the grid.
Partial Public Class frmGatePassInOut
    Inherits System.Windows.Forms.Form

    Private Sub frmGatePassInOut_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The unique ID is taken from GlobalConstant when the form loads, so each open instance of
        ' this screen gets its own value.
        FormID = GlobalConstant.FormUniqueID
        Dim i As Integer
        Dim InventoryUDT As New GALRAZO.InventryVoucherUDT
        ' vchData is cleared first, so an edit load starts from an empty record and only the
        ' fields read below are filled in.
        vchData = InventoryUDT.ClearForNew_InventryVch(vchData)
        If ModVchCode = 0 Then GlobalConstant.tmpCurrencyConRate = 1
        If ModVchCode = 0 Then
            ' GetVchNo_Type for the selected series picks the numbering style. 0 fills in a
            ' generated number and locks the box. 1 leaves the box editable. 2 hides the number
            ' box and its label. Any other value leaves the controls as designed.
            If GlobalConstant.C_MS.GetVchNo_Type(GlobalConstant.SelectVchSeriesCode) = 0 And ModVchCode = 0 Then
                txtVchNo.Enabled = False
                txtVchNo.Visible = True
                lblVchno.Visible = True
                Dim NewVchSeting As GALRAZO.MasterService.udtVchSetting
                ' The generated number depends on the series code, the date as a dd.MM.yyyy
                ' string, the current box text and the books-from value. The result's AutoVchNo is
                ' kept in vchData alongside the displayed number.
                NewVchSeting = GlobalConstant.C_MS.GetVchNumber(GlobalConstant.SelectVchSeriesCode, CDate(txtDate.TextDateBefore).ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman)
                txtVchNo.TextBox1.Text = NewVchSeting.VchNo
                vchData.AutoVchNo = NewVchSeting.AutoVchNo
            ElseIf GlobalConstant.C_MS.GetVchNo_Type(GlobalConstant.SelectVchSeriesCode) = 1 Then ' Auto and Modi
                txtVchNo.Enabled = True
                txtVchNo.Visible = True
                lblVchno.Visible = True
            ElseIf GlobalConstant.C_MS.GetVchNo_Type(GlobalConstant.SelectVchSeriesCode) = 2 Then  ' Auto NoModi
                txtVchNo.Visible = False
                lblVchno.Visible = False
            End If
        End If
        ' Runs before the edit block below, so its default material centre only ever applies to a
        ' new pass.
        Call FormLoad_TaskC()
        ' The series config is loaded here with the series code current at this point. It is not
        ' reloaded after an edit load replaces tmpSeriescode, so the image folders used at the end
        ' of Load come from this config.
        VchSer = GlobalConstant.C_Config.LoadVoucherSeriesConfig(Me.tmpSeriescode, "")
        ' Both date pickers start from the books-from date and use the configured date format. An
        ' edit load later overwrites the values with the saved dates.
        txtDate.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtDate.TextLoadDateFormat = CType(GlobalConstant.ConfDefaultInfoVij.DateFormat, TextELoadDateFormat)
        KpBackScreen1.lblTitleSeries.Visible = True
        txtDocDate.TextDateBefore = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom
        txtDocDate.TextLoadDateFormat = CType(GlobalConstant.ConfDefaultInfoVij.DateFormat, TextELoadDateFormat)

        txtMode.ListBox1.Items.Clear()
        ' Type 28 offers Direct, plus Against Order only when purchase orders are enabled. Type 29
        ' always offers Direct, Sales, Delivery Note and Purchase Return. Both default to Direct.
        If Me.InventryVchtype = 28 Then
            txtMode.ListBox1.Items.Add("Direct")
            If GlobalConstant.ConfInventoryVij.EnablePurcOrder = True Then txtMode.ListBox1.Items.Add("Against Order")
            txtMode.TextBox1.Text = "Direct"
        ElseIf Me.InventryVchtype = 29 Then
            txtMode.ListBox1.Items.Add("Direct")
            txtMode.ListBox1.Items.Add("Sales")
            txtMode.ListBox1.Items.Add("Delivery Note")
            txtMode.ListBox1.Items.Add("Purchase Return")
            txtMode.TextBox1.Text = "Direct"
        End If
        ' The mode picker is shown only when there is a real choice. Type 28 without purchase
        ' orders has only Direct and is hidden, type 29 always has four entries and is shown, and
        ' any other type leaves the list empty and hidden.
        If txtMode.ListBox1.Items.Count > 1 Then
            txtMode.Visible = True
            lblType.Visible = True
        Else
            txtMode.Visible = False
            lblType.Visible = False
        End If

        KpBackScreen1.frm = Me
        ' The form is sized from the stored screen size. A screen 768 high gives a form 656 high
        ' placed 22 from the top.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The unit box defaults to the name of master code 1149. Edit loads replace it with the
        ' first grid row's unit.
        txtUnit.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(1149) 'PCS
        Call NewBlankVchSetting()

        If InventryVchtype = 28 Then : KpBackScreen1.lblTitle.Text = "Gate Pass IN" : End If
        If InventryVchtype = 29 Then : KpBackScreen1.lblTitle.Text = "Gate Pass Out" : End If

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 128)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(220, 250, 250)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 128)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(220, 250, 250)
        Me.BackColor = Color.FromArgb(220, 250, 250)

        ' Columns are addressed by the GrdTag_* indexes, so the column count must cover every
        ' index used below.
        KpGridW1.Grid.ColumnCount = GrdTagColumnCount
        KpGridW1.Grid.Columns(GrdTag_ItmName).Name = "Item Description"
        KpGridW1.Grid.Columns(GrdTag_Qty).Name = "Qty"
        KpGridW1.Grid.Columns(GrdTag_Unit).Name = "Unit"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"

        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            ' Sorting is turned off so rows stay in entry order and keep the row numbers written
            ' into the headers below.
            KpGridW1.Grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        KpGridW1.Grid.Columns(GrdTag_ItmName).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Qty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Unit).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Amount).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_ItmName).Width = 300
        KpGridW1.Grid.Columns(GrdTag_Qty).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Unit).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 150

        ' The grid always holds a fixed 100 rows, and their headers read 1 to 100.
        KpGridW1.Grid.RowCount = 100
        For Each Row As DataGridViewRow In KpGridW1.Grid.Rows
            Row.HeaderCell.Value = String.Format("{0}", Row.Index + 1)
        Next
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White

        ' Lets pending paint and input messages run before the database reads below.
        Application.DoEvents()

        ''DataGrid 
        If ModVchCode > 0 Then
            Dim Rs1 As New ADODB.Recordset
            Dim LoopVar, GridIndex As Integer
            ' Item lines come from tran2 in the order the recordset returns them and fill the grid
            ' from row 0 down. t1 is the description, v1 the quantity, v4 a unit master code
            ' turned into its name, and v11 the amount.
            Rs1 = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from tran2 where  vchcode = " & ModVchCode & "", 1)
            LoopVar = 0
            GridIndex = 0
            Do While Rs1.EOF = False
                KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_ItmName).Value = Rs1.Fields("t1").Value
                KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Qty).Value = GlobalConstant.KPCurrencyFormat(Rs1.Fields("v1").Value, 2)
                KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Unit).Value = GlobalConstant.C_MS.MasterCode2Name(Rs1.Fields("v4").Value)
                KpGridW1.Grid.Rows(GridIndex).Cells(GrdTag_Amount).Value = GlobalConstant.KPCurrencyFormat(Rs1.Fields("v11").Value, 2)
                GridIndex = GridIndex + 1
                Rs1.MoveNext()
            Loop

            ' The entry boxes show the first grid row, so an edit opens with the first item ready
            ' to change.
            txtDec.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value
            txtQty.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Qty).Value
            txtUnit.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Unit).Value
            txtAmt.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value

            ' The header comes from tran1. If more than one row matches, the last row's values are
            ' the ones left in the controls and vchData.
            Rs1 = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from tran1 where  vchcode = " & ModVchCode & "", 1)
            Do While Rs1.EOF = False
                txtVchNo.TextBox1.Text = Trim(Rs1.Fields("VchNo").Value)
                ' The series code is replaced by the voucher's own, and vchData.SeriesCode is kept
                ' in step with it.
                tmpSeriescode = Rs1.Fields("SeriesCode").Value
                txtMatCent.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(Rs1.Fields("v2").Value)
                txtParty.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(Rs1.Fields("v1").Value)

                vchData.MatIssRecType = Rs1.Fields("MatIssRecType").Value
                vchData.Party = Rs1.Fields("v1").Value
                vchData.SeriesCode = tmpSeriescode
                vchData.MatCent = Rs1.Fields("v2").Value
                vchData.Vchno = Trim(Rs1.Fields("VchNo").Value)

                txtNarration1.TextBox1.Text = Rs1.Fields("Narration1").Value
                txtNarration2.TextBox1.Text = Rs1.Fields("Narration2").Value
                vchData.CreationTime = Rs1.Fields("Creation Time").Value
                vchData.CreationDate = Rs1.Fields("Creation Date").Value

                ' MatIssRecType codes 0 to 4 map to the mode texts. Any other code leaves the mode
                ' at Direct, set above.
                If vchData.MatIssRecType = 0 Then txtMode.TextBox1.Text = "Direct"
                If vchData.MatIssRecType = 1 Then txtMode.TextBox1.Text = "Against Order"
                If vchData.MatIssRecType = 2 Then txtMode.TextBox1.Text = "Sales"
                If vchData.MatIssRecType = 3 Then txtMode.TextBox1.Text = "Delivery Note"
                If vchData.MatIssRecType = 4 Then txtMode.TextBox1.Text = "Purchase Return"
                ' Each date box gets both its display text in dd-MM-yyyy and its TextDateBefore
                ' value, which is what vchData.VchDate and VchDualDate are later read from.
                txtDate.TextBox1.Text = Format(Rs1.Fields("Dated").Value, "dd-MM-yyyy")
                txtDate.TextDateBefore = Rs1.Fields("Dated").Value
                txtDocDate.TextBox1.Text = Format(Rs1.Fields("StkUpdateDated").Value, "dd-MM-yyyy")
                txtDocDate.TextDateBefore = Rs1.Fields("StkUpdateDated").Value
                txtDocNo.TextBox1.Text = Rs1.Fields("T1").Value

                vchData.AutoVchNo = Rs1.Fields("AutoVchNo").Value
                vchData.VchDate = Rs1.Fields("Dated").Value
                vchData.VchDualDate = Rs1.Fields("StkUpdateDated").Value
                Rs1.MoveNext()
            Loop
            ''Dont remove may be use to future.
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchTransport  ", 1)
            ' The temporary VchTransport table has just been emptied, so after this loop it holds
            ' only this voucher's transport rows, copied from the main database.
            CompInfo.KP_dr = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from VchTransport where vchcode = " & ModVchCode & " ", 1)
            Do While CompInfo.KP_dr.EOF = False
                Dim tmpAll As String = ""
                Dim KP_FldIndex As Integer = 0
                Dim Fld_Vchdata As New List(Of NewGlobalConstant.Galaxy)
                ' Each column becomes a name and SQL literal pair. Text columns go through
                ' KP_StringValue, date columns through KP_DateLiteral, and the rest use the
                ' recordset value as it stands.
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("VchCode", CompInfo.KP_dr.Fields("VchCode").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("VchType", CompInfo.KP_dr.Fields("VchType").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("VchNo", KP_StringValue(CompInfo.KP_dr.Fields("VchNo").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("Transport", KP_StringValue(CompInfo.KP_dr.Fields("Transport").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("TransportCode", CompInfo.KP_dr.Fields("TransportCode").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("TransportID", KP_StringValue(CompInfo.KP_dr.Fields("TransportID").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("GRNo", KP_StringValue(CompInfo.KP_dr.Fields("GRNo").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("Station", KP_StringValue(CompInfo.KP_dr.Fields("Station").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("Dated", KP_DateLiteral(CompInfo.KP_dr.Fields("Dated").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("Vechile", KP_StringValue(CompInfo.KP_dr.Fields("Vechile").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("PinNo", KP_StringValue(CompInfo.KP_dr.Fields("PinNo").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("EwayRequire", CompInfo.KP_dr.Fields("EwayRequire").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("EwayInvRequire", CompInfo.KP_dr.Fields("EwayInvRequire").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("GenEWayEInv", CompInfo.KP_dr.Fields("GenEWayEInv").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("ModeTransport", KP_StringValue(CompInfo.KP_dr.Fields("ModeTransport").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("DisInKm", CompInfo.KP_dr.Fields("DisInKm").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("SubWayType", CompInfo.KP_dr.Fields("SubWayType").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("TransactionType", CompInfo.KP_dr.Fields("TransactionType").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("DispatchReq", CompInfo.KP_dr.Fields("DispatchReq").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("T1", KP_StringValue(CompInfo.KP_dr.Fields("T1").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("T2", KP_StringValue(CompInfo.KP_dr.Fields("T2").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("T3", KP_StringValue(CompInfo.KP_dr.Fields("T3").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("T4", KP_StringValue(CompInfo.KP_dr.Fields("T4").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("T5", KP_StringValue(CompInfo.KP_dr.Fields("T5").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("T6", KP_StringValue(CompInfo.KP_dr.Fields("T6").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("T7", KP_StringValue(CompInfo.KP_dr.Fields("T7").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("T8", KP_StringValue(CompInfo.KP_dr.Fields("T8").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("DispatchState", CompInfo.KP_dr.Fields("DispatchState").Value))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("EWayBillNo", KP_StringValue(CompInfo.KP_dr.Fields("EWayBillNo").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("EWayBillDate", KP_DateLiteral(CompInfo.KP_dr.Fields("EWayBillDate").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("EInvAckNo", KP_StringValue(CompInfo.KP_dr.Fields("EInvAckNo").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("EInvAckDate", KP_DateLiteral(CompInfo.KP_dr.Fields("EInvAckDate").Value)))
                Fld_Vchdata.Add(New NewGlobalConstant.Galaxy("EInvIRN", KP_StringValue(CompInfo.KP_dr.Fields("EInvIRN").Value)))

                tmpAll = ""
                ' The column list and the value list are built in the same order from Fld_Vchdata,
                ' with a comma before every entry but the first. Two pairs give "Insert into
                ' VchTransport (VchCode,VchType) values (12,29 )".
                tmpAll &= "Insert into  VchTransport ("
                For KP_FldIndex = 0 To Fld_Vchdata.Count - 1
                    If KP_FldIndex > 0 Then tmpAll &= ","
                    tmpAll &= Fld_Vchdata(KP_FldIndex).ColumnName
                Next
                tmpAll &= ") values ("
                KP_FldIndex = 0
                For KP_FldIndex = 0 To Fld_Vchdata.Count - 1
                    If KP_FldIndex > 0 Then tmpAll &= ","
                    tmpAll &= Fld_Vchdata(KP_FldIndex).ColumnValue
                Next
                tmpAll &= " )"

                GlobalConstant.C_EQ.RunTmpSqlQueryExecute(tmpAll, 1)
                CompInfo.KP_dr.MoveNext()
            Loop
            If 1 = 1 Then
                Dim rscmbMerge As New ADODB.Recordset
                rscmbMerge.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                rscmbMerge = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT *  FROM VchOtherInfo where vchcode = " & ModVchCode & " ", 1)
                Do While rscmbMerge.EOF = False
                    ' Fields 1 to 20 of the row go into OFld_Vch(0) to OFld_Vch(19), skipping
                    ' field 0. With several matching rows, the last one's values remain.
                    For i = 0 To 19
                        MasterStuctures.OFld_Vch(i) = rscmbMerge.Fields(i + 1).Value
                    Next
                    rscmbMerge.MoveNext()
                Loop
                ' VchGatePassRef values override the narrations and party document date and number
                ' read from tran1. vchData's two dates are then re-read from the date boxes so
                ' they match what is shown.
                rscmbMerge = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT *  FROM VchGatePassRef where vchcode = " & ModVchCode & " ", 1)
                Do While rscmbMerge.EOF = False
                    txtNarration1.TextBox1.Text = rscmbMerge.Fields("Narration1").Value
                    txtNarration2.TextBox1.Text = rscmbMerge.Fields("Narration2").Value
                    txtDocDate.TextBox1.Text = Format(rscmbMerge.Fields("PartyDocDate").Value, "dd-MM-yyyy")
                    txtDocDate.TextDateBefore = rscmbMerge.Fields("PartyDocDate").Value
                    txtDocNo.TextBox1.Text = rscmbMerge.Fields("PartyDocNo").Value
                    vchData.VchDate = txtDate.TextDateBefore
                    vchData.VchDualDate = txtDocDate.TextDateBefore
                    rscmbMerge.MoveNext()
                Loop

                ' The attachment for each slot is looked up as folder\voucher number plus
                ' extension, so voucher 105 looks for Image2\105.jpg first. A jpg wins over a pdf
                ' with the same name.
                If System.IO.File.Exists(VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".jpg") Then
                    ' The image is read into memory, so the file itself is not kept open.
                    VchImage2.Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".jpg")))
                    VchImage2.ImageLocation = VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".jpg"
                ElseIf System.IO.File.Exists(VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".pdf") Then
                    ' A pdf cannot be previewed, so the slot shows the pdf icon. Only in this case
                    ' is the file path recorded in vchData, while a jpg's path is held in
                    ' ImageLocation.
                    VchImage2.Image = My.Resources.pdf
                    vchData.VchImageFileName2 = VchSer.udtConfigImageInfo.Image2 & "\" & txtVchNo.TextBox1.Text & ".pdf"
                End If

                ' The third image slot follows the same jpg-then-pdf lookup in the Image3 folder.
                If System.IO.File.Exists(VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".jpg") Then
                    VchImage3.Image = Image.FromStream(New System.IO.MemoryStream(System.IO.File.ReadAllBytes(VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".jpg")))
                    VchImage3.ImageLocation = VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".jpg"
                ElseIf System.IO.File.Exists(VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".pdf") Then
                    VchImage3.Image = My.Resources.pdf
                    vchData.VchImageFileName3 = VchSer.udtConfigImageInfo.Image3 & "\" & txtVchNo.TextBox1.Text & ".pdf"
                End If
            End If

        End If
        ' Lets the filled grid and controls paint before the form is shown.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Moving into a grid cell hides the pop-up editors and marks the current cell value as not yet
    ''' validated.
    ''' </summary>
    ' The screen's key captions (the keys frmGatePassInOut_KeyDown handles) and, for a new pass,
    ' the default material centre.
    Private Sub FormLoad_TaskC()
        ' Only the captions change here. The keys they name are handled elsewhere.
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete"
        ' For a new pass with an empty material centre, the box is filled with master code 201's
        ' name. A value already typed is kept.
        If ModVchCode = 0 And Len(Trim(txtMatCent.TextBox1.Text)) = 0 Then txtMatCent.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(201) 'Main Store
    End Sub

    ''' <summary>
    ''' The hidden pop-ups are the master list, number box and description box, so no editor stays
    ''' open over a different cell.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        ' CompInfo.GridValueValid is shared state, so the flag is cleared for whichever grid holds
        ' it.
        CompInfo.GridValueValid = False
        KpGridW1.BackColor = Color.Transparent
        ListMasters.Visible = False
        txtNumber.Visible = False
        txtDescription.Visible = False
    End Sub

    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus
        ' Puts back the white selection background set during Load, so the row that loses focus
        ' does not stay highlighted.
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
    End Sub

    ''' <summary>
    ''' Builds the SQL text for a date value inside the VchTransport INSERT.
    ''' </summary>
    Private Function KP_DateLiteral(ByVal Value As Object) As String
        ' A missing or database-null value becomes the bare word Null, so the column is stored
        ' empty rather than as a date.
        If Value Is Nothing OrElse IsDBNull(Value) Then Return "Null"
        ' The value is written month first in invariant culture between # marks, so the day and
        ' month never swap with the machine's regional settings. The fifth day of the third month
        ' at 14:07 gives #03/05/… 14:07:00#.
        Return "#" & CDate(Value).ToString("MM/dd/yyyy HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
    End Function

End Class

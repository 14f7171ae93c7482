' Sets up and fills the inventory voucher form's grids. GridSetup builds KpGridW1's item columns,
' derives every GrdTag_ column index from one base index and prepares the hidden three-column
' KpGridW2. LoadData reads a voucher by vchtype and vchno into vchData and copies its header
' fields to the form's controls. It then runs LoadDataConsumedItem, which derives TDS flags and
' adjustment totals from vchData, and finally replaces vchData with a second load.
' ColumnAddSideWay resizes and refills KpGridW1 from vchData's side-way rows, and the CellEnter
' handler sends grid entry either to the item-name lookup or to the item-list refresh.
Imports System.Data.SqlClient
Imports System.Drawing.Printing


Partial Public Class frmInventryVch


#Region "Custom Procedures "

    ''' <summary>
    ''' Builds KpGridW1's 26 data columns, one per CreateColumnHeader call, and then sets their
    ''' indexes, display order, list columns, numeric formats and totals. It must run before any
    ''' code that reads a GrdTag_ field, because those fields stay 0 until it has run.
    ''' </summary>
    Private Sub GridSetup()
        Try
            KpGridW1.GridLoad()
            KpGridW1.CreateColumnHeader("Sr.")
            KpGridW1.CreateColumnHeader("Code")
            KpGridW1.CreateColumnHeader("Particular ( Items)")
            KpGridW1.CreateColumnHeader("Tag")
            KpGridW1.CreateColumnHeader("Open")
            KpGridW1.CreateColumnHeader("HSN Code")
            KpGridW1.CreateColumnHeader("GST%")
            KpGridW1.CreateColumnHeader("Primary Qty.")
            KpGridW1.CreateColumnHeader("3")
            KpGridW1.CreateColumnHeader("Free")
            KpGridW1.CreateColumnHeader("2")
            KpGridW1.CreateColumnHeader("Unit")
            KpGridW1.CreateColumnHeader("Rate")

            KpGridW1.CreateColumnHeader("Disc %")
            KpGridW1.CreateColumnHeader("Tax %")
            KpGridW1.CreateColumnHeader("N. Price")
            KpGridW1.CreateColumnHeader("Profit%")
            KpGridW1.CreateColumnHeader("MRP")
            KpGridW1.CreateColumnHeader("Amount")
            KpGridW1.CreateColumnHeader("Disc Amt.")
            KpGridW1.CreateColumnHeader("Tax Amt.")
            KpGridW1.CreateColumnHeader("Net Amount")
            KpGridW1.CreateColumnHeader("Cost")
            KpGridW1.CreateColumnHeader("Profit Amt")
            KpGridW1.CreateColumnHeader("MFG Date")
            KpGridW1.CreateColumnHeader("EXP Date")

            ' GridThemesColumnAdd returns the base index. Each GrdTag_ field below is that base
            ' plus the header's position in the list above, so adding, removing or reordering a
            ' header means renumbering these offsets together.
            GrdTagS = GridThemesColumnAdd(KpGridW1, 0)

            GrdTag_SrNo = GrdTagS
            GrdTag_ItmCode = GrdTagS + 1
            GrdTag_ItmName = GrdTagS + 2
            GrdTag_Tag = GrdTagS + 3
            GrdTag_TagOpen = GrdTagS + 4
            GrdTag_GSTHSNCode = GrdTagS + 5
            GrdTag_GSTPer = GrdTagS + 6
            GrdTag_QtyPri = GrdTagS + 7
            GrdTag_Qty3 = GrdTagS + 8
            GrdTag_QtyFox = GrdTagS + 9
            GrdTag_Qty2 = GrdTagS + 10
            GrdTag_Unit = GrdTagS + 11
            GrdTag_Rate = GrdTagS + 12

            GrdTag_DiscPer = GrdTagS + 13
            GrdTag_TaxPer = GrdTagS + 14
            GrdTag_NetPrice = GrdTagS + 15
            GrdTag_ProfitPer = GrdTagS + 16
            GrdTag_MRP = GrdTagS + 17
            GrdTag_Amt = GrdTagS + 18
            GrdTag_DiscAmt = GrdTagS + 19
            GrdTag_TaxAmt = GrdTagS + 20
            GrdTag_NetAmt = GrdTagS + 21
            GrdTag_Cost = GrdTagS + 22
            GrdTag_ProfitAmt = GrdTagS + 23
            GrdTag_MFG = GrdTagS + 24
            GrdTag_EXP = GrdTagS + 25

            ' Each column from Code to MFG Date is given the display slot of the column after it.
            ' Setting DisplayIndex shifts the other columns, so, traced from creation order, the
            ' chain nets only two changes: Particular shows before Code, and EXP Date shows before
            ' MFG Date.
            KpGridW1.Grid.Columns(GrdTag_SrNo).DisplayIndex = GrdTag_SrNo
            KpGridW1.Grid.Columns(GrdTag_ItmCode).DisplayIndex = GrdTag_ItmName
            KpGridW1.Grid.Columns(GrdTag_ItmName).DisplayIndex = GrdTag_ItmCode
            KpGridW1.Grid.Columns(GrdTag_Tag).DisplayIndex = GrdTag_TagOpen
            KpGridW1.Grid.Columns(GrdTag_TagOpen).DisplayIndex = GrdTag_GSTHSNCode
            KpGridW1.Grid.Columns(GrdTag_GSTHSNCode).DisplayIndex = GrdTag_GSTPer
            KpGridW1.Grid.Columns(GrdTag_GSTPer).DisplayIndex = GrdTag_QtyPri
            KpGridW1.Grid.Columns(GrdTag_QtyPri).DisplayIndex = GrdTag_Qty3
            KpGridW1.Grid.Columns(GrdTag_Qty3).DisplayIndex = GrdTag_QtyFox
            KpGridW1.Grid.Columns(GrdTag_QtyFox).DisplayIndex = GrdTag_Qty2
            KpGridW1.Grid.Columns(GrdTag_Qty2).DisplayIndex = GrdTag_Unit
            KpGridW1.Grid.Columns(GrdTag_Unit).DisplayIndex = GrdTag_Rate

            KpGridW1.Grid.Columns(GrdTag_Rate).DisplayIndex = GrdTag_DiscPer
            KpGridW1.Grid.Columns(GrdTag_DiscPer).DisplayIndex = GrdTag_TaxPer
            KpGridW1.Grid.Columns(GrdTag_TaxPer).DisplayIndex = GrdTag_NetPrice
            KpGridW1.Grid.Columns(GrdTag_NetPrice).DisplayIndex = GrdTag_ProfitPer
            KpGridW1.Grid.Columns(GrdTag_ProfitPer).DisplayIndex = GrdTag_MRP
            KpGridW1.Grid.Columns(GrdTag_MRP).DisplayIndex = GrdTag_Amt
            KpGridW1.Grid.Columns(GrdTag_Amt).DisplayIndex = GrdTag_DiscAmt
            KpGridW1.Grid.Columns(GrdTag_DiscAmt).DisplayIndex = GrdTag_TaxAmt
            KpGridW1.Grid.Columns(GrdTag_TaxAmt).DisplayIndex = GrdTag_NetAmt
            KpGridW1.Grid.Columns(GrdTag_NetAmt).DisplayIndex = GrdTag_Cost
            KpGridW1.Grid.Columns(GrdTag_Cost).DisplayIndex = GrdTag_ProfitAmt
            KpGridW1.Grid.Columns(GrdTag_ProfitAmt).DisplayIndex = GrdTag_MFG
            KpGridW1.Grid.Columns(GrdTag_MFG).DisplayIndex = GrdTag_EXP


            ' The item name and the MFG and EXP date columns become list columns, the two dates
            ' with the "Grid" option. Each is 17 wider than the width of its list column.
            KpGridW1.SetColumnListWidth(GrdTag_ItmName, GridListBoxColumn.Width + 17)
            KpGridW1.SetListCol(GrdTag_ItmName)

            KpGridW1.SetColumnListWidth(GrdTag_MFG, GridListMFGDateColumn.Width + 17)
            KpGridW1.SetListCol(GrdTag_MFG, "Grid")

            KpGridW1.SetColumnListWidth(GrdTag_EXP, GridListEXPDateColumn.Width + 17)
            KpGridW1.SetListCol(GrdTag_EXP, "Grid")

            KpGridW1.Grid.ReadOnly = False
            ' Grid-wide numeric and null-for-zero settings come first, then per-column numeric
            ' formats. The three secondary quantity columns (headed "3", "Free" and "2") take an
            ' extra 0 argument that the other numeric columns do not.
            KpGridW1.SetNumericData(True)
            KpGridW1.SetNullForZeroData(True)
            KpGridW1.SetNumericDataGrid(GrdTag_Qty3, 0)
            KpGridW1.SetNumericDataGrid(GrdTag_QtyFox, 0)
            KpGridW1.SetNumericDataGrid(GrdTag_Qty2, 0)
            KpGridW1.SetNumericDataGrid(GrdTag_Rate)
            KpGridW1.SetNumericDataGrid(GrdTag_DiscPer)
            KpGridW1.SetNumericDataGrid(GrdTag_TaxPer)
            KpGridW1.SetNumericDataGrid(GrdTag_NetPrice)
            KpGridW1.SetNumericDataGrid(GrdTag_ProfitPer)
            KpGridW1.SetNumericDataGrid(GrdTag_MRP)
            KpGridW1.SetNumericDataGrid(GrdTag_Amt)
            KpGridW1.SetNumericDataGrid(GrdTag_DiscAmt)
            KpGridW1.SetNumericDataGrid(GrdTag_TaxAmt)
            KpGridW1.SetNumericDataGrid(GrdTag_NetAmt)
            KpGridW1.SetNumericDataGrid(GrdTag_Cost)
            KpGridW1.SetNumericDataGrid(GrdTag_ProfitAmt)


            KpGridW1.AutoCellIncrement = False


            InvNewColumn()

            ' These totals use literal column positions, not GrdTag_ fields, so they do not follow
            ' a change to GrdTagS or to the header order.
            ShowTotal(True, KpGridW1.Grid.ColumnCount, NewColumn, 6, 7, 8, 9, 10, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23)
            KpGridW1.ShowTotal(True, True, NewColumn, 0, 0, True, False)

            ' KpGridW2 gets Sr (width 1), Particular and Amount, with totals on its last column,
            ' and starts hidden.
            KpGridW2.CreateColumnHeader("Sr")
            KpGridW2.CreateColumnHeader("Particular")
            KpGridW2.CreateColumnHeader("Amount")
            KpGridW2.SetColumnWidth(0, 1)
            KpGridW2.SetColumnWidth(1, 500)
            KpGridW2.SetColumnWidth(2, 250)
            KpGridW2.SetNumericData(True)
            KpGridW2.SetNullForZeroData(True)
            ShowTotalW2(True, KpGridW2.Grid.ColumnCount - 1)
            KpGridW2.Visible = False
            KpGridW1.SkipNumct = GrdTag_Rate

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Column indexes into KpGridW1, written only by GridSetup as offsets from GrdTagS.
    ''' ColumnAddSideWay's local GrdTag_SrNo does not change them.
    ''' </summary>
    Dim GrdTag_SrNo As Integer
    Dim GrdTag_ItmCode As Integer
    Dim GrdTag_Tag As Integer
    Dim GrdTag_TagOpen As Integer
    Dim GrdTag_GSTHSNCode As Integer
    Dim GrdTag_GSTPer As Integer
    Dim GrdTag_QtyFox As Integer
    Dim GrdTag_Qty3 As Integer
    Dim GrdTag_Qty2 As Integer
    Dim GrdTag_MRP As Integer
    Dim GrdTag_DiscPer As Integer
    Dim GrdTag_DiscAmt As Integer
    Dim GrdTag_ProfitPer As Integer
    Dim GrdTag_ProfitAmt As Integer
    Dim GrdTag_Rate As Integer
    Dim GrdTag_Cost As Integer
    Dim GrdTag_QtyPri As Integer
    Dim GrdTag_MFG As Integer
    Dim GrdTag_EXP As Integer
    Dim GrdTag_Amt As Integer
    Dim GrdTag_NetPrice As Integer

    ''' <summary>
    ''' Order matters here. vchData must be loaded before LoadDataConsumedItem reads its BOE/PO
    ''' number, TDS settings and side-way amounts. The final call passes that updated vchData and
    ''' its department and replaces vchData again.
    ''' </summary>
    Private Sub LoadData()

        Try

            vchData = VoucherNew_LoadData(vchtype, vchno)
            txtNo.Text = vchData.VchNo
            txtSeries.Text = vchData.VchSeries
            ' txtDate gets a day/month/year string, so any code that parses it back must use the
            ' same order.
            txtDate.Text = Format(vchData.VchDate, "dd/MM/yyyy")
            ListMasters.TextBox1.Text = vchData.DepartmentNameCode
            ListNameDepartment.TextBox1.Text = vchData.PartyName
            PartyAddress1 = vchData.PartyAddress
            lblAddress1.Text = vchData.AdressVch
            lblAddress2.Text = vchData.AdressVch1
            txtDueDate.Text = vchData.VchDueDate
            txtDueDays.Text = vchData.VchDueDays
            lblCreditDays.Text = vchData.PartyCreditDays
            lblOverDue.Text = ""
            txtRemark.Text = vchData.VchRemarks

            lblAmount.Text = vchData.VchAmount
            lblRemark.Text = vchData.VchRemarks


            IsAdjustQty = vchData.AdjQtyApply

            GridInfo = vchData.GridInfo

            ListMasters.Select()

            ' The department text is written again after ListMasters.Select(), just before the
            ' second list's button handler runs with Nothing for sender and e, so that handler
            ' must not rely on either argument.
            ListMasters.TextBox1.Text = vchData.DepartmentNameCode
            ListNameDepartment.BtnOpenSecond_Click(Nothing, Nothing)
            ListNameDepartment.MyEnableHendler()

            LoadDataConsumedItem()

            vchData = VoucherNew_LoadData_ConsumedItem_Second(vchtype, vchno, vchData, vchData.DepartmentNameCode)

            NewCheck_UnitSelection = False

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the BOE/PO globals, derives TDS flags and the no-consumption adjustment totals from
    ''' vchData, and stores the BOE/PO number and date. It reads vchData, so LoadData's first load
    ''' must already have run.
    ''' </summary>
    Private Sub LoadDataConsumedItem()

        Try

            KpGridW2.Grid.ReadOnly = False

            ComanPreBOEPONo = ""
            ComanPreBOEPODate = ""

            LoadDataBOM_VirtualGodownisExist = False

            ComanPreBOEPONo_second = ""

            ComanPreBOEPONo = vchData.ComanPreBOEPONo
            ComanPreBOEPODate = vchData.CheckComanPreBOEPODate

            ' Check_Commanboe_is_required is True while this method runs and is cleared at its end
            ' on the normal path. If a step throws, the Catch leaves it True.
            Check_Commanboe_is_required = True

            NewCheck_UnitSelection = False
            ' The TDS flag can only be narrowed here. When it is already True it takes
            ' vchData.ComanTDSser, and without a side-way amount PartyTDS is forced off; when it
            ' is False nothing changes.
            If tmpTDSBooleanApplicable = True Then
                tmpTDSBooleanApplicable = vchData.ComanTDSser


                If vchData.SideWay_VchAmount = False Then
                    vchData.PartyTDS = False
                End If
            End If

            ' Only "Fix" and "Auto" set ComanPartyTDS; any other rate type keeps the loaded value.
            If vchData.ComanTDSRateType = "Fix" Then
                vchData.ComanPartyTDS = True
            ElseIf vchData.ComanTDSRateType = "Auto" Then
                vchData.ComanPartyTDS = False
            End If


            ' With Ramount_VirtualGodownFLG set, the add/less grid flag copies the ComanPartyTDS
            ' value just decided, so this step must follow the rate-type check.
            If Ramount_VirtualGodownFLG = True Then

                vchData.SideWay_ADDLessGrid = vchData.ComanPartyTDS

            End If

            vchData.PartyComTDSApplicable = vchData.CheckcomanPartyTDS


            NewCheck_UnitSelection = False

            textSearch_Show_ItemName2 = ""

            LoadForChangeValuesUpdate = True

            ShowPartyCode = False
            ShowPartyName = False
            ShowDepartmentCode = False
            ShowDepartmentName = False

            ' Only PBOEPORecords is taken from the lookup by BOE/PO number; the rest of tmpvchData
            ' is not used.
            Dim tmpvchData As NewVoucherGrid = VoucherNew_LoadData_NOConsumptionItem(vchData.ComanPreBOEPONo)

            vchData.PBOEPORecords = tmpvchData.PBOEPORecords

            Dim tmpTotal_VchAdj As Double = 0

            ' Sums VchAmount over the records. For example, 100, 250.5 and -30 give 320.5, and no
            ' records give 0.
            For i As Integer = 0 To vchData.PBOEPORecords.Count - 1 Step 1
                tmpTotal_VchAdj = tmpTotal_VchAdj + vchData.PBOEPORecords.Item(i).VchAmount
            Next

            vchData.Total_VchAdj_NOCI = tmpTotal_VchAdj
            vchData.Total_UnAdj_NOCI = vchData.Total_VchAdj_NOCI

            ' Without a side-way amount the unadjusted total equals the adjusted one. With one, it
            ' is SideWay_Amount plus the absolute adjusted total, so 500 and -320.5 give 820.5.
            If vchData.SideWay_VchAmount = True Then
                vchData.Total_UnAdj_NOCI = vchData.SideWay_Amount + Math.Abs(vchData.Total_VchAdj_NOCI)
            End If


            CommanBOEPONo_Myvariable = vchData.ComanPreBOEPONo
            CommanBOEPODate_myVariable = vchData.CheckComanPreBOEPODate

            Check_Commanboe_is_required = False

            KpGridW2_ReadOnly_NEW()

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Dim ColAddSideWayData As Boolean = False

    ''' <summary>
    ''' Acts only when vchData has a side-way amount and KpGridW1's column count differs from
    ''' SideWay_ColumnCount. It then resets the column count, widths and totals and, for non-trading
    ''' vouchers, fills cells from ComanGrid_UIRows_Update.
    ''' </summary>
    Private Sub ColumnAddSideWay()

        Try


            Try

                ' This local hides the form field of the same name, so the field keeps the index
                ' GridSetup gave it.
                Dim GrdTag_SrNo As Integer

                GrdTag_SrNo = GridThemesColumnAdd(KpGridW1)

                If vchData.SideWay_VchAmount = True Then

                    If KpGridW1.Grid.ColumnCount <> vchData.SideWay_ColumnCount Then

                        KpGridW1.Grid.ColumnCount = vchData.SideWay_ColumnCount

                        ' Widths go by position: columns 0 and 1 get 250, column 3 gets 240 and
                        ' columns from 4 on get 150. Column 0 is then narrowed to 100 when
                        ' SideWay_ItemcodeFLG is set.
                        For i As Integer = 0 To KpGridW1.Grid.ColumnCount - 1 Step 1

                            If i <= 1 Then
                                KpGridW1.Grid.Columns(i).Width = 250

                            ElseIf i = 2 Then

                                KpGridW1.Grid.Columns(i).Width = 0

                            ElseIf i = 3 Then
                                KpGridW1.Grid.Columns(i).Width = 240

                            ElseIf i > 3 Then

                                KpGridW1.Grid.Columns(i).Width = 150

                            End If


                        Next

                        If vchData.SideWay_ItemcodeFLG = True Then
                            KpGridW1.Grid.Columns(0).Width = 100
                        End If

                        KpGridW1.ShowTotal(False, True, KpGridW1.Grid.ColumnCount - 1, 1, 0, True, False)
                        KpGridW1.TotalGridColor(False)


                        ' SideWay_Is_Trading is text, so only the trimmed string "False" enables
                        ' the fill; any other text skips it.
                        If vchData.SideWay_Is_Trading.Trim = "False" Then

                            ' The row count follows the saved rows. With no saved rows the grid
                            ' keeps its current rows and no cell is written.
                            If vchData.ComanGrid_UIRows_Update.Count > 0 Then
                                KpGridW1.Grid.RowCount = vchData.ComanGrid_UIRows_Update.Count
                            End If

                            If vchData.ComanGrid_UIRows_Update.Count > 0 Then
                                For i As Integer = 0 To vchData.ComanGrid_UIRows_Update.Count - 1 Step 1

                                    If i >= KpGridW1.Grid.RowCount Then
                                        Exit For
                                    End If


                                    ' LnItem and LnNumber are parallel lists: LnItem(j) is the
                                    ' column index and LnNumber(j) is the value for that cell in
                                    ' row i.
                                    For j As Integer = 0 To vchData.ComanGrid_UIRows_Update.Item(i).LnItem.Count - 1 Step 1

                                        KpGridW1.Grid.Item(vchData.ComanGrid_UIRows_Update.Item(i).LnItem.Item(j), i).Value = vchData.ComanGrid_UIRows_Update.Item(i).LnNumber.Item(j)


                                        ' A saved "Yes" becomes 1 and "No" becomes an empty cell.
                                        ' For example, LnItem {5, 7} with LnNumber {"12", "Yes"}
                                        ' puts 12 in column 5 and 1 in column 7.
                                        If KpGridW1.Grid.Item(vchData.ComanGrid_UIRows_Update.Item(i).LnItem.Item(j), i).Value = "Yes" Then
                                            KpGridW1.Grid.Item(vchData.ComanGrid_UIRows_Update.Item(i).LnItem.Item(j), i).Value = 1
                                        End If

                                        If KpGridW1.Grid.Item(vchData.ComanGrid_UIRows_Update.Item(i).LnItem.Item(j), i).Value = "No" Then
                                            KpGridW1.Grid.Item(vchData.ComanGrid_UIRows_Update.Item(i).LnItem.Item(j), i).Value = ""
                                        End If
                                    Next


                                    ' One blank row is appended after the last saved row, so 3
                                    ' saved rows leave RowCount at 4.
                                    If i = vchData.ComanGrid_UIRows_Update.Count - 1 Then KpGridW1.Grid.RowCount += 1

                                Next

                            End If

                        End If

                    End If

                End If


            Catch ex As Exception
                CustomMsg(ex.Message, Me)
            End Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Public Sub ComanTextboxgrids_Update(ByVal BOENo As String)

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub InvNewColumn()

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub DataSave()

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub ControlsEvent()

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

#End Region

    Private Sub KpBackScreen1_Load(sender As Object, e As EventArgs) Handles KpBackScreen1.Load

    End Sub

    Dim Index_Item_Name As Integer

    ''' <summary>
    ''' In add mode, entering a cell runs the async item lookup; otherwise the item list for the
    ''' current row is reloaded. As an Async Sub the grid does not wait, and the code after the
    ''' Await runs when the lookup finishes, reading the current cell as it is at that point.
    ''' </summary>
    Private Async Sub KpGridW1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles KpGridW1.CellEnter

        Try

            If GridAdd Then

                Await KpGridW1_CellEnter_Task_IxdatixAsync(sender, e)

            Else
                Call CvsetLoadDataFromInsertGrid()
            End If


            ' While the item list is showing in add mode, landing on the item name moves the cell
            ' to Primary Qty and gives focus to the list's text box. Any other column hides and
            ' empties the list.
            If Me.ListMasters.Visible = True AndAlso GridAdd Then


                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ItmName Then

                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_QtyPri)
                    ListMasters.TextBox1.Focus()

                Else

                    ListMasters.Visible = False
                    ListMasters.Clear_ListBox()
                    ListMasters.TextBox1.Text = ""
                End If

            End If

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

#Region "Virtual Godown KpGridW2 Events"

    Private Sub KpGridW2_Row_DeleteRow(rowIndex As Object) Handles KpGridW2.Row_DeleteRow

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub KpGridW2_Row_RepeatRow(rowIndex As Object) Handles KpGridW2.Row_RepeatRow

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub KpGridW2_Row_ClearAllRow(rowIndex As Object)

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub KpGridW2_Enter(sender As Object, e As EventArgs) Handles KpGridW2.Enter

        Try

            ' Sets the caption of this form's active MDI child, not of this form itself.
            Me.ActiveMdiChild.Text = "Virtual Godown"

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

    Private Sub KpGridW2_GotFocus(sender As Object, e As EventArgs) Handles KpGridW2.GotFocus

        Try

        Catch ex As Exception
            CustomMsg(ex.Message, Me)
        End Try

    End Sub

#End Region

    Dim ItemBindlist As New ListMaster

End Class

' Two routines of the packing-list voucher form. callAltSubQty works on the grid's current row.
' When its main and sub units differ, it copies the row's units, factors and quantities into the
' other-unit quantity dialog and shows it modally. After the dialog closes it writes the temporary
' results back into the row. newVchSetting prepares the form for a fresh voucher: it sets the date
' box, loads the series configuration into VchSer (which callAltSubQty later reads), picks how the
' voucher number is entered, and clears vchData and every temporary table row tagged with this
' form's FormID.
Imports GALRAZO.NewGlobalConstant
Imports GALRAZO.MasterStuctures
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.MasterService
Imports System.Data.OleDb
Imports GALRAZO.NewMasterService
Imports GALRAZO.ConfigurationInfo
Imports GALRAZO
Imports CybeVia.Module1

Partial Public Class frmVchPackingList2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The whole routine is skipped when the current row's main unit equals its sub unit. Every
    ''' cell it reads or writes belongs to the row under the grid's current cell, so a current row
    ''' must exist.
    ''' </summary>
    Private Sub callAltSubQty(ByVal Itm As NewMasterService.udtMasterItem)
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
            ' Reset before the dialog, so a 1 left from an earlier call cannot trigger the
            ' write-back at the end of this routine.
            YesNoClick = 0
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                frmQtyOtherUnit.ShowAltUnit = True
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value Then
                frmQtyOtherUnit.ShowAltUnit = False
            End If
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value <> KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                frmQtyOtherUnit.ShowSubUnit = True
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                frmQtyOtherUnit.ShowSubUnit = False
            End If
            frmQtyOtherUnit.MainQtyValue = CDbl(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value)
            frmQtyOtherUnit.AltConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, ConfInventoryVij.AltQtyDecimal)
            frmQtyOtherUnit.txtAltQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            frmQtyOtherUnit.AltQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value
            frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            frmQtyOtherUnit.SubConFact = KPCurrencyFormat(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value, ConfInventoryVij.SubUnitDecimal)
            frmQtyOtherUnit.txtSubQty.TextBox1.Text = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            frmQtyOtherUnit.SubQtyValue = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value
            frmQtyOtherUnit.GrdTag_Unit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            frmQtyOtherUnit.GrdTag_MainUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value
            frmQtyOtherUnit.GrdTag_AltUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value
            frmQtyOtherUnit.GrdTag_SubUnit = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value
            frmQtyOtherUnit.GrdTag_ConFTypeAU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeAU).Value
            frmQtyOtherUnit.GrdTag_ConFTypeSU = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value
            frmQtyOtherUnit.GrdTag_Qty = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value
            frmQtyOtherUnit.QtyPriceFromFormulla = VchSer.udtMasterConfigAddFld.EnableMultiline
            ' Places the dialog next to the row being edited: the cell's top within the grid, plus
            ' the grid's top on the form, plus 50. For example, a cell top of 40 and a grid top of
            ' 120 give 210.
            frmQtyOtherUnit.TopGridPosition = 50 + KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            frmQtyOtherUnit.txtFreeAltQty.TextDecimalLen = ConfInventoryVij.AltQtyDecimal
            frmQtyOtherUnit.txtFreeSubQty.TextDecimalLen = ConfInventoryVij.SubUnitDecimal
            ' A negative main quantity, such as -5, is flagged to the dialog; zero and positive
            ' values are not.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value < 0 Then
                frmQtyOtherUnit.tmpNegativeQty = True
            Else
                frmQtyOtherUnit.tmpNegativeQty = False
            End If

            EnterKey_NotValid = False
            frmQtyOtherUnit.HidePricePacking = True
            ' ShowDialog blocks until the dialog closes, so everything below runs only after the
            ' user has finished with it.
            frmQtyOtherUnit.ShowDialog(Me)
            frmQtyOtherUnit.Dispose()

            ' Val turns a blank or non-numeric cell into 0, so an empty main quantity also takes
            ' this branch.
            If Val(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                ' ConFTypeSU holds a factor label built as two unit names joined by "/". Only the
                ' alternate/sub order changes the row here. For example, with alternate unit BOX
                ' and sub unit PCS, the label "BOX/PCS" takes that path.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value Then
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                    ' Main quantity is recovered from the dialog's sub quantity divided by the
                    ' alternate factor and formatted to 2 decimals. For example, a tmpSubQty of 24
                    ' with a ConFAU of 12 gives 2.00.
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpSubQty / KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value, 2)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFTypeSU).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value Then
                End If
            End If


            ' Write-back happens only when YesNoClick is 1. Factors use currency formatting and
            ' quantities use quantity formatting, each at the decimal count configured for its
            ' unit.
            If YesNoClick = 1 Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFAU).Value = KPCurrencyFormat(tmpAltConFact, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(tmpAltQty, ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ConFSU).Value = KPCurrencyFormat(tmpSubConvFact, ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(tmpSubQty, ConfInventoryVij.SubUnitDecimal)
                ' Called after the four cells are written, so the row's settings are rebuilt from
                ' the new alternate and sub values.
                UpdateRowSetting_FromGrid(KpGridW1.Grid.CurrentRow.Index, 0, 0)
            End If
        End If
    End Sub
    Private Sub newVchSetting()
        ' Without Preserve, this discards the previous contents of OFld_Vch and leaves 21 empty
        ' slots, 0 to 20.
        ReDim MasterStuctures.OFld_Vch(20)
        txtDateNepali.TextDateBefore = CompanyInfoIxdatix.BooksFrom
        txtDateNepali.TextLoadDateFormat = ConfDefaultInfoVij.DateFormat
        ' This text is replaced again once VchSer is loaded: the VchDateSetting test below decides
        ' the date the user finally sees.
        txtDateNepali.TextBox1.Text = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
        ' VchSer has to be loaded here, before its VchDateSetting is read below. callAltSubQty
        ' also reads its udtMasterConfigAddFld.
        VchSer = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")
        Dim VoucherUdt As InventryVoucherUDT
        Dim VchSetting As MasterService.udtVchSetting
        ' The number field is set up only when ModVchCode is 0. The series' numbering type selects
        ' the mode: 0 fetches an automatic number into a locked box, 1 lets the user type one, and
        ' 2 hides the box and its label.
        If ModVchCode = 0 Then
            If C_MS.GetVchNo_Type(SelectVchSeriesCode) = 0 And ModVchCode = 0 Then
                txtVchNo.Enabled = False
                txtVchNo.Visible = True
                lblVchno.Visible = True
                ' The number is requested using the date box's TextDateBefore, which was set from
                ' BooksFrom above, formatted as dd.MM.yyyy. The returned AutoVchNo is kept on
                ' vchData along with the displayed number.
                VchSetting = C_MS.GetVchNumber(SelectVchSeriesCode, txtDateNepali.TextDateBefore.ToString("dd.MM.yyyy"), txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)
                txtVchNo.TextBox1.Text = VchSetting.VchNo
                vchData.AutoVchNo = VchSetting.AutoVchNo
            ElseIf C_MS.GetVchNo_Type(SelectVchSeriesCode) = 1 Then
                txtVchNo.Enabled = True
                txtVchNo.Visible = True
                lblVchno.Visible = True
            ElseIf C_MS.GetVchNo_Type(SelectVchSeriesCode) = 2 Then
                txtVchNo.Visible = False
                lblVchno.Visible = False
            End If
        End If
        ' A setting of 0 repeats the series' last voucher date. Any other value uses today's date
        ' as dd-MM-yyyy.
        If VchSer.VchDateSetting = 0 Then
            txtDateNepali.TextBox1.Text = C_MS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
        Else
            txtDateNepali.TextBox1.Text = Format(Now, "dd-MM-yyyy")
        End If

        VoucherUdt = New InventryVoucherUDT
        ' Runs after the number has been fetched, so AutoVchNo stored on vchData above goes
        ' through ClearForNew_InventryVch.
        Me.vchData = VoucherUdt.ClearForNew_InventryVch(Me.vchData)
        ' The lines' slots (0 to 999, as the voucher's load gives them), which a line's description box fills.
        ReDim vchData.GridInfo(999)
        ' Each delete is limited to rows carrying this form's FormID. Entries a previous voucher
        ' left in these temporary tables therefore do not carry into the new one, while rows of
        ' other form instances stay untouched.
        C_EQ.RunTmpSqlQueryExecute("delete from ExportBilling where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from tran2 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from tran2pack where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from LabourCharges where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from TrackFinishGoods where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchTransport where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from vchgatepassref where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from JobCard where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from AddFldInfo where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from GSTSummary where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from AdvanceGSTSummary where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchAccountCheck where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchItemSerialNumer where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from vchOpenRefSetting where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from FGParameterDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from VchItemMRPWiseDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("delete from MasterBundle where  FormID = '" & FormID & "' ", 1)

        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  BSunInfo where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  GSTSummary where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  TDS where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  TCS where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  TranCostCenter where  FormID = '" & FormID & "' ", 1)
        ' closeorder
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchMatIssRecRef where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef2 where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBundle where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & FormID & "' ", 1)
        C_EQ.RunTmpSqlQueryExecute("Delete from  PhysicalStkTrack where  FormID = '" & FormID & "' ", 1)


        ' Gives each of the 1000 line entries a fresh, empty ItemDesc array of 21 slots, 0 to 20.
        ' This needs tmpUdtVchInfo to have at least 1000 elements already, or the loop fails on an
        ' index out of range.
        For i As Integer = 0 To 999
            ReDim tmpUdtVchInfo(i).ItemDesc(20)
        Next
    End Sub
End Class

' Resets the gate pass form to a blank voucher. It empties the temporary working tables, clears
' the text boxes, the grid and the shared transport details, and enables image controls from the
' series configuration. It then fills in the voucher number and the dates. The numbering and image
' steps read VchSer and the date boxes before the method reloads the series configuration and sets
' the dates at the end, so those steps see the values as they stood before the reset.
Imports GALRAZO.MasterDtType
Partial Public Class frmGatePassInOut
    Inherits System.Windows.Forms.Form

    'All User Created Functions Will Read Here
#Region "Function"

    Private Sub NewBlankVchSetting()
        Dim Itm As DataGridViewRow
        ' ReDim without Preserve discards the shared voucher field array and makes a new one with
        ' indices 0 through 20.
        ReDim MasterStuctures.OFld_Vch(20)
        ' Each call deletes every row of one temporary table, so no rows from an earlier voucher
        ' carry into the new one.
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from vchgatepassref", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from tran2", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from LabourCharges", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from TrackFinishGoods", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchTransport", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from vchgatepassref", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from JobCard", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from AddFldInfo", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from GSTSummary", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from AdvanceGSTSummary", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchAccountCheck", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchItemSerialNumer", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchBinItem", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from vchOpenRefSetting", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from VchItemMRPWiseDetails", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("delete from MasterBundle", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  BSunInfo", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  GSTSummary", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  TDS", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  TCS", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  TranCostCenter", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchBatchDetails", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchMatIssRecRef", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemRef2", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  MasterBundle", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  BundleUID", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails", 1)
        GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchBundleParameterDetails", 1)

        txtVchNo.TextBox1.Text = ""
        txtParty.TextBox1.Text = ""
        txtParty.LBI.ListBox1.Text = ""
        txtNarration1.TextBox1.Text = ""
        txtNarration2.TextBox1.Text = ""
        txtDec.TextBox1.Text = ""
        ' Quantity and amount totals start as "0.00" rather than empty text.
        txtQty.TextBox1.Text = "0.00"
        txtAmt.TextBox1.Text = "0.00"
        txtDocNo.TextBox1.Text = ""
        ' Setting RowCount to 0 first drops all existing rows and their values, then 999 fresh
        ' empty rows are created, so the grid always ends with 999 entry rows.
        KpGridW1.Grid.RowCount = 0
        KpGridW1.Grid.RowCount = 999

        MasterStuctures.udtTransport.TransportName = ""
        MasterStuctures.udtTransport.GrNo = ""
        ' The transport date is read from the date box before this method sets a new date, so it
        ' reflects the date shown before the reset.
        MasterStuctures.udtTransport.Dated = SetDateString_2_DateDDMM(txtDate.TextBox1.Text, False)
        MasterStuctures.udtTransport.Vechile = ""
        MasterStuctures.udtTransport.Transportstation = ""
        MasterStuctures.udtTransport.PinNo = ""
        MasterStuctures.udtTransport.EwayRequire = False
        MasterStuctures.udtTransport.ModeTransport = ""
        MasterStuctures.udtTransport.DisInKM = 0
        MasterStuctures.udtTransport.EWayBillNo = ""

        If ConfAcctVij.EnableAccImage = True Then AccImage.Enabled = True
        ' The configured slot count decides how many image controls are enabled, for example 2
        ' enables VchImage1 and VchImage2. These checks only enable controls and never disable
        ' any, so a control enabled earlier stays enabled.
        If VchSer.udtConfigImageInfo.VchImage = 1 And VchSer.EnableImage = True Then
            VchImage1.Enabled = True
        End If
        If VchSer.udtConfigImageInfo.VchImage = 2 And VchSer.EnableImage = True Then
            VchImage1.Enabled = True
            VchImage2.Enabled = True

        End If
        If VchSer.udtConfigImageInfo.VchImage = 3 And VchSer.EnableImage = True Then
            VchImage1.Enabled = True
            VchImage2.Enabled = True
            VchImage3.Enabled = True
        End If


        ' Row headers are numbered from 1, so index 0 shows "1" and the last of the 999 rows shows
        ' "999".
        For Each Itm In KpGridW1.Grid.Rows
            Itm.HeaderCell.Value = String.Format("{0}", Itm.Index + 1)
        Next


        ' Numbering runs only when ModVchCode is 0. Number type 0 generates the number and locks
        ' the box, type 1 lets the user type it, and type 2 hides the box and its label.
        If ModVchCode = 0 Then
            If GlobalConstant.C_MS.GetVchNo_Type(SelectVchSeriesCode) = 0 And ModVchCode = 0 Then
                txtVchNo.Enabled = False
                txtVchNo.Visible = True
                lblVchno.Visible = True

                Dim VchSeriesDetails As GALRAZO.MasterService.udtVchSetting

                ' The number box was emptied above, so GetVchNumber receives an empty current
                ' number along with the date formatted as dd.MM.yyyy.
                VchSeriesDetails = GlobalConstant.C_MS.GetVchNumber(SelectVchSeriesCode, txtDate.TextDateBefore.ToString("dd.MM.yyyy"), _
                                                                   txtVchNo.TextBox1.Text, CompanyInfoIxdatix.BooksFrom_Roman)


                txtVchNo.TextBox1.Text = VchSeriesDetails.VchNo
                ' The generated AutoVchNo is stored in vchData alongside the displayed number.
                vchData.AutoVchNo = VchSeriesDetails.AutoVchNo


            ElseIf GlobalConstant.C_MS.GetVchNo_Type(SelectVchSeriesCode) = 1 Then
                txtVchNo.Enabled = True
                txtVchNo.Visible = True
                lblVchno.Visible = True
            ElseIf GlobalConstant.C_MS.GetVchNo_Type(SelectVchSeriesCode) = 2 Then
                txtVchNo.Visible = False
                lblVchno.Visible = False
            End If

        End If

        ' The series configuration is reloaded for tmpSeriescode here. The image and numbering
        ' checks above used VchSer as it was before this line.
        VchSer = C_Config.LoadVoucherSeriesConfig(tmpSeriescode, "")
        ' With date setting 0, both dates take the series' last voucher date counted from the
        ' start of the books. Otherwise the voucher date is today, rebuilt from the year, month
        ' and day of Now so the time is dropped, while the document date still takes the last
        ' voucher date.
        If VchSer.VchDateSetting = 0 Then
            txtDate.TextDateBefore = C_NMS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
            txtDocDate.TextDateBefore = C_NMS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)

        Else
            txtDate.TextDateBefore = New Date(CInt(Now.ToString("yyyy")), CInt(Now.ToString("MM")), CInt(Now.ToString("dd")))
            txtDocDate.TextDateBefore = C_NMS.GetLastVchDate(tmpSeriescode, CompanyInfoIxdatix.BooksFrom)
        End If
    End Sub


#End Region
End Class

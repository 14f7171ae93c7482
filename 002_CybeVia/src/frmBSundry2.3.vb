' Sets up a bill-sundry master entry screen when the form loads. It labels the shortcut keys on
' the backing screen control and shows or hides them according to the user's bill-sundry rights
' and whether ModMasterCode names an existing record. It then fills each picker control's list
' with fixed choices, some of which depend on the GST/VAT and inventory settings, and shows or
' hides the manufacturing, internal-challan and pure-inventory account fields. After those
' defaults are in place, an existing record is loaded. For a duplicate, the code is reset to 0 so
' the copy is handled as a new master.
Imports System.Math
Partial Public Class frmBSundry2
    Inherits System.Windows.Forms.Form

#Region " Procedures & Function"

#Region " For Config Inventory "

#End Region

#End Region

#Region " Master Duplicate Permission "

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Order matters: the rights checks read the original ModMasterCode, and the duplicate reset
    ''' happens only at the end, after ModifyMaster_Load has used that code.
    ''' </summary>
    Private Sub frmBSundry2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The whole form is disabled while the handler sets it up.
        Me.Enabled = False

        KpBackScreen1.frm = Me
        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2/Alt S - Save"
        KpBackScreen1.lbl_Short4.Text = "F8/Alt D - Delete"
        KpBackScreen1.lbl_Short5.Text = "F12- Copy/Duplicate"
        KpBackScreen1.lbl_Short6.Text = "Alt V - Paste"
        KpBackScreen1.lbl_Short7.Text = "F11 - Show List"
        KpBackScreen1.lbl_Short8.Text = "Alt F - Configuration"

        KpBackScreen1.lbl_Short8.Visible = True
        KpBackScreen1.lbl_Short7.Visible = True
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True
        KpBackScreen1.lbl_Short3.Visible = True
        KpBackScreen1.lbl_Short6.Visible = True

        KpBackScreen1.lbl_Short4.Visible = False

        ' The delete label set here is hidden again further down and shown only with both delete
        ' and modify rights, so that later test decides its final state. The copy label is only
        ' ever made visible here, for an existing record.
        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' An existing record without modify rights cannot be saved. A new or duplicated record
        ' needs the add right.
        If ConfUserControl.MasterDetails.BillSundry_Modify = False And ModMasterCode > 0 Then
            ' Example: ModMasterCode = 5 and BillSundry_Modify False gives a disabled save button
            ' and a hidden F2 label.
            Me.cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.BillSundry_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            ' Example: a duplicate still carries its source code, say 5, at this point. If the
            ' user has the modify right but lacks the add right, the first test fails and this one
            ' blocks saving because Master_Duplicate is True.
            Me.cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        KpBackScreen1.lbl_Short4.Visible = False
        ' Delete needs the delete right, the modify right and an existing record. Any one of them
        ' missing leaves the label hidden.
        If ConfUserControl.MasterDetails.BillSundry_Delete = True And ConfUserControl.MasterDetails.BillSundry_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        If ConfUserControl.MasterDetails.BillSundry_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        ' Example: with a 768-pixel screen the form is 656 high, placed from 22 down to 678, and
        ' as wide as the screen.
        Me.Height = (CompInfo.ScreenHeight - 112)
        Me.Width = CInt(CompInfo.ScreenWidth)
        Me.Left = 0
        Me.Top = 22

        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0

        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)

        'txtBSType
        With Me.txtBSType
            ' Each picker pairs ListBox1 with TextBox1, and the text is set to match the selected
            ' item.
            .ListBox1.Items.Add("Additive")
            .ListBox1.Items.Add("Subtractive")
            .TextBox1.Text = "Additive"
            .ListBox1.SelectedIndex = 0
        End With

        'txtBSNature
        With Me.txtBSNature
            .ListBox1.Items.Add("Others")

            If CompanyInfoIxdatix.EnableGST = True Then
                .ListBox1.Items.Add("VAT")
            End If

            .ListBox1.Items.Add("CST")
            .ListBox1.Items.Add("Add. Tax/Schg. on VAT")

            ' Example: EnableGST True with GSTType "GST" gives Others, VAT, CST, Add. Tax/Schg. on
            ' VAT, CGST, SGST, IGST, Cess on GST, Add. Cess on GST, Service Tax, Discount, Cost of
            ' Production, TCS. EnableGST False with GSTType "VAT" gives Others, CST, Add.
            ' Tax/Schg. on VAT, Service Tax, the two service-tax cesses, Discount and Cost of
            ' Production.
            If Not CompanyInfoIxdatix.GSTType = "VAT" And CompanyInfoIxdatix.EnableGST = True Then
                .ListBox1.Items.Add("CGST")
                .ListBox1.Items.Add("SGST")
                .ListBox1.Items.Add("IGST")
                If CompanyInfoIxdatix.EnableGST = True Then
                    .ListBox1.Items.Add("Cess on GST")
                    .ListBox1.Items.Add("Add. Cess on GST")
                End If
            Else
                If CompanyInfoIxdatix.EnableGST = True Then
                    .ListBox1.Items.Add("Cess on VAT")
                    .ListBox1.Items.Add("Add. Cess on VAT")
                End If
            End If
            .ListBox1.Items.Add("Service Tax")
            If CompanyInfoIxdatix.GSTType = "VAT" Then
                .ListBox1.Items.Add("Edu. Cess on Service Tax")
                .ListBox1.Items.Add("SHE Cess on Service Tax")
            End If
            .ListBox1.Items.Add("Discount")
            .ListBox1.Items.Add("Cost of Production")
            If Not CompanyInfoIxdatix.GSTType = "VAT" Then
                .ListBox1.Items.Add("TCS")
            End If
            ' Index 0 is always "Others" because it is added first, so the box text copied from
            ' the list equals the text set beside it.
            .ListBox1.SelectedIndex = 0
            .TextBox1.Text = "Others"
            Me.txtBSNature.TextBox1.Text = Me.txtBSNature.ListBox1.Text
        End With

        'txtAmtFedAs
        With Me.txtAmtFedAs
            ' With Sorted on, items take alphabetical positions instead of insertion order. That
            ' is why the default is found with IndexOf rather than a fixed index. Example: with
            ' both alternate and sub units on, "Percentage" ends up last at index 5; with neither,
            ' it sits at index 3.
            .ListBox1.Sorted = True
            .ListBox1.Items.Add("Absolute Amount")
            .ListBox1.Items.Add("Percentage")
            .ListBox1.Items.Add("Per Main Qty.")
            If GlobalConstant.ConfInventoryVij.AltUnit Then
                .ListBox1.Items.Add("Per Alt. Qty.")
            End If
            If GlobalConstant.ConfInventoryVij.SubUnit Then
                .ListBox1.Items.Add("Per Sub Qty.")
            End If
            .ListBox1.Items.Add("Amount Equal To.")
            .TextBox1.Text = "Percentage"
            .ListBox1.SelectedIndex = .ListBox1.Items.IndexOf("Percentage")
        End With

        'txtPerAppOn
        With Me.txtPerAppOn
            .ListBox1.Items.Add("Nett Bill Amount")
            .ListBox1.Items.Add("Items Basic Amount")
            .ListBox1.Items.Add("MRP Grand total")
            .ListBox1.Items.Add("Taxable Amount")
            .ListBox1.Items.Add("Previous Bill Sundry Amount")
            .ListBox1.Items.Add("Other Bill Sundry")
            .ListBox1.Items.Add("Notional Amount")
            .ListBox1.Items.Add("Selective Total")
            .TextBox1.Text = "Nett Bill Amount"
            .ListBox1.SelectedIndex = 0
        End With

        'BS_CaluOn
        With Me.txtBSCaluOn
            .ListBox1.Items.Add("Bill Sundry Amount")
            .ListBox1.Items.Add("Bill Sundry Applied On")
            .TextBox1.Text = "Bill Sundry Amount"
            .ListBox1.SelectedIndex = 0
        End With

        'txtRoffLimit
        With Me.txtRoffLimit
            .ListBox1.Items.Add("Always Upper")
            .ListBox1.Items.Add("Always Lower")
            .ListBox1.Items.Add("Automatic")
            .TextBox1.Text = "Automatic"
            ' Index 2 is the third item added, "Automatic", which matches the text.
            .ListBox1.SelectedIndex = 2
        End With

        'txtOtherMI
        With Me.txtOtherMI
            ' The three "Other" pickers for issue, receipt and stock transfer share these three
            ' choices. The "Specify here" pickers below offer only the first two.
            .ListBox1.Items.Add("Specify Acc. Here")
            .ListBox1.Items.Add("Specify Acc. in Voucher")
            .ListBox1.Items.Add("Adjust in Account selected in MC Master")
            .TextBox1.Text = "Specify Acc. Here"
            .ListBox1.SelectedIndex = 0
        End With
        'txtOtherRec
        With Me.txtOtherRec
            .ListBox1.Items.Add("Specify Acc. Here")
            .ListBox1.Items.Add("Specify Acc. in Voucher")
            .ListBox1.Items.Add("Adjust in Account selected in MC Master")
            .TextBox1.Text = "Specify Acc. Here"
            .ListBox1.SelectedIndex = 0
        End With
        'txtOtherStk
        With Me.txtOtherStk
            .ListBox1.Items.Add("Specify Acc. Here")
            .ListBox1.Items.Add("Specify Acc. in Voucher")
            .ListBox1.Items.Add("Adjust in Account selected in MC Master")
            .TextBox1.Text = "Specify Acc. Here"
            .ListBox1.SelectedIndex = 0
        End With

        'txtSpcHere
        With Me.txtSpcHereMI
            .ListBox1.Items.Add("Specify Acc. Here")
            .ListBox1.Items.Add("Specify Acc. in Voucher")
            .TextBox1.Text = "Specify Acc. Here"
            .ListBox1.SelectedIndex = 0
        End With

        With Me.txtSpcHereRec
            .ListBox1.Items.Add("Specify Acc. Here")
            .ListBox1.Items.Add("Specify Acc. in Voucher")
            .TextBox1.Text = "Specify Acc. Here"
            .ListBox1.SelectedIndex = 0
        End With

        With Me.txtSpcHereStk
            .ListBox1.Items.Add("Specify Acc. Here")
            .ListBox1.Items.Add("Specify Acc. in Voucher")
            .TextBox1.Text = "Specify Acc. Here"
            .ListBox1.SelectedIndex = 0
        End With

        ' When the feature is off, the field is hidden but its label is only greyed out, so the
        ' label stays on screen.
        If GlobalConstant.ConfInventoryVij.EnableManufactureFeatures = True Then
            Me.txtCGinSProd.Visible = True
            Me.Label13.Enabled = True
        Else
            Me.txtCGinSProd.Visible = False
            Me.Label13.Enabled = False
        End If

        If GlobalConstant.ConfInventoryVij.EnableInternalChalanSystem = True Then
            Me.txtCGinInternChallan.Visible = True
            Me.Label16.Enabled = True
        Else
            Me.txtCGinInternChallan.Visible = False
            Me.Label16.Enabled = False
        End If

        ' The visibility tests that follow read GlobalConstant.ConfInventoryVij, not the value
        ' stored in ConfInv.
        ConfInv = LoadConfigInventry(1)

        ' When material issue is on, only the account-affect label and field are switched on here,
        ' and the dependent fields keep their designer state. When it is off, the whole group is
        ' hidden.
        If GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatIssue = True Then
            Me.lblAccAffectMI.Enabled = True
            Me.txtAccAffectMI.Visible = True
        Else
            Me.lblAccAffectMI.Enabled = False
            Me.txtAccAffectMI.Visible = False
            Me.lblOtherMI.Enabled = False
            Me.txtOtherMI.Visible = False
            Me.lblAccPostOtherMI.Enabled = False
            Me.txtAccPostOtherMI.Visible = False
            Me.lblAdjPartyMI.Enabled = False
            Me.txtAdjPartyMI.Visible = False
            Me.lblSpcHereMI.Enabled = False
            Me.txtSpcHereMI.Visible = False
            Me.lblSpcAccHeadMI.Enabled = False
            Me.txtSpcAccHeadMI.Visible = False
        End If

        ' Follows the same pattern as material issue, for material receipt.
        If GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvMatRece = True Then
            Me.lblAccAffectRec.Enabled = True
            Me.txtAccAffectRec.Visible = True
        Else
            Me.lblAccAffectRec.Enabled = False
            Me.txtAccAffectRec.Visible = False
            Me.lblOtherRec.Enabled = False
            Me.txtOtherRec.Visible = False
            Me.lblAccPostOtherRec.Enabled = False
            Me.txtAccPostOtherRec.Visible = False
            Me.lblAdjPartyRec.Enabled = False
            Me.txtAdjPartyRec.Visible = False
            Me.lblSpcHereRec.Enabled = False
            Me.txtSpcHereRec.Visible = False
            Me.lblSpcAccHeadRec.Enabled = False
            Me.txtSpcAccHeadRec.Visible = False
        End If

        ' Follows the same pattern again, for stock transfer.
        If GlobalConstant.ConfInventoryVij.udtInvPureInventoryDet.EnablePureInvStkTrans = True Then
            Me.lblAccAffectStk.Enabled = True
            Me.txtAccAffectStk.Visible = True
        Else
            Me.lblAccAffectStk.Enabled = False
            Me.txtAccAffectStk.Visible = False
            Me.lblOtherStk.Enabled = False
            Me.txtOtherStk.Visible = False
            Me.lblAccPostOtherStk.Enabled = False
            Me.txtAccPostOtherStk.Visible = False
            Me.lblAdjPartyStk.Enabled = False
            Me.txtAdjPartyStk.Visible = False
            Me.lblSpcHereStk.Enabled = False
            Me.txtSpcHereStk.Visible = False
            Me.lblSpcAccHeadStk.Enabled = False
            Me.txtSpcAccHeadStk.Visible = False
        End If

        If ModMasterCode > 0 Then
            ' Runs only for a positive code and after every list and default above, so anything it
            ' writes replaces those defaults.
            ModifyMaster_Load()
        End If

        If Master_Duplicate = True Then
            ' The title uses the name field as it stands after ModifyMaster_Load.
            Me.KpBackScreen1.lblTitleSeries.Visible = True
            Me.KpBackScreen1.lblTitleSeries.Text = "Copy of '" & Me.txtName.TextBox1.Text & "'"

            ' Clearing the code makes the copy a new master from here on, while the form keeps the
            ' loaded field values.
            Me.ModMasterCode = 0

            ' YesNoClick is reset before the shared message dialog is shown.
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            frmMsgOk.ShowDialog(Me)
            ' The shared dialog instance is disposed as soon as the modal call returns.
            frmMsgOk.Dispose()
        End If
    End Sub

#End Region

End Class

' Prepares the account master entry form when it opens. It first clears the dialog state kept for
' one account (BlankAccountInfo), then sizes and colours the form. Fields are shown, hidden,
' locked or given defaults according to ConfAcctVij, ConfInventoryVij, ConfTDSTCSVij,
' CompanyInfoIxdatix and the user's rights in ConfUserControl. Up to 20 optional fields are built
' from the configuration loaded by LoadConfigMastOptFld. When ModMasterCode is above zero,
' ModifyMaster_Load fills the boxes, and several configuration blocks run again afterwards so that
' disabled features stay off. A duplicate ends up with ModMasterCode 0, so the form then works as
' for a new account.
Option Strict Off
Option Explicit On

Imports CybeVia.GlobalConstant
Imports CybeVia.NewGlobalConstant
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The order of steps matters here. The shared arrays are blanked and the TB/LB/LM control
    ''' arrays are built before anything indexes them. Defaults and rights are set before
    ''' ModifyMaster_Load, and the configuration blocks that follow it override whatever it put into
    ''' boxes of disabled features. The duplicate title reads txtName, so that step must follow
    ''' whatever fills the name box.
    ''' </summary>
    Private Sub frmAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' i walks the 20 optional-field slots. k walks them back down to set which list box lies
        ' on top.
        Dim i, k As Integer
        ' The form starts fully transparent. Nothing in this handler raises the opacity again.
        Me.Opacity = 0
        FormID = FormUniqueID()
        Dim R As DataGridViewRow
        Dim R1 As DataGridViewRow

        ' ReDim with an upper bound of 20 gives 21 elements, indexes 0 to 20. Element 0 carries
        ' both the field count and the first field's definition, and the optional-field loop reads
        ' indexes 0 to NoofOptFld - 1.
        ReDim ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(20)
        ' Must run before any dialog reads the opening, cheque, currency or TDS/TCS data of this
        ' account, so that nothing is left over from the account entered before it.
        BlankAccountInfo()

        ' Trim makes a caption of only spaces count as empty, so it falls back to "TDS" and the
        ' label reads "TDS/TCS Applicable". A caption "ABC" would give "ABC/TCS Applicable".
        If Trim(ConfTDSTCSVij.TDSCaption).Length = 0 Then
            ConfTDSTCSVij.TDSCaption = "TDS"
        End If
        lblTDS.Text = ConfTDSTCSVij.TDSCaption + "/TCS Applicable"

        KpBackScreen1.frm = Me
        ' The height leaves 112 pixels of the screen unused; for example, ScreenHeight 768 gives a
        ' form 656 high, placed 22 pixels from the top and as wide as the screen.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        ' The same blue is used for the top and bottom bands, and the pale lilac for the side
        ' band, background, form and each tab page, so the tabs blend into the form.
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        Me.BackColor = Color.FromArgb(235, 235, 250)
        TabAddress.BackColor = Me.BackColor
        TabPanInfo.BackColor = Me.BackColor
        TabAddFeature.BackColor = Me.BackColor
        TabBankInfo.BackColor = Me.BackColor
        TabNotes.BackColor = Me.BackColor
        TabAccOptFld.BackColor = Me.BackColor
        TabAccImage.BackColor = Me.BackColor

        ' Only matters when auto alias is on. The alias box is then locked when
        ' AutoGenratedAlias_Account is False and unlocked when True. With auto alias off, the lock
        ' is left as the control already has it.
        If ConfAcctVij.EnableAutoAlias = True Then
            If ConfAcctVij.udtAccountAutoAliasConfigDet.AutoGenratedAlias_Account = False Then
                txtAlias.TextLocked = TextLocked.LockTrue
            Else
                txtAlias.TextLocked = TextLocked.LockFalse
            End If
        End If

        ' for making Open Balance fields as lock for FY-2 onwards
        If LoadCompanyInfoIxdatix().FYSrNo > 1 Then
            ' From the second financial year on, both balance amounts and their Dr/Cr boxes are
            ' read-only on this form.
            txtOpnBal.TextLocked = TextLocked.LockTrue
            txtOpDrCr.TextLocked = TextLocked.LockTrue
            txtPrvYrBal.TextLocked = TextLocked.LockTrue
            txtPrvDrCr.TextLocked = TextLocked.LockTrue

            Label6.Font = New Drawing.Font(Label6.Font, System.Drawing.FontStyle.Bold)

            ' The opening-balance label shows FirstFYDate, and the previous-year label shows the
            ' day before it (DateAdd of -1 day), both as dd-MM-yyyy.
            Label6.Text = "Op. Bal. (" & Format(LoadCompanyInfoIxdatix().FirstFYDate, "dd-MM-yyyy") & ")"
            lblPrvBal.Text = "Prev. Yr Bal. (" & Format(DateAdd("d", -1, LoadCompanyInfoIxdatix().FirstFYDate), "dd-MM-yyyy") & ")"

        End If
        '-------- BATCH SALE PRICE SHOW ACCORDING TO CONFIGURATION ----------''
        If ConfInventoryVij.EnableBatch = True And ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
            Label18.Enabled = True
            txtBatchSalePrice.Visible = True

            ' Each branch selects its last name. The two lines after the If then reset the
            ' selection and the shown text to the first name. For example, PriceFld 3 gives the
            ' list Default, Name1, Name2, Name3, with Name1 shown.
            If ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                txtBatchSalePrice.ListBox1.Items.Clear()
                txtBatchSalePrice.ListBox1.Items.Add("Default")
                txtBatchSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                txtBatchSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
                txtBatchSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
            ElseIf ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                txtBatchSalePrice.ListBox1.Items.Clear()
                txtBatchSalePrice.ListBox1.Items.Add("Default")
                txtBatchSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                txtBatchSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2)
                txtBatchSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2
                txtBatchSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2
            ElseIf ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                txtBatchSalePrice.ListBox1.Items.Clear()
                txtBatchSalePrice.ListBox1.Items.Add("Default")
                txtBatchSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1)
                txtBatchSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBatchDet.BatchSalePriceName2)
                txtBatchSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3)
                txtBatchSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3
                txtBatchSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName3
            End If

            ' Runs for every PriceFld value, so the batch box opens on the first price name
            ' whatever the branch above selected.
            txtBatchSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1
            txtBatchSalePrice.TextBox1.Text = ConfInventoryVij.udtInvBatchDet.BatchSalePriceName1

        Else
            ' With the feature off, the box is hidden but still holds a single "Default" item
            ' selected, so any later reading of it finds "Default".
            Label18.Enabled = False
            txtBatchSalePrice.Visible = False
            txtBatchSalePrice.ListBox1.Items.Clear()
            txtBatchSalePrice.ListBox1.Items.Add("Default")
            txtBatchSalePrice.ListBox1.Text = "Default"
            txtBatchSalePrice.TextBox1.Text = "Default"
        End If

        ' ------- SERIAL NO SALE PRICE SHOW ACCORDING TO CONFIGURATION --------------'
        If ConfInventoryVij.SerialNoWiseDetails = True And ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
            Label8.Enabled = True
            txtSerialNoSalePrice.Visible = True
            If ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                txtSerialNoSalePrice.ListBox1.Items.Clear()
                txtSerialNoSalePrice.ListBox1.Items.Add("Default")
                txtSerialNoSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)
                txtSerialNoSalePrice.ListBox1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1
                txtSerialNoSalePrice.ListBox1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1
            ElseIf ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                txtSerialNoSalePrice.ListBox1.Items.Clear()
                txtSerialNoSalePrice.ListBox1.Items.Add("Default")
                txtSerialNoSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)
                txtSerialNoSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2)
                txtSerialNoSalePrice.ListBox1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2
                txtSerialNoSalePrice.ListBox1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2
            ElseIf ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                txtSerialNoSalePrice.ListBox1.Items.Clear()
                txtSerialNoSalePrice.ListBox1.Items.Add("Default")
                txtSerialNoSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1)
                txtSerialNoSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName2)
                txtSerialNoSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3)
                txtSerialNoSalePrice.ListBox1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3
                txtSerialNoSalePrice.ListBox1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName3
            End If

            txtSerialNoSalePrice.ListBox1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1
            txtSerialNoSalePrice.TextBox1.Text = ConfInventoryVij.udtInvSerialNoDet.SerialNoSalePriceName1

        Else
            Label8.Enabled = False
            txtSerialNoSalePrice.Visible = False
            txtSerialNoSalePrice.ListBox1.Items.Clear()
            txtSerialNoSalePrice.ListBox1.Items.Add("Default")
            txtSerialNoSalePrice.ListBox1.Text = "Default"
            txtSerialNoSalePrice.TextBox1.Text = "Default"
        End If
        '' -------- PARAMETER SALES PRICE SHOW AS PER CONFIGURATION
        If ConfInventoryVij.ParameterDetails = True And ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            Label20.Enabled = True
            txtParameterSalePrice.Visible = True
            If ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                txtParameterSalePrice.ListBox1.Items.Clear()
                txtParameterSalePrice.ListBox1.Items.Add("Default")
                txtParameterSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                txtParameterSalePrice.ListBox1.Text = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
                txtParameterSalePrice.ListBox1.Text = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                txtParameterSalePrice.ListBox1.Items.Clear()
                txtParameterSalePrice.ListBox1.Items.Add("Default")
                txtParameterSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                txtParameterSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2)
                txtParameterSalePrice.ListBox1.Text = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
                txtParameterSalePrice.ListBox1.Text = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2
            ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                txtParameterSalePrice.ListBox1.Items.Clear()
                txtParameterSalePrice.ListBox1.Items.Add("Default")
                txtParameterSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1)
                txtParameterSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName2)
                txtParameterSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3)
                txtParameterSalePrice.ListBox1.Text = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
                txtParameterSalePrice.ListBox1.Text = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName3
            End If

            txtParameterSalePrice.ListBox1.Text = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1
            txtParameterSalePrice.TextBox1.Text = ConfInventoryVij.udtInvParameterDet.ParameterSalePriceName1

        Else
            Label20.Enabled = False
            txtParameterSalePrice.Visible = False
            txtParameterSalePrice.ListBox1.Items.Clear()
            txtParameterSalePrice.ListBox1.Items.Add("Default")
            txtParameterSalePrice.ListBox1.Text = "Default"
            txtParameterSalePrice.TextBox1.Text = "Default"
        End If

        ' ----- Bundle Sales Price Show as per Configuration ------ '
        If ConfInventoryVij.EnableBundle = True And ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = True Then
            Label36.Enabled = True
            txtBundleSalePrice.Visible = True

            If ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                txtBundleSalePrice.ListBox1.Items.Clear()
                txtBundleSalePrice.ListBox1.Items.Add("Default")
                txtBundleSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBundleDet.BundleSPName1)
                txtBundleSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName1
                txtBundleSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName1
            ElseIf ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                txtBundleSalePrice.ListBox1.Items.Clear()
                txtBundleSalePrice.ListBox1.Items.Add("Default")
                txtBundleSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBundleDet.BundleSPName1)
                txtBundleSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBundleDet.BundleSPName2)
                txtBundleSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName2
                txtBundleSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName2
            ElseIf ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                txtBundleSalePrice.ListBox1.Items.Clear()
                txtBundleSalePrice.ListBox1.Items.Add("Default")
                txtBundleSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBundleDet.BundleSPName1)
                txtBundleSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBundleDet.BundleSPName2)
                txtBundleSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvBundleDet.BundleSPName3)
                txtBundleSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName3
                txtBundleSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName3
            End If

            txtBundleSalePrice.ListBox1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName1
            txtBundleSalePrice.TextBox1.Text = ConfInventoryVij.udtInvBundleDet.BundleSPName1

        Else
            Label36.Enabled = False
            txtBundleSalePrice.Visible = False
            txtBundleSalePrice.ListBox1.Items.Clear()
            txtBundleSalePrice.ListBox1.Items.Add("Default")
            txtBundleSalePrice.ListBox1.Text = "Default"
            txtBundleSalePrice.TextBox1.Text = "Default"
        End If
        ' -------- MRP SALE PRICE SHOW ACCORDING TO CONFIGURATION ---------''
        If ConfInventoryVij.MRPWiseDetails = True And ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
            Label34.Enabled = True
            txtMRPSalePrice.Visible = True

            If ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                txtMRPSalePrice.ListBox1.Items.Clear()
                txtMRPSalePrice.ListBox1.Items.Add("Default")
                txtMRPSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                txtMRPSalePrice.ListBox1.Text = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1
                txtMRPSalePrice.ListBox1.Text = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1
            ElseIf ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                txtMRPSalePrice.ListBox1.Items.Clear()
                txtMRPSalePrice.ListBox1.Items.Add("Default")
                txtMRPSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                txtMRPSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2)
                txtMRPSalePrice.ListBox1.Text = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2
                txtMRPSalePrice.ListBox1.Text = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2
            ElseIf ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                txtMRPSalePrice.ListBox1.Items.Clear()
                txtMRPSalePrice.ListBox1.Items.Add("Default")
                txtMRPSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1)
                txtMRPSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvMRPDet.MRPSalePriceName2)
                txtMRPSalePrice.ListBox1.Items.Add(ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3)
                txtMRPSalePrice.ListBox1.Text = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3
                txtMRPSalePrice.ListBox1.Text = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName3
            End If

            txtMRPSalePrice.ListBox1.Text = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1
            txtMRPSalePrice.TextBox1.Text = ConfInventoryVij.udtInvMRPDet.MRPSalePriceName1

        Else
            Label34.Enabled = False
            txtMRPSalePrice.Visible = False
            txtMRPSalePrice.ListBox1.Items.Clear()
            txtMRPSalePrice.ListBox1.Items.Add("Default")
            txtMRPSalePrice.ListBox1.Text = "Default"
            txtMRPSalePrice.TextBox1.Text = "Default"
        End If

        ' The starting GST category text comes from C_MS.MasterCode2Name for code 403.
        txtGSTCate.TextBox1.Text = C_MS.MasterCode2Name(403)

        ' The four reverse-charge choices are added with no clearing first. Setting both TextBox1
        ' and ListBox1.Text, as done throughout this form, keeps the shown text and the selected
        ' item in step.
        txtReverse.ListBox1.Items.Add("Based on daily limit")
        txtReverse.ListBox1.Items.Add("Compulsory")
        txtReverse.ListBox1.Items.Add("Service Import")
        txtReverse.ListBox1.Items.Add("Not Applicable")
        txtReverse.ListBox1.Text = "Not Applicable"
        txtReverse.TextBox1.Text = "Not Applicable"
        ' Both price-list pickers keep their items in alphabetical order, whatever order they are
        ' added in.
        txtTagSalesPList.ListBox1.Sorted = True
        txtTagPurchasePList.ListBox1.Sorted = True

        ' With item categories off, the box is hidden and set to "N", while txtItemCategory is
        ' hidden too. When the feature is on, only the switch is shown here and txtItemCategory
        ' keeps its current visibility.
        If GlobalConstant.ConfInventoryVij.ItemAddCategory = False Then
            Label60.Enabled = False
            txtEnableItemCategory.Visible = False
            txtItemCategory.Visible = False
            txtEnableItemCategory.TextBox1.Text = "N"
        Else
            Label60.Enabled = True
            txtEnableItemCategory.Visible = True
        End If

        ' With the sale-price-from-purchase-price option off, both the switch and its
        ' configuration button are hidden and the switch holds "N". When the option is on, the
        ' button's visibility is not changed here.
        If GlobalConstant.ConfInventoryVij.CalSaleFromPurcPrice = False Then
            Label59.Enabled = False
            txtSpCalConfig.Visible = False
            CmdSpCalConfig.Visible = False
            txtSpCalConfig.TextBox1.Text = "N"
        Else
            Label59.Enabled = True
            txtSpCalConfig.Visible = True
        End If

        '' Firstly In Load Event
        TB = New KPTextBox() {txtOp1, txtOp2, txtOp3, txtOp4, txtOp5, txtOp6, txtOp7, txtOp8, txtOp9, txtOp10, txtOp11, txtOp12, txtOp13, txtOp14, txtOp15, txtOp16, txtOp17, txtOp18, txtOp19, txtOp20}
        ' TB, LB and LM each hold 20 controls in the same order, so index i names one optional
        ' field's label, text box and list box. The loops below rely on this pairing.
        LB = New Label() {lblOp1, lblOp2, lblOp3, lblOp4, lblOp5, lblOp6, lblOp7, lblOp8, lblOp9, lblOp10, lblOp11, lblOp12, lblOp13, lblOp14, lblOp15, lblOp16, lblOp17, lblOp18, lblOp19, lblOp20}
        LM = New KPListBox() {LM1, LM2, LM3, LM4, LM5, LM6, LM7, LM8, LM9, LM10, LM11, LM12, LM13, LM14, LM15, LM16, LM17, LM18, LM19, LM20}

        ' The date of birth, anniversary and purchase date boxes all start at the company's
        ' BooksFrom date.
        txtDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        txtDateofAnniversary.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        txtPurchaseDate.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")

        ' The caption depends on the configured country code: only code 1007 gets "CNIC / UIN",
        ' and every other value gets "GSTIN / UIN".
        If ConfDefaultInfoVij.Country = 1007 Then
            lblGSTTINUIN.Text = "CNIC / UIN"
        Else
            lblGSTTINUIN.Text = "GSTIN / UIN"
        End If


        ' The state box is shown for India, U.A.E or an empty country. This check reads the
        ' country box before it is filled from the company further down. The label text set here
        ' is also replaced there with "State " and a state code.
        If txtCountry.TextBox1.Text = "India" Or txtCountry.TextBox1.Text = "U.A.E" Or txtCountry.TextBox1.Text = "" Then
            txtState.Visible = True
            Label27.Enabled = True
        Else
            txtState.Visible = False
            Label27.Enabled = False
        End If
        If txtCountry.TextBox1.Text = "U.A.E" Then
            Label27.Text = "Emirates"
        Else
            Label27.Text = "State"
        End If

        ' The same rule applies to the alternate address. Its Emirates/State caption is likewise
        ' overwritten once the company state is copied in.
        If txtAltCountry.TextBox1.Text = "India" Or txtAltCountry.TextBox1.Text = "U.A.E" Or txtAltCountry.TextBox1.Text = "" Then
            txtAltState.Visible = True
            Label25.Enabled = True
        Else
            txtAltState.Visible = False
            Label25.Enabled = False
        End If

        If txtAltCountry.TextBox1.Text = "U.A.E" Then
            Label25.Text = "Emirates"
        Else
            Label25.Text = "State"

        End If

        '' ---- Initialization New-- '
        udtAccountSalemanDetail.SpecifySalesman1 = False
        ' All three salesman slots start unselected, with salesman, mode and commission at zero.
        udtAccountSalemanDetail.SalesmanName1 = 0
        udtAccountSalemanDetail.Mode1 = 0
        udtAccountSalemanDetail.Commission1 = 0
        udtAccountSalemanDetail.SpecifySalesman2 = False
        udtAccountSalemanDetail.SalesmanName2 = 0
        udtAccountSalemanDetail.Mode2 = 0
        udtAccountSalemanDetail.Commission2 = 0
        udtAccountSalemanDetail.SpecifySalesman3 = False
        udtAccountSalemanDetail.SalesmanName3 = 0
        udtAccountSalemanDetail.Mode3 = 0
        udtAccountSalemanDetail.Commission3 = 0

        ' The transport modes are added without a default selection.
        txtMode.ListBox1.Items.Add("Road")
        txtMode.ListBox1.Items.Add("Air")
        txtMode.ListBox1.Items.Add("Rail")
        txtMode.ListBox1.Items.Add("Ship")

        txtITCEligibilty.ListBox1.Items.Add("Input Goods")
        txtITCEligibilty.ListBox1.Items.Add("Input Services")
        txtITCEligibilty.ListBox1.Items.Add("Capital Goods")
        txtITCEligibilty.ListBox1.Items.Add("None")
        ' ITC eligibility opens on "Input Services", the second of the four choices.
        txtITCEligibilty.ListBox1.Text = "Input Services"
        txtITCEligibilty.TextBox1.Text = "Input Services"

        txtCommMode.ListBox1.Items.Add("Percentage")
        txtCommMode.ListBox1.Items.Add("Lumpsum Amt.")
        txtCommMode.ListBox1.Items.Add("Per Main Qty.")
        txtCommMode.ListBox1.Items.Add("Per Alt. Qty.")
        txtCommMode.TextBox1.Text = "Percentage"
        ' SelectedIndex 0 is "Percentage", which matches the shown text.
        txtCommMode.ListBox1.SelectedIndex = 0


        ' A non-VAT company gets the ten GST entries only when EnableGST is True, and the five
        ' TDS/TCS entries in either case. A VAT company gets the three VAT entries only with
        ' EnableGST, plus four surcharge and service-tax entries in either case. For example, a
        ' non-VAT company without GST lists the 5 TDS/TCS entries and then Others.
        If CompanyInfoIxdatix.GSTType <> "VAT" Then
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("IGST")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("CGST")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("SGST")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("IGST(RCM)")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("SGST(RCM)")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("CGST(RCM)")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("Cess on GST")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("A.Cess on GST")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("Cess on GST(RCM)")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("A.Cess on GST (RCM)")
            txtTaxType.ListBox1.Items.Add("TDS Non Salary")
            txtTaxType.ListBox1.Items.Add("Education Cess on TDS")
            txtTaxType.ListBox1.Items.Add("SHE Cess on TDS")
            txtTaxType.ListBox1.Items.Add("TDS")
            txtTaxType.ListBox1.Items.Add("TCS")
        Else
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("VAT")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("Cess on VAT")
            If CompanyInfoIxdatix.EnableGST = True Then txtTaxType.ListBox1.Items.Add("ACess on VAT")
            txtTaxType.ListBox1.Items.Add("Surcharge on VAT")
            txtTaxType.ListBox1.Items.Add("Service Tax")
            txtTaxType.ListBox1.Items.Add("Edu Cess on Service Tax")
            txtTaxType.ListBox1.Items.Add("SHE Cess on Service Tax")
        End If
        ' "Others" is added in every case, always last, and is the default tax type.
        txtTaxType.ListBox1.Items.Add("Others")
        txtTaxType.TextBox1.Text = "Others"
        txtTaxType.ListBox1.Text = "Others"

        ' Both addresses default to the company's country and state, and their labels read "State
        ' " followed by the code from C_MS.MasterState2StateCode (called with 56). These captions
        ' replace the Emirates/State text set earlier.
        txtCountry.TextBox1.Text = CompanyInfoIxdatix.Country
        txtState.TextBox1.Text = CompanyInfoIxdatix.State
        Label27.Text = "State " & C_MS.MasterState2StateCode(CompanyInfoIxdatix.State, 56)
        txtAltCountry.TextBox1.Text = CompanyInfoIxdatix.Country
        txtAltState.TextBox1.Text = CompanyInfoIxdatix.State
        Label25.Text = "State " & C_MS.MasterState2StateCode(CompanyInfoIxdatix.State, 56)

        If ConfAcctVij.CostCentres = True Then
            Label61.Enabled = True
            txtAllocateAmt.Visible = True
        Else
            Label61.Enabled = False
            txtAllocateAmt.Visible = False
        End If
        ' The TDS/TCS switch appears if either TDS or TCS is on, in either the company information
        ' or the TDS/TCS configuration.
        If (CompanyInfoIxdatix.EnableTDS = True Or CompanyInfoIxdatix.EnableTCS = True) Or (ConfTDSTCSVij.EnableTDS = True Or ConfTDSTCSVij.EnableTCS = True) Then
            txtTDSTCSApplicable.Visible = True
            lblTDS.Enabled = True
        Else
            txtTDSTCSApplicable.Visible = False
            lblTDS.Enabled = False
        End If

        If ConfAcctVij.EnableFSSAILicNo = True Then
            Label56.Enabled = True
            txtFSSAINo.Visible = True
        Else
            Label56.Enabled = False
            txtFSSAINo.Visible = False
        End If

        ' With cheque printing on, all three cheque controls show here. The edition check near the
        ' end can hide them again.
        If ConfAcctVij.ChequePrinting = True Then
            lblEnaCheque.Enabled = True
            txtEnableCheque.Visible = True
            lblDefCheque.Enabled = True
            txtChequePrint.Visible = True
            lblChequePrint.Enabled = True
            txtChequeName.Visible = True
        Else
            lblEnaCheque.Enabled = False
            txtEnableCheque.Visible = False
            lblDefCheque.Enabled = False
            txtChequePrint.Visible = False
            lblChequePrint.Enabled = False
            txtChequeName.Visible = False
        End If

        ' This Bill-by-Bill block is repeated after ModifyMaster_Load, so a loaded value is forced
        ' back to "N" when the feature is off.
        If ConfAcctVij.BillByBill = False Then
            lblBillByBill.Enabled = False
            txtBillByBill.TextBox1.Text = "N"
            txtBillByBill.Enabled = False
        Else
            lblBillByBill.Enabled = True
            txtBillByBill.Enabled = True
        End If

        cmdBrowse.Enabled = True

        If ConfAcctVij.EnableAccImage = True Then
            AccImage.Enabled = True
            ' The image folder is taken only when account images are on. Otherwise ImgAcFolder
            ' keeps whatever value it already had.
            ImgAcFolder = ConfAcctVij.ImgAccFolder
        Else
            AccImage.Enabled = False
        End If

        ' With credit limits off, both boxes are hidden and set to "N" and "0.00". When on, the
        ' maximum-amount box and its label are not shown here, only reset to "0.00".
        If ConfAcctVij.CreditLimit = False Then
            lblMaintCrLmt.Enabled = False
            lblMaxCrLmt.Enabled = False
            txtMaintainCr.TextBox1.Text = "N"
            txtMaintainCr.Visible = False
            txtMaxCr.TextBox1.Text = "0.00"
            txtMaxCr.Visible = False
        Else
            lblMaintCrLmt.Enabled = True
            txtMaintainCr.Visible = True
            txtMaxCr.TextBox1.Text = "0.00"
        End If

        ' Both branches end by hiding the salesman, default commission, commission mode and amount
        ' controls and setting them to "N". The only difference is that with the feature on, the
        ' "specify salesman" label and box stay visible.
        If ConfAcctVij.SalesManBroker = False Then
            lblSpcSalesMan.Enabled = False
            txtSpcSalesman.Visible = False
            lblDefComm.Enabled = False
            txtSalesman.Visible = False
            txtDefComm.Visible = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            txtComPer.Visible = False
            lblCommAmt.Enabled = False
            txtSpcSalesman.TextBox1.Text = "N"
            txtDefComm.TextBox1.Text = "N"
            txtSalesman.Visible = False
            lblSaleman.Enabled = False
            lblDefComm.Enabled = False
            txtDefComm.Visible = False
            lblCommAmt.Enabled = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            lblCommAmt.Enabled = False
            txtComPer.Visible = False
        Else
            lblSpcSalesMan.Enabled = True
            txtSpcSalesman.Visible = True
            lblDefComm.Enabled = True
            txtSalesman.Visible = True
            lblComMode.Enabled = True
            txtCommMode.Visible = True
            txtComPer.Visible = True
            lblCommAmt.Enabled = True
            txtSpcSalesman.TextBox1.Text = "N"
            txtDefComm.TextBox1.Text = "N"
            txtSalesman.Visible = False
            lblSaleman.Enabled = False
            lblDefComm.Enabled = False
            txtDefComm.Visible = False
            lblCommAmt.Enabled = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            lblCommAmt.Enabled = False
            txtComPer.Visible = False
        End If

        ' This only hides the contact link when multiple contacts are off. Nothing here shows it
        ' when they are on.
        If ConfAcctVij.EnableMultiContacts = False Then
            lblConnectContact.Visible = False
            txtSpcContact.Visible = False
        End If

        If ConfAcctVij.AccountAddCategory = True Then
            KpGridW1.Visible = True
            '-----------------------------------------------
            KpGridW1.Grid.ColumnCount = 1
            ' The category grid has one 150-wide column and 99 fixed rows.
            KpGridW1.Grid.RowCount = 99
            KpGridW1.Grid.Columns(0).Name = "Category"
            KpGridW1.Grid.Columns(0).Width = 150
            KpGridW1.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            '-----------------------------------------------
            For Each R In KpGridW1.Grid.Rows
                ' The row headers show 1-based numbers, so row index 0 is labelled "1" and the
                ' last is "99".
                R.HeaderCell.Value = String.Format("{0}", R.Index + 1)
            Next
        Else
            KpGridW1.Visible = False
        End If

        ' Both drug licence expiry dates start at BooksFrom.
        txtExpiryDate1.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")
        txtExpiryDate2.TextBox1.Text = Format(CompanyInfoIxdatix.BooksFrom, "dd-MM-yyyy")

        ' Controlled only by MaintainDrugLicence. EnableBatch is not checked here.
        If ConfInventoryVij.udtInvBatchDet.MaintainDrugLicence = True Then
            lblPartyDrug1.Enabled = True
            lblPartyDrug2.Enabled = True
            txtPartyDrug1.Visible = True
            txtPartyDrug2.Visible = True
            Label32.Enabled = True
            Label33.Enabled = True
            txtExpiryDate1.Visible = True
            txtExpiryDate2.Visible = True
        Else
            lblPartyDrug1.Enabled = False
            lblPartyDrug2.Enabled = False
            txtPartyDrug1.Visible = False
            txtPartyDrug2.Visible = False
            Label32.Enabled = False
            Label33.Enabled = False
            txtExpiryDate1.Visible = False
            txtExpiryDate2.Visible = False
        End If


        '' Firstly In Form Load 
        For i = 0 To 19
            ' All 20 slots are hidden first, so only slots that the configuration fills become
            ' visible.
            LB(i).Visible = False
            TB(i).Visible = False
            LM(i).Visible = False
        Next

        ' The count of optional fields is read from element 0. It must not exceed 20, the size of
        ' TB, LB and LM, or the indexing below goes out of range.
        ' Fills the field definitions read in the loop. The loop bound is evaluated once,
        ' after this call.
        LoadConfigMastOptFld(101)

        ' A count of zero or less skips the whole setup, so no optional field shows.
        If ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld > 0 Then

            For i = 0 To ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld - 1
                ' The label takes the field's configured name. Each configured field shows its
                ' label and text box.
                LB(i).Text = ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Name
                LB(i).Visible = True
                TB(i).Visible = True

                ' A field with MaitainData "Yes" uses a list box instead of the text box. LM(i)
                ' gets list type Acc_OF(i+1), takes TB(i)'s tab index and position at width 305,
                ' and TB(i) is hidden. For example, i = 4 uses Acc_OF5.
                If ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).MaitainData = "Yes" Then
                    If i = 0 Then LM(i).ListLoadType = ListLoadType.Acc_OF1
                    If i = 1 Then LM(i).ListLoadType = ListLoadType.Acc_OF2
                    If i = 2 Then LM(i).ListLoadType = ListLoadType.Acc_OF3
                    If i = 3 Then LM(i).ListLoadType = ListLoadType.Acc_OF4
                    If i = 4 Then LM(i).ListLoadType = ListLoadType.Acc_OF5
                    If i = 5 Then LM(i).ListLoadType = ListLoadType.Acc_OF6
                    If i = 6 Then LM(i).ListLoadType = ListLoadType.Acc_OF7
                    If i = 7 Then LM(i).ListLoadType = ListLoadType.Acc_OF8
                    If i = 8 Then LM(i).ListLoadType = ListLoadType.Acc_OF9
                    If i = 9 Then LM(i).ListLoadType = ListLoadType.Acc_OF10
                    If i = 10 Then LM(i).ListLoadType = ListLoadType.Acc_OF11
                    If i = 11 Then LM(i).ListLoadType = ListLoadType.Acc_OF12
                    If i = 12 Then LM(i).ListLoadType = ListLoadType.Acc_OF13
                    If i = 13 Then LM(i).ListLoadType = ListLoadType.Acc_OF14
                    If i = 14 Then LM(i).ListLoadType = ListLoadType.Acc_OF15
                    If i = 15 Then LM(i).ListLoadType = ListLoadType.Acc_OF16
                    If i = 16 Then LM(i).ListLoadType = ListLoadType.Acc_OF17
                    If i = 17 Then LM(i).ListLoadType = ListLoadType.Acc_OF18
                    If i = 18 Then LM(i).ListLoadType = ListLoadType.Acc_OF19
                    If i = 19 Then LM(i).ListLoadType = ListLoadType.Acc_OF20

                    ' The list box's Name becomes the text "LM(" & i & ")", for example "LM(3)"
                    ' for the fourth field.
                    LM(i).Name = "LM(" & i & ")"
                    LM(i).Visible = True
                    LM(i).TabIndex = TB(i).TabIndex
                    LM(i).BringToFront()
                    ' The list box's key-down events go to the form's Text_KeyDown handler.
                    AddHandler LM(i).Text_KeyDown, AddressOf Text_KeyDown
                    LM(i).Width = 305
                    LM(i).Top = TB(i).Top
                    LM(i).Left = TB(i).Left
                    TB(i).Visible = False

                    ' Lets pending window messages run between fields while the list boxes are
                    ' moved and shown.
                    Application.DoEvents()
                Else
                    ' A plain text field uses proper-case entry at width 305.
                    If ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = "Text" Then
                        TB(i).TextLoadType = TextLoadType.ProperCase
                        TB(i).Width = 305
                    End If
                End If

                ' The type checks run whether or not the field uses a list, so a hidden TB(i)
                ' still gets its type. A numeric field takes its decimal count from Deci, width
                ' 125 and "0.00" when empty.
                If ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = "Numeric" Then
                    TB(i).TextLoadType = TextLoadType.NumbericDeci
                    TB(i).TextDecimalLen = ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Deci
                    TB(i).Width = 125
                    If TB(i).TextBox1.Text = "" Then
                        TB(i).TextBox1.Text = "0.00"
                    End If
                End If
                ' A Yes/No field is 22 wide and defaults to "N" when empty.
                If ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = "Yes/No" Then
                    TB(i).TextLoadType = TextLoadType.YesNo
                    TB(i).Width = 22
                    If TB(i).TextBox1.Text = "" Then
                        TB(i).TextBox1.Text = "N"
                    End If
                End If
                If ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(i).Type = "Date" Then
                    ' A date field is 125 wide. An empty box gets a fixed default date string.
                    TB(i).TextLoadType = TextLoadType.DateText
                    TB(i).Width = 125
                    If TB(i).TextBox1.Text = "" Then
                        TB(i).TextBox1.Text = "01-04-2018"
                    End If
                End If
            Next
            ' Brings the list boxes to the front from the last configured one down to the first,
            ' so LM(0) ends on top. For example, with 3 fields the order is LM(2), LM(1), LM(0).
            For k = ConfAccMasterOpnFldVij.udtMasterOpFldConfigAccount(0).NoofOptFld To 1 Step -1
                Me.LM(k - 1).BringToFront()
            Next

        End If
        ' Without GST, the special default sale and purchase type switches are hidden and held at
        ' "N".
        If CompanyInfoIxdatix.EnableGST = False Then
            Label16.Visible = False
            Label51.Visible = False
            txtSpcDefSale.Visible = False
            txtSpcDefPurType.Visible = False
            txtSpcDefSale.TextBox1.Text = "N"
            txtSpcDefPurType.TextBox1.Text = "N"

        End If

        ' The contact grid has four columns (250 + 250 + 180 + 180 = 860 wide, inside a grid width
        ' of 950) and 100 fixed rows, numbered 1 to 100 in the row headers.
        KpGridContact.Grid.Width = 950
        KpGridContact.Grid.ColumnCount = 4
        KpGridContact.Grid.RowCount = 100
        KpGridContact.Grid.Columns(0).Name = "Name of Contacts "
        KpGridContact.Grid.Columns(0).Width = 250
        KpGridContact.Grid.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridContact.Grid.Columns(1).Name = "Contact Group "
        KpGridContact.Grid.Columns(1).Width = 250
        KpGridContact.Grid.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft


        KpGridContact.Grid.Columns(2).Name = "Email-ID"
        KpGridContact.Grid.Columns(2).Width = 180
        KpGridContact.Grid.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        KpGridContact.Grid.Columns(3).Name = "Mobile Number "
        KpGridContact.Grid.Columns(3).Width = 180
        KpGridContact.Grid.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        For Each R1 In KpGridContact.Grid.Rows
            R1.HeaderCell.Value = String.Format("{0}", R1.Index + 1)
        Next

        ' These are the captions of the key hints shown in the back screen.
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
        KpBackScreen1.lbl_Short2.Visible = True 'Key 'Esc - Quit'
        KpBackScreen1.lbl_Short3.Visible = True 'Key 'Alt S - Save'
        KpBackScreen1.lbl_Short6.Visible = True
        ' The Delete hint starts hidden and is shown only for an existing account. The rights
        ' checks below may hide it again.
        KpBackScreen1.lbl_Short4.Visible = False

        If ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True 'Key 'Alt D - Delete'
            KpBackScreen1.lbl_Short5.Visible = True
        End If

        ' The add right is checked only for a new or duplicated account, so editing an existing
        ' account needs only the modify right.
        If ConfUserControl.MasterDetails.Account_Modify = False And ModMasterCode > 0 Then
            ' The Save button and its key hint are turned off together.
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        ElseIf ConfUserControl.MasterDetails.Account_Add = False And (ModMasterCode = 0 Or Master_Duplicate = True) Then
            cmdSave.Enabled = False
            KpBackScreen1.lbl_Short3.Visible = False
        End If

        ' The Delete shortcut is reset here and shown only with both delete and modify rights on
        ' an existing account. The block further down applies the same rights check.
        KpBackScreen1.lbl_Short4.Visible = False 'Key 'Alt D - Delete'
        If ConfUserControl.MasterDetails.Account_Delete = True And ConfUserControl.MasterDetails.Account_Modify = True And ModMasterCode > 0 Then
            KpBackScreen1.lbl_Short4.Visible = True
        End If

        ' Without the list right, the F11 hint is hidden.
        If ConfUserControl.MasterDetails.Account_List = False Then
            KpBackScreen1.lbl_Short7.Visible = False
        End If

        ' A new account starts with the yearly budget target and all twelve monthly targets at
        ' zero. An existing account is not reset here.
        If ModMasterCode = 0 Then
            ''********************************************************************
            udtAccBudgetTargetDetails.BudgetTargetAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetAprAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetMayAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetJuneAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetJulyAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetAugAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetSepAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetOctAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetNovAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetDecAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetJanAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetFebAmount = 0
            udtAccBudgetTargetDetails.BudgetTargetMarchAmount = 0

        End If

        If ModMasterCode > 0 Then
            ' Sets the Delete hint from the same two rights as above. ModifyMaster_Load then fills
            ' the boxes on top of every default set so far.
            KpBackScreen1.lbl_Short4.Visible = (ConfUserControl.MasterDetails.Account_Delete = True And ConfUserControl.MasterDetails.Account_Modify = True)
            ModifyMaster_Load()
        End If


        ' Repeated after ModifyMaster_Load, so that with Bill-by-Bill off, any loaded value is
        ' forced back to "N" and the box is disabled.
        If ConfAcctVij.BillByBill = False Then
            lblBillByBill.Enabled = False
            txtBillByBill.TextBox1.Text = "N"
            txtBillByBill.Enabled = False
        Else
            lblBillByBill.Enabled = True
            txtBillByBill.Enabled = True
        End If


        ' With multi-currency off, the switch is hidden and held at "N". This block runs only
        ' here, after the account is loaded.
        If ConfAcctVij.MultiCurrency = False Then
            lblMultiCurr.Enabled = False
            txtMultiCurrency.TextBox1.Text = "N"
            txtMultiCurrency.Visible = False
        Else
            lblMultiCurr.Enabled = True
            txtMultiCurrency.Visible = True
        End If

        ' Like the Bill-by-Bill block, this forces a loaded credit limit back to "N" and "0.00"
        ' when the feature is off.
        If ConfAcctVij.CreditLimit = False Then
            lblMaintCrLmt.Enabled = False
            lblMaxCrLmt.Enabled = False
            txtMaintainCr.TextBox1.Text = "N"
            txtMaintainCr.Visible = False
            txtMaxCr.TextBox1.Text = "0.00"
            txtMaxCr.Visible = False
        Else
            lblMaintCrLmt.Enabled = True
            txtMaintainCr.Visible = True
        End If


        ' Unlike the first salesman block, the enabled branch here leaves txtSpcSalesman as
        ' loaded. Only the default commission is reset to "N".
        If ConfAcctVij.SalesManBroker = False Then
            lblSpcSalesMan.Enabled = False
            txtSpcSalesman.Visible = False
            lblDefComm.Enabled = False
            txtSalesman.Visible = False
            txtDefComm.Visible = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            txtComPer.Visible = False
            lblCommAmt.Enabled = False
            txtSpcSalesman.TextBox1.Text = "N"
            txtDefComm.TextBox1.Text = "N"
            txtSalesman.Visible = False
            lblSaleman.Enabled = False
            lblDefComm.Enabled = False
            txtDefComm.Visible = False
            lblCommAmt.Enabled = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            lblCommAmt.Enabled = False
            txtComPer.Visible = False
        Else
            lblSpcSalesMan.Enabled = True
            txtSpcSalesman.Visible = True
            lblDefComm.Enabled = True
            txtSalesman.Visible = True
            lblComMode.Enabled = True
            txtCommMode.Visible = True
            txtComPer.Visible = True
            lblCommAmt.Enabled = True

            txtDefComm.TextBox1.Text = "N"
            txtSalesman.Visible = False
            lblSaleman.Enabled = False
            lblDefComm.Enabled = False
            txtDefComm.Visible = False
            lblCommAmt.Enabled = False
            lblComMode.Enabled = False
            txtCommMode.Visible = False
            lblCommAmt.Enabled = False
            txtComPer.Visible = False
        End If

        ' When both conditions hold nothing changes here. The salesman block above has already
        ' hidden txtDefComm in both branches, so it stays hidden at the end of load either way.
        If ConfAcctVij.udtAccountSalesManConfigDet.SMDefCommPick = 1 And txtSpcSalesman.TextBox1.Text = "Y" Then
        Else
            txtDefComm.Visible = False
            lblDefComm.Enabled = False
        End If

        ' The NANO edition hides every cheque control whatever the configuration. Otherwise, with
        ' cheque printing on, only the enable pair is set visible here, and the other two keep the
        ' state from the earlier cheque block.
        If CurrentEdition = GlobalConstant.NANO_Edition Then
            lblEnaCheque.Enabled = False
            txtEnableCheque.Visible = False
            lblDefCheque.Enabled = False
            txtChequePrint.Visible = False
            lblChequePrint.Enabled = False
            txtChequeName.Visible = False
        Else
            If ConfAcctVij.ChequePrinting = False Then
                lblEnaCheque.Enabled = False
                txtEnableCheque.Visible = False
                lblDefCheque.Enabled = False
                txtChequePrint.Visible = False
                lblChequePrint.Enabled = False
                txtChequeName.Visible = False
            Else
                lblEnaCheque.Enabled = True
                txtEnableCheque.Visible = True
            End If
        End If


        ' A duplicate keeps the copied values but zeroes both balances and resizes the
        ' multi-currency opening array to one element. The title reads "Copy of '<name>'". Setting
        ' ModMasterCode to 0 makes the rest of the form treat the copy as a new account.
        If Master_Duplicate = True Then
            txtOpnBal.TextBox1.Text = "0.00"
            txtPrvYrBal.TextBox1.Text = "0.00"

            ReDim udtRefresh.udtRefreshMasterMultiCurrOp(0)

            KpBackScreen1.lblTitleSeries.Visible = True
            KpBackScreen1.lblTitleSeries.Text = "Copy of " & "'" & txtName.TextBox1.Text & "'"
            ModMasterCode = 0
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Master duplicate !"
            frmMsgOk.lblMsg.Text = "Master duplicated successfully. Change the name of the master to save it."
            ' The message is shown modally over this form and disposed once it closes.
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        '' --------------------
        If ConfAcctVij.MaintainBirthAnniversary = False Then
            lblDateOfAnniversary.Enabled = False
            txtSpcDateOfAnniversery.Visible = False
            txtDateofAnniversary.Visible = False
            lblDateofBirth.Enabled = False
            txtSpcDateOfBirth.Visible = False
            txtDate.Visible = False
        Else
            If ConfAcctVij.MaintainBirthAnniversary = True Then
                lblDateOfAnniversary.Enabled = True
                txtSpcDateOfAnniversery.Visible = True
                If txtSpcDateOfAnniversery.TextBox1.Text = "Y" Then
                    txtDateofAnniversary.Visible = True
                Else
                    txtDateofAnniversary.Visible = False
                End If
                lblDateofBirth.Enabled = True
                txtSpcDateOfBirth.Visible = True
                If txtSpcDateOfBirth.TextBox1.Text = "Y" Then
                    txtDate.Visible = True
                Else
                    txtDate.Visible = False
                End If
            End If
        End If

        ' These three calls run last, after every visibility decision above, so any state they set
        ' is what the user sees.
        DRCRDiffBal()
        DisableGSTOnVAT()
        DisableOptWOGST()
    End Sub

    ''' <summary>
    ''' Blanks what the dialogs keep for the account being entered (opening references, cheques and
    ''' currencies, TDS/TCS settings): on each open, and after a new account is saved for the next.
    ''' </summary>
    Private Sub BlankAccountInfo()
        ' The refresh array for multi-currency openings is left as Nothing, not resized. The
        ' duplicate path later gives it one element.
        udtRefresh.udtRefreshMasterMultiCurrOp = Nothing

        GlobalConstant.udtMasterOpning = Nothing
        ' ReDim without Preserve creates a new array of 101 elements (indexes 0 to 100) with every
        ' field at its default value.
        ReDim GlobalConstant.udtMasterOpning(100)

        udtMasterMultiCurrOpning = Nothing
        ReDim udtMasterMultiCurrOpning(100)
        ' The cached multi-currency opening of the temporary account record is cleared and not
        ' reallocated.
        tmp_UdtAccMaster.OpnMultiCurr = Nothing
        AccChequeDepositeOpn = Nothing
        AccChequeIssuedOpn = Nothing
        ' Both cheque opening arrays are recreated with 101 blank elements.
        ReDim AccChequeDepositeOpn(100)
        ReDim AccChequeIssuedOpn(100)

        ' udtMasterOpning is reallocated again with 101 elements.
        ReDim udtMasterOpning(100)

        ' Every TDS/TCS setting of the account goes back to off or zero, so a new account starts
        ' without any.
        Account_TDSApplicable = False
        Account_TCSApplicable = False
        Account_TDSCategory = 0
        Account_PartyPayee = 0
        Account_ZeroTDSRef = False
        Account_ITRNotFiled = False
        Account_TDS194Q = 0
        Account_TCS206C = 0
    End Sub

    ' The boxes as a new account starts them, taken when the Add form is first shown; saving a new
    ' account puts them back, so the next starts from the same defaults and not from the last one's
    ' values (those of boxes its group hides too).
    Private NewAccountBoxes As New Dictionary(Of Control, String)
End Class

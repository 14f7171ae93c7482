''' <summary>
''' Edits how sale prices are derived from purchase prices: the price level the calculation works
''' on, whether profit is a percentage, an absolute amount or a formula, which purchase price is the
''' base, and how results are rounded. MasterType and tempModifyCode must be set before Load runs.
''' Load fills four pick lists, then fills the fields from an account record (MasterType 2), from an
''' item record (MasterType 6) or, when the code is not positive, from the shared
''' MasterStuctures.udtMasterSPCalConfigDetails. Saving writes only to that shared structure. The
''' two change handlers and the three loaders show one to three value or formula inputs, counted
''' from the global inventory configuration for the chosen calculation type.
''' </summary>
Public Class frmSPCalConfig

    ''' <summary>
    ''' Record kind the form works for. With 2, the purchase basis defaults to Nett Price, the Not
    ''' Required rounding entry is added and settings load from the account master. With 6, settings
    ''' load from the item master. Any other value keeps Load's built-in defaults and reads no
    ''' stored settings. Load and the loaders read it, so it has to hold its final value before the
    ''' form loads.
    ''' </summary>
    Public MasterType As Integer
    ''' <summary>
    ''' Code of the account or item being edited. Load treats any value above zero as an existing
    ''' record and reads it through AccModify_Load or ItmModify_Load. Zero or a negative value sends
    ''' both record kinds to GenModify_Load, which reads the shared structure instead of a stored
    ''' record.
    ''' </summary>
    Public tempModifyCode As Long

    ''' <summary>
    ''' Keyboard shortcuts. Escape closes without saving, so the shared structure keeps what it held
    ''' before. Alt+S or F2 stores the current selections through cmdSave_Click. The Alt test is
    ''' joined to the key test with And, so a plain S key press does nothing.
    ''' </summary>
    Private Sub frmSPCalConfig_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Windows.Forms.Keys.Escape) Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            ' cmdSave_Click ignores both of its arguments, so passing the KeyEventArgs through is
            ' enough. It also closes the form itself before control comes back here.
            Call cmdSave_Click(sender, e)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Forms Load Event
    ''' </summary>
    Private Sub frmSPCalConfig_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'List Box 1
        Me.txtcalType.ListBox1.Items.Add("Item Based")

        ' Each optional calculation type is offered only when its feature is on and that feature
        ' keeps its own sale price. Because entries are appended only when enabled, a type's list
        ' position varies: with only batches enabled, Batch Based sits at index 1 although its
        ' saved code is 4. That is why cmdSave_Click maps this list by its text rather than by
        ' SelectedIndex.
        If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
            Me.txtcalType.ListBox1.Items.Add("Serial No Based")
        End If
        ' Parameters check MaintainSalesPrice, while serial numbers, MRP and batches check
        ' MaintainSalePrice and bundles check BundleMaintainSP. Each loader repeats these exact
        ' flag pairs when it decides whether a stored type can still be shown, so any change here
        ' has to be made there as well.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
            Me.txtcalType.ListBox1.Items.Add("Parameter Based")
        End If
        ' MRP-based pricing is offered only when MRP-wise details are on and keep a sale price.
        ' The loaders fall back to Item Based under the opposite condition, which keeps the shown
        ' type within the entries this list actually holds.
        If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
            Me.txtcalType.ListBox1.Items.Add("MRP Based")
        End If
        If GlobalConstant.ConfInventoryVij.EnableBatch = True And GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
            Me.txtcalType.ListBox1.Items.Add("Batch Based")
        End If

        ' Bundles are the last optional entry. When every feature is on, the list order therefore
        ' equals the saved codes 0 to 5 (Item, Serial No, Parameter, MRP, Batch, Bundle). With any
        ' feature off, the later positions shift down and no longer equal the codes.
        If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = True Then
            Me.txtcalType.ListBox1.Items.Add("Bundle Based")
        End If

        ' Item Based is always added first, so index 0 exists and is Item Based whatever else was
        ' appended. A loader may replace this selection afterwards.
        Me.txtcalType.ListBox1.SelectedIndex = 0
        ' ListBox1 and TextBox1 are kept in step by hand throughout this form. The layout handlers
        ' and the calculation-type mapping in cmdSave_Click read TextBox1.Text, while the other
        ' three lists are saved by ListBox1.SelectedIndex.
        Me.txtcalType.TextBox1.Text = "Item Based"


        'List Box 2
        Me.txtProfitBasis.ListBox1.Items.Add("Percentage")
        ' Insertion order is the stored code: Percentage 0, Absolute 1, Formula 2. cmdSave_Click
        ' saves SelectedIndex as ProfitBasis, and the loaders set SelectedIndex from it.
        ' Reordering these lines would change the meaning of every value already saved.
        Me.txtProfitBasis.ListBox1.Items.Add("Absolute")
        Me.txtProfitBasis.ListBox1.Items.Add("Formula")


        ' Starts on Percentage. The literal text "Formula" is what every layout test and
        ' cmdSave_Click compare against, so this item text and those comparisons have to stay
        ' identical.
        Me.txtProfitBasis.ListBox1.SelectedIndex = 0
        Me.txtProfitBasis.TextBox1.Text = "Percentage"

        'List Box 3
        Me.txtPurcPriceBasis.ListBox1.Items.Add("MRP")
        ' All four purchase bases are always added, so their positions are fixed codes: MRP 0,
        ' List Price 1, Nett Price 2, Cost Price 3. These are saved and restored as
        ' PurchasePriceBasis.
        Me.txtPurcPriceBasis.ListBox1.Items.Add("List Price")
        Me.txtPurcPriceBasis.ListBox1.Items.Add("Nett Price")

        Me.txtPurcPriceBasis.ListBox1.Items.Add("Cost Price")

        ' Accounts start on Nett Price (index 2) and every other kind on MRP (index 0). Each
        ' loader makes the same choice again whenever the stored PurchasePriceBasis is 0.
        If MasterType = 2 Then
            Me.txtPurcPriceBasis.ListBox1.SelectedIndex = 2
            Me.txtPurcPriceBasis.TextBox1.Text = "Nett Price"
        Else
            Me.txtPurcPriceBasis.ListBox1.SelectedIndex = 0
            Me.txtPurcPriceBasis.TextBox1.Text = "MRP"
        End If

        'List Box 4
        Me.txtRoundOff.ListBox1.Items.Add("Always Upper")
        ' Rounding codes follow insertion order: Always Upper 0, Always Lower 1, Automatic 2.
        ' cmdSave_Click saves them as RoundOff from SelectedIndex.
        Me.txtRoundOff.ListBox1.Items.Add("Always Lower")
        Me.txtRoundOff.ListBox1.Items.Add("Automatic")

        ' Not Required is appended only for accounts and becomes index 3. A RoundOff of 3
        ' therefore has a matching entry only when MasterType is 2; for any other kind the list
        ' ends at index 2.
        If MasterType = 2 Then
            Me.txtRoundOff.ListBox1.Items.Add("Not Required")
        End If

        ' Rounding defaults to Always Upper with a step of 1 until a loader replaces both values.
        Me.txtRoundOff.ListBox1.SelectedIndex = 0
        Me.txtRoundOff.TextBox1.Text = "Always Upper"
        ' The integer 1 is converted to the text "1" on assignment. Every path for MasterType 2 or
        ' 6 overwrites it with a formatted stored value, so this 1 survives only when MasterType
        ' is neither of those.
        Me.txtRoundOffNear.TextBox1.Text = 1        'sets the default Rounding values along with the above list

        ' Only accounts and items load stored settings. With any other MasterType, the defaults
        ' set above are what the user sees and what a save stores.
        If MasterType = 2 Then
            ' A positive code means an existing account, whose own saved configuration takes
            ' precedence over the shared structure.
            If tempModifyCode > 0 Then '' RoundOff- Accounts 
                Call AccModify_Load()
            Else

                ' GenModify_Load reads MasterStuctures.udtMasterSPCalConfigDetails, the same
                ' structure cmdSave_Click writes. A new record therefore opens with whatever that
                ' structure holds, including settings saved earlier from this form.
                GenModify_Load()  ''Bypass the Record inserted and Defaulted in the Module

            End If
        ElseIf MasterType = 6 Then   '''RoundOff - Items 

            ' Items follow the same rule as accounts: an existing item loads its stored settings,
            ' and a new one reads the shared structure.
            If tempModifyCode > 0 Then
                Call ItmModify_Load()
            Else
                GenModify_Load()  ''Bypass the Record inserted and Defaulted in the Module
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs when the profit basis text changes. Formula switches the three captions to formula
    ''' labels and shows formula inputs; any other basis restores the sale-price captions and shows
    ''' value inputs. In both cases the number of inputs shown, one to three, comes from the
    ''' price-field count of the current calculation type, and Label33, Label19 and Label37 are
    ''' enabled for that many fields. This is the only handler that renames the captions;
    ''' txtcalType_Text_Change changes only enabling and visibility.
    ''' </summary>
    Private Sub txtProfitBasis_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProfitBasis.Text_Change
        ' Formula is matched as exact text. Percentage and Absolute both go to the Else branch and
        ' lay out the form identically.
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            ' The captions switch before the type-specific layout below runs. They change even
            ' when the count for the chosen type is outside 1 to 3 and no input is shown or
            ' hidden.
            Label33.Text = "Formula 1"
            Label19.Text = "Formula 2"
            Label37.Text = "Formula 3"

            ' Item Based always has exactly one sale price here. Only txtFormula and Label33 are
            ' active, and no configuration count is consulted.
            If txtcalType.TextBox1.Text = "Item Based" Then
                'ItemBased

                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                ' Value inputs are hidden whenever Formula is chosen, but their text is left as it
                ' is. In formula mode cmdSave_Click stores zeros for the values regardless of that
                ' text.
                txtValues.Visible = False
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = True
                txtFormula1.Visible = False
                txtFormula2.Visible = False

            ElseIf txtcalType.TextBox1.Text = "Serial No Based" Then
                'SerialNo Based
                If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                    ' Serial-number pricing takes its field count from
                    ' udtInvSerialNoDet.NumberofPriceFld. Only 1, 2 and 3 are handled; any other
                    ' count leaves every input and label state as it was before this change.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                    ' Field n maps to fixed controls: 1 is Label33 with txtFormula, 2 is Label19
                    ' with txtFormula1, and 3 is Label37 with txtFormula2. With a count of 2, the
                    ' first two pairs are active and the third is disabled and hidden.
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                    ' A count of 3 shows all three formula inputs and enables all three captions,
                    ' while every value input stays hidden.
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If

            ElseIf txtcalType.TextBox1.Text = "Parameter Based" Then
                'Parameter Based

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    ' Parameter pricing reads its own NumberofPriceFld from udtInvParameterDet.
                    ' This is a separate setting from the serial-number count that has the same
                    ' name.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    ' For example, a parameter count of 2 with Formula chosen shows txtFormula and
                    ' txtFormula1. It hides txtFormula2 and all three value inputs, and disables
                    ' Label37.
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If

            ElseIf txtcalType.TextBox1.Text = "MRP Based" Then
                'MRP Based
                If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                    ' MRP-based pricing reads its count from udtInvMRPDet.NoofSalePriceFld and
                    ' follows the same 1, 2 or 3 pattern.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If

            ElseIf txtcalType.TextBox1.Text = "Batch Based" Then
                'Batch Based
                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                    ' Batch-based pricing reads its count from udtInvBatchDet.PriceFld and follows
                    ' the same 1, 2 or 3 pattern.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If

            ElseIf txtcalType.TextBox1.Text = "Bundle Based" Then
                'Bundle Based

                If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                    ' Bundle pricing reads its count from udtInvBundleDet.BundlePriceFld. As with
                    ' the other types, a value other than 1, 2 or 3 changes nothing.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                End If

            End If          '### End of if for Bundle Based
        Else

            ''Else Part of the Custom Code which gives the Individual Setting Code
            '*************************

            'Additional Code
            Label33.Text = "Value for Sale Price 1"
            Label19.Text = "Value for Sale Price 2"
            Label37.Text = "Value for Sale Price 3"

            '' Else if for the Premised IF 
            If txtcalType.TextBox1.Text = "Item Based" Then  '' Item Based 

                ' Value mode mirrors the formula layout, with txtValues, txtValues2 and txtValues3
                ' in place of the formula inputs. Item Based again uses exactly one field.
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                txtValues.Visible = True
                txtValues2.Visible = False
                txtValues3.Visible = False

                ' The formula inputs are hidden but keep their text. When the basis is not
                ' Formula, cmdSave_Click blanks the stored formulas, so that text is not saved.
                txtFormula.Visible = False
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            ElseIf txtcalType.TextBox1.Text = "Serial No Based" Then  '' Serial No Based
                'SerialNo Based
                If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                    ' This uses the same serial-number count as formula mode. Outside 1 to 3 the
                    ' layout stays as it was, although the captions above have already switched to
                    ' the value wording.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                    ' For example, Absolute with two serial-number price fields shows txtValues
                    ' and txtValues2 for sale prices 1 and 2. It hides txtValues3 and disables
                    ' Label37.
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                End If

            ElseIf txtcalType.TextBox1.Text = "Parameter Based" Then  '' Parameter Based

                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    ' Parameter-based value layout, keyed on the same udtInvParameterDet count as
                    ' the formula branch, so switching the basis keeps the number of inputs.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                End If

            ElseIf txtcalType.TextBox1.Text = "MRP Based" Then  '' MRP Based

                If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                    ' MRP-based value layout, keyed on NoofSalePriceFld, with the same
                    ' field-to-control pairing as the formula branch.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                End If

            ElseIf txtcalType.TextBox1.Text = "Batch Based" Then  '' Batch Based

                If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                    ' Batch-based value layout, keyed on PriceFld. A count of 3 here shows all
                    ' three value inputs and hides all three formula inputs.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                End If

            ElseIf txtcalType.TextBox1.Text = "Bundle Based" Then

                If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                    ' Bundle-based value layout, keyed on BundlePriceFld. This is the last type
                    ' tested, so a type text matching none of the six leaves the layout unchanged.
                    Label33.Enabled = True
                    Label19.Enabled = False
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = False

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                    Label33.Enabled = True
                    Label19.Enabled = True
                    Label37.Enabled = True

                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False

                End If


            End If

            'End if for Bundle Based
            '*************************
        End If
    End Sub

    ''' <summary>
    ''' Runs when the calculation type changes. It first picks the field count for the new type and
    ''' then, within each count, chooses value or formula inputs from the current profit basis. For
    ''' any pair of type and basis it reaches the same visibility and enabling as
    ''' txtProfitBasis_Text_Change. Captions are not touched; they keep whatever the profit-basis
    ''' handler or a loader last set. A text matching none of the six types changes nothing.
    ''' </summary>
    Private Sub txtcalType_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcalType.Text_Change

        If txtcalType.TextBox1.Text = "Item Based" Then  '' Item Based 

            ' Item Based enables only the first caption whatever the profit basis, because it
            ' always has a single price.
            Label33.Enabled = True
            Label19.Enabled = False
            Label37.Enabled = False

            ' The profit basis is read from its text box. Switching the type keeps the current
            ' formula or value mode and changes only how many inputs are shown.
            If txtProfitBasis.TextBox1.Text = "Formula" Then
                txtValues.Visible = False
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = True
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            Else
                txtValues.Visible = True
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = False
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            End If

        ElseIf txtcalType.TextBox1.Text = "Serial No Based" Then  '' Serial No Based
            'SerialNo Based

            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                ' With one serial-number price field, only the first input of the chosen mode is
                ' shown.
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                ' Worked case: two serial-number price fields with Percentage show txtValues and
                ' txtValues2. Switching the profit basis to Formula would instead show txtFormula
                ' and txtFormula1, still two inputs.
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                ' Three price fields enable all three captions. The profit basis then picks either
                ' the three value inputs or the three formula inputs.
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If


        ElseIf txtcalType.TextBox1.Text = "Parameter Based" Then  '' Parameter Based

            ' Parameter-based type: the same three-way count logic, reading
            ' udtInvParameterDet.NumberofPriceFld.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "MRP Based" Then  '' MRP Based

            ' MRP-based type, counting with udtInvMRPDet.NoofSalePriceFld.
            If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "Batch Based" Then  '' Batch Based

            ' Batch-based type, counting with udtInvBatchDet.PriceFld.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "Bundle Based" Then

            ' Bundle-based type, counting with udtInvBundleDet.BundlePriceFld. An unrecognised
            ' count leaves the previous layout on screen.
            If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If      '### End of IF for Bundle Based

            '***********************
        End If

    End Sub

    ''' <summary>
    ''' Stores the entered settings
    ''' </summary>

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' CalcuationType is set from the type's text, not its list index, because the list holds
        ' only the enabled types. The codes are Item 0, Serial No 1, Parameter 2, MRP 3, Batch 4
        ' and Bundle 5, and the loaders decode the same numbers. If the text matches none of the
        ' six, the field keeps whatever value the shared structure already had.
        If txtcalType.TextBox1.Text = "Item Based" Then
            MasterStuctures.udtMasterSPCalConfigDetails.CalcuationType = 0
        End If
        If txtcalType.TextBox1.Text = "Serial No Based" Then
            MasterStuctures.udtMasterSPCalConfigDetails.CalcuationType = 1
        End If
        If txtcalType.TextBox1.Text = "Parameter Based" Then
            MasterStuctures.udtMasterSPCalConfigDetails.CalcuationType = 2
        End If
        If txtcalType.TextBox1.Text = "MRP Based" Then
            MasterStuctures.udtMasterSPCalConfigDetails.CalcuationType = 3
        End If
        If txtcalType.TextBox1.Text = "Batch Based" Then
            MasterStuctures.udtMasterSPCalConfigDetails.CalcuationType = 4
        End If
        If txtcalType.TextBox1.Text = "Bundle Based" Then
            MasterStuctures.udtMasterSPCalConfigDetails.CalcuationType = 5
        End If

        ' 0 ->  Percentage
        ' 1 ->  Absolute
        ' 2 ->  Formula
        MasterStuctures.udtMasterSPCalConfigDetails.ProfitBasis = txtProfitBasis.ListBox1.SelectedIndex
        '0 -> MRP
        '1 -> List Price
        '2 -> Nett Price
        MasterStuctures.udtMasterSPCalConfigDetails.PurchasePriceBasis = txtPurcPriceBasis.ListBox1.SelectedIndex

        'Always Upper
        'Always Lower
        'Automatic
        MasterStuctures.udtMasterSPCalConfigDetails.RoundOff = txtRoundOff.ListBox1.SelectedIndex

        ' The rounding step is taken from the text box as it stands. The three lines above store
        ' list positions directly, and a reload maps each back to the same entry, except that
        ' ProfitBasis and PurchasePriceBasis read a 0 as not set.
        MasterStuctures.udtMasterSPCalConfigDetails.RoundOffNear = txtRoundOffNear.TextBox1.Text

        ' Only one set survives a save. Formula keeps the three formula texts and zeroes the
        ' values; any other basis blanks the formulas and keeps the values. All three formulas are
        ' saved even when fewer inputs are visible, so a hidden input contributes whatever text it
        ' holds.
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            MasterStuctures.udtMasterSPCalConfigDetails.Formula1 = txtFormula.TextBox1.Text
            MasterStuctures.udtMasterSPCalConfigDetails.Formula2 = txtFormula1.TextBox1.Text
            MasterStuctures.udtMasterSPCalConfigDetails.Formula3 = txtFormula2.TextBox1.Text

            MasterStuctures.udtMasterSPCalConfigDetails.Values = 0
            MasterStuctures.udtMasterSPCalConfigDetails.Values1 = 0
            MasterStuctures.udtMasterSPCalConfigDetails.Values2 = 0

        Else
            MasterStuctures.udtMasterSPCalConfigDetails.Formula1 = ""
            MasterStuctures.udtMasterSPCalConfigDetails.Formula2 = ""
            MasterStuctures.udtMasterSPCalConfigDetails.Formula3 = ""

            ' Value texts are assigned directly. In value mode all three are saved even if only
            ' one is visible, so a hidden input contributes the text it last held, such as a
            ' formatted default a loader wrote into it.
            MasterStuctures.udtMasterSPCalConfigDetails.Values = txtValues.TextBox1.Text
            MasterStuctures.udtMasterSPCalConfigDetails.Values1 = txtValues2.TextBox1.Text
            MasterStuctures.udtMasterSPCalConfigDetails.Values2 = txtValues3.TextBox1.Text
        End If

        ' Results exist only in MasterStuctures.udtMasterSPCalConfigDetails. The form sets no
        ' DialogResult, so closing after Escape looks the same to a caller.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching the shared structure, just like Escape does.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the form from the account whose code is tempModifyCode; Load calls it only when
    ''' MasterType is 2 and that code is positive. The steps run in a fixed order: first profit
    ''' basis, purchase basis and rounding, then the calculation type, then a layout pass that reads
    ''' both the type and profit-basis texts. After that come the field contents and the captions,
    ''' which also depend on the profit-basis text.
    ''' </summary>
    Private Sub AccModify_Load()

        Dim AccUDT As MasterStuctures.udtMasterAcc

        ' The second argument is passed as 0. The returned record's udtAccSPCalConfigDetails
        ' carries the same field names that cmdSave_Click writes into the shared structure.
        AccUDT = MasterStuctures.LoadAccMaster(tempModifyCode, 0)

        ' A stored ProfitBasis of 0 is treated as not set and replaced by the global default in
        ' udtInvCalSaleFromPurchDet.ProfitBasis. Percentage is also index 0, so a saved Percentage
        ' shows that default instead. For example, a stored 0 with a global default of 2 opens as
        ' Formula.
        If AccUDT.udtAccSPCalConfigDetails.ProfitBasis = 0 Then
            txtProfitBasis.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis
            ' The text box copies the list's text once the index is set, so the two stay matched.
            txtProfitBasis.TextBox1.Text = txtProfitBasis.ListBox1.Text
        Else
            txtProfitBasis.ListBox1.SelectedIndex = AccUDT.udtAccSPCalConfigDetails.ProfitBasis
            txtProfitBasis.TextBox1.Text = txtProfitBasis.ListBox1.Text
        End If

        ' A stored 0 is read as not set here too. This method runs only for MasterType 2, so the
        ' Nett Price branch is the one taken, and a stored MRP (0) opens as Nett Price.
        If AccUDT.udtAccSPCalConfigDetails.PurchasePriceBasis = 0 Then
            If MasterType = 2 Then
                txtPurcPriceBasis.ListBox1.SelectedIndex = 2
                txtPurcPriceBasis.TextBox1.Text = "Nett Price"
            Else
                txtPurcPriceBasis.ListBox1.SelectedIndex = 0
                txtPurcPriceBasis.TextBox1.Text = "MRP"
            End If
        Else
            ' Codes 1 to 3 select List Price, Nett Price or Cost Price directly by position.
            txtPurcPriceBasis.ListBox1.SelectedIndex = AccUDT.udtAccSPCalConfigDetails.PurchasePriceBasis
            txtPurcPriceBasis.TextBox1.Text = txtPurcPriceBasis.ListBox1.Text
        End If

        ' RoundOff is used as an index with no not-set case, so a stored 0 stays Always Upper. For
        ' accounts the list has four entries, indices 0 to 3.
        txtRoundOff.ListBox1.SelectedIndex = AccUDT.udtAccSPCalConfigDetails.RoundOff
        txtRoundOff.TextBox1.Text = txtRoundOff.ListBox1.Text

        ' The rounding step is shown through KPCurrencyFormat with 2 as the second argument, the
        ' same call used for the three values further down.
        txtRoundOffNear.TextBox1.Text = KPCurrencyFormat(AccUDT.udtAccSPCalConfigDetails.RoundOffNear, 2)

        ''''''''''''''''''''''''''''''''''''''''''''''
        Dim c As Integer

        ' c is the code decoded below: 0 Item, 1 Serial No, 2 Parameter, 3 MRP, 4 Batch, 5 Bundle,
        ' matching how cmdSave_Click encodes them.
        c = AccUDT.udtAccSPCalConfigDetails.CalcuationType

        ' A stored 0 (Item Based) is read as not set and replaced by the global PriceUpdate. For
        ' example, a stored 0 with PriceUpdate 3 opens as MRP Based when MRP-wise details keep a
        ' sale price, and as Item Based otherwise.
        If AccUDT.udtAccSPCalConfigDetails.CalcuationType = 0 Then
            c = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate
        End If

        If c = 0 Then
            ' Both the list and its text box are set, since the layout code and cmdSave_Click read
            ' the text box.
            txtcalType.ListBox1.Text = "Item Based"
            txtcalType.TextBox1.Text = "Item Based"


        ElseIf c = 2 Then
            ' Each optional type is kept only if the same two flags that made Load offer it still
            ' hold; otherwise it falls back to Item Based. So the type shown is always one Load
            ' added to the list. A code outside 0 to 5 matches no branch and leaves Load's Item
            ' Based default.
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                txtcalType.ListBox1.Text = "Parameter Based"
                txtcalType.TextBox1.Text = "Parameter Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 1 Then
            ' Serial-number type is restored only with serial-number details on and a maintained
            ' sale price, mirroring the condition in Load.
            If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "Serial No Based"
                txtcalType.TextBox1.Text = "Serial No Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 4 Then
            If GlobalConstant.ConfInventoryVij.EnableBatch = True And GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "Batch Based"
                txtcalType.TextBox1.Text = "Batch Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 3 Then
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "MRP Based"
                txtcalType.TextBox1.Text = "MRP Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 5 Then
            ' Bundle type is restored only with bundles enabled and BundleMaintainSP set;
            ' otherwise the form opens on Item Based, and saving would then store code 0.
            If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = True Then
                txtcalType.ListBox1.Text = "Bundle Based"
                txtcalType.TextBox1.Text = "Bundle Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''
        ''Dynamic Code
        If txtcalType.TextBox1.Text = "Item Based" Then

            ' The layout rules of txtcalType_Text_Change are applied here again to the values just
            ' loaded, so the inputs match the stored type and basis as soon as loading ends.
            Label33.Enabled = True
            Label19.Enabled = False
            Label37.Enabled = False

            If txtProfitBasis.TextBox1.Text = "Formula" Then
                txtValues.Visible = False
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = True
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            Else
                txtValues.Visible = True
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = False
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            End If


        ElseIf txtcalType.TextBox1.Text = "Serial No Based" Then

            ' Serial-number layout driven by the global count. For example, a count of 3 with a
            ' stored Formula basis shows all three formula inputs.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If


            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False

                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True

                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If


        ElseIf txtcalType.TextBox1.Text = "Parameter Based" Then

            ' Parameter-based layout, using the same count and mode rules as the change handlers.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If


            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False


                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True

                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "MRP Based" Then

            ' MRP-based layout, using NoofSalePriceFld as the count.
            If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If


            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "Batch Based" Then

            ' Batch-based layout, using PriceFld as the count.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "Bundle Based" Then

            ' Bundle-based layout, using BundlePriceFld as the count. A count outside 1 to 3
            ' leaves the designer's visibility in place.
            If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''
        txtcalType.Visible = True
        ' The five pick inputs, and the captions Label30, Label31, Label32, Label34 and Label35,
        ' are shown and enabled unconditionally once a record is loaded.
        txtProfitBasis.Visible = True
        txtPurcPriceBasis.Visible = True
        txtRoundOff.Visible = True
        txtRoundOffNear.Visible = True

        Label35.Enabled = True
        Label34.Enabled = True
        Label32.Enabled = True
        Label31.Enabled = True
        Label30.Enabled = True

        '''''''''''''''''''''''''''''''''''''''''''''''''
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            ' In formula mode the stored formulas fill all three formula inputs, hidden ones
            ' included. The value inputs are reset to a formatted zero, which matches
            ' cmdSave_Click storing zero values alongside formulas.
            txtFormula.TextBox1.Text = AccUDT.udtAccSPCalConfigDetails.Formula1
            txtFormula1.TextBox1.Text = AccUDT.udtAccSPCalConfigDetails.Formula2
            txtFormula2.TextBox1.Text = AccUDT.udtAccSPCalConfigDetails.Formula3

            txtValues.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtValues2.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtValues3.TextBox1.Text = KPCurrencyFormat(0, 2)


        Else
            txtFormula.TextBox1.Text = ""
            txtFormula1.TextBox1.Text = ""
            txtFormula2.TextBox1.Text = ""

            ' In value mode the stored values are shown first. Each is then replaced by the global
            ' default for its sale price when the stored PurchasePriceBasis is 0.
            txtValues.TextBox1.Text = KPCurrencyFormat(AccUDT.udtAccSPCalConfigDetails.Values, 2)
            txtValues2.TextBox1.Text = KPCurrencyFormat(AccUDT.udtAccSPCalConfigDetails.Values1, 2)
            txtValues3.TextBox1.Text = KPCurrencyFormat(AccUDT.udtAccSPCalConfigDetails.Values2, 2)

            ' The test uses the stored field, not the list. With a stored 0 the list shows Nett
            ' Price from the default above, yet the values come from GPDefaultValueSP1 to SP3. For
            ' example, a stored Values of 12 with a GPDefaultValueSP1 of 15 shows the formatted
            ' 15.
            If AccUDT.udtAccSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1, 2)
            End If
            If AccUDT.udtAccSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues2.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2, 2)
            End If
            If AccUDT.udtAccSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues3.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3, 2)
            End If
        End If


        ' Captions are set last from the profit-basis text so they agree with the inputs shown.
        ' txtProfitBasis_Text_Change applies the same texts after later changes.
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            Label33.Text = "Formula 1"
            Label19.Text = "Formula 2"
            Label37.Text = "Formula 3"
        Else

            'Additional Code
            Label33.Text = "Value for Sale Price 1"
            Label19.Text = "Value for Sale Price 2"
            Label37.Text = "Value for Sale Price 3"

        End If


    End Sub

    ''' <summary>
    ''' Follows the same sequence as AccModify_Load, but reads the item whose code is tempModifyCode
    ''' and its udtItemSPCalConfigDetails. Load calls it only when MasterType is 6 and the code is
    ''' positive.
    ''' </summary>
    Private Sub ItmModify_Load()

        Dim ItmUDT As MasterStuctures.udtMasterItem

        ' Only tempModifyCode varies in this lookup; the remaining arguments are fixed values
        ' passed on every call.
        ItmUDT = MasterStuctures.LoadItemMaster(tempModifyCode, 0, False, 0, 9, #12:00:00 AM#, 0)

        ' As for accounts, a stored ProfitBasis of 0 is replaced by the global default, so
        ' Percentage cannot be told apart from a value that was never set.
        If ItmUDT.udtItemSPCalConfigDetails.ProfitBasis = 0 Then
            txtProfitBasis.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis
            txtProfitBasis.TextBox1.Text = txtProfitBasis.ListBox1.Text
        Else
            txtProfitBasis.ListBox1.SelectedIndex = ItmUDT.udtItemSPCalConfigDetails.ProfitBasis
            txtProfitBasis.TextBox1.Text = txtProfitBasis.ListBox1.Text
        End If

        If ItmUDT.udtItemSPCalConfigDetails.PurchasePriceBasis = 0 Then
            ' Items reach this method only with MasterType 6, so a stored 0 opens as MRP, index 0,
            ' which is the same position as the stored value.
            If MasterType = 2 Then
                txtPurcPriceBasis.ListBox1.SelectedIndex = 2
                txtPurcPriceBasis.TextBox1.Text = "Nett Price"
            Else
                txtPurcPriceBasis.ListBox1.SelectedIndex = 0
                txtPurcPriceBasis.TextBox1.Text = "MRP"
            End If
        Else
            txtPurcPriceBasis.ListBox1.SelectedIndex = ItmUDT.udtItemSPCalConfigDetails.PurchasePriceBasis
            txtPurcPriceBasis.TextBox1.Text = txtPurcPriceBasis.ListBox1.Text
        End If

        ' The item list has only three rounding entries, because Not Required is added only for
        ' MasterType 2. The stored RoundOff is therefore expected to be 0 to 2 here.
        txtRoundOff.ListBox1.SelectedIndex = ItmUDT.udtItemSPCalConfigDetails.RoundOff
        txtRoundOff.TextBox1.Text = txtRoundOff.ListBox1.Text

        txtRoundOffNear.TextBox1.Text = KPCurrencyFormat(ItmUDT.udtItemSPCalConfigDetails.RoundOffNear, 2)

        ''''''''''''''''''''''''''''''''''''''''''''''
        Dim c As Integer

        c = ItmUDT.udtItemSPCalConfigDetails.CalcuationType


        ' A stored Item Based is again replaced by the global PriceUpdate. For example, a stored 0
        ' with PriceUpdate 4 opens as Batch Based if batches are enabled and keep a sale price,
        ' and as Item Based otherwise.
        If ItmUDT.udtItemSPCalConfigDetails.CalcuationType = 0 Then
            c = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate
        End If

        If c = 0 Then
            txtcalType.ListBox1.Text = "Item Based"
            txtcalType.TextBox1.Text = "Item Based"


        ElseIf c = 2 Then
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                txtcalType.ListBox1.Text = "Parameter Based"
                txtcalType.TextBox1.Text = "Parameter Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 1 Then
            If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "Serial No Based"
                txtcalType.TextBox1.Text = "Serial No Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 4 Then
            If GlobalConstant.ConfInventoryVij.EnableBatch = True And GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "Batch Based"
                txtcalType.TextBox1.Text = "Batch Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 3 Then
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "MRP Based"
                txtcalType.TextBox1.Text = "MRP Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 5 Then
            If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = True Then
                txtcalType.ListBox1.Text = "Bundle Based"
                txtcalType.TextBox1.Text = "Bundle Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''
        ''Dynamic Code
        If txtcalType.TextBox1.Text = "Item Based" Then

            ' Item Based always shows a single input of the chosen mode.
            Label33.Enabled = True
            Label19.Enabled = False
            Label37.Enabled = False

            If txtProfitBasis.TextBox1.Text = "Formula" Then
                txtValues.Visible = False
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = True
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            Else
                txtValues.Visible = True
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = False
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            End If

        ElseIf txtcalType.TextBox1.Text = "Serial No Based" Then  '' Serial No Based

            ' Serial-number layout for the loaded item, with the same count and mode rules as the
            ' change handlers.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If


        ElseIf txtcalType.TextBox1.Text = "Parameter Based" Then  '' Parameter Based

            ' Parameter-based layout for the loaded item.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False


                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True

                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "MRP Based" Then  '' MRP Based

            ' MRP-based layout for the loaded item.
            If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If


            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "Batch Based" Then  '' Batch Based

            ' Batch-based layout for the loaded item.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "Bundle Based" Then  '' Bundle Based

            ' Bundle-based layout for the loaded item.
            If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''
        txtcalType.Visible = True
        ' The pick inputs and their captions are shown and enabled, as in the account loader.
        txtProfitBasis.Visible = True
        txtPurcPriceBasis.Visible = True
        txtRoundOff.Visible = True
        txtRoundOffNear.Visible = True

        Label35.Enabled = True
        Label34.Enabled = True
        Label32.Enabled = True
        Label31.Enabled = True
        Label30.Enabled = True

        '''''''''''''''''''''''''''''''''''''''''''''''''
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            ' Stored item formulas fill all three inputs, and the values are reset to a formatted
            ' zero.
            txtFormula.TextBox1.Text = ItmUDT.udtItemSPCalConfigDetails.Formula1
            txtFormula1.TextBox1.Text = ItmUDT.udtItemSPCalConfigDetails.Formula2
            txtFormula2.TextBox1.Text = ItmUDT.udtItemSPCalConfigDetails.Formula3

            txtValues.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtValues2.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtValues3.TextBox1.Text = KPCurrencyFormat(0, 2)


        Else
            txtFormula.TextBox1.Text = ""
            txtFormula1.TextBox1.Text = ""
            txtFormula2.TextBox1.Text = ""

            ' Stored item values are shown unless the stored PurchasePriceBasis is 0, in which
            ' case the checks below replace each one with its global default.
            txtValues.TextBox1.Text = KPCurrencyFormat(ItmUDT.udtItemSPCalConfigDetails.Values, 2)
            txtValues2.TextBox1.Text = KPCurrencyFormat(ItmUDT.udtItemSPCalConfigDetails.Values1, 2)
            txtValues3.TextBox1.Text = KPCurrencyFormat(ItmUDT.udtItemSPCalConfigDetails.Values2, 2)

            ' The three checks test the same stored field, so either all three values come from
            ' GPDefaultValueSP1 to SP3 or none do.
            If ItmUDT.udtItemSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1, 2)
            End If
            If ItmUDT.udtItemSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues2.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2, 2)
            End If
            If ItmUDT.udtItemSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues3.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3, 2)
            End If
        End If

        ' Captions follow the profit basis, as in the other loaders.
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            Label33.Text = "Formula 1"
            Label19.Text = "Formula 2"
            Label37.Text = "Formula 3"
        Else

            'Additional Code
            Label33.Text = "Value for Sale Price 1"
            Label19.Text = "Value for Sale Price 2"
            Label37.Text = "Value for Sale Price 3"

        End If

    End Sub

    ''' <summary>
    ''' Follows the same sequence, but the source is the shared
    ''' MasterStuctures.udtMasterSPCalConfigDetails instead of a stored record. Load uses it for
    ''' MasterType 2 and 6 when tempModifyCode is not positive. Because cmdSave_Click writes this
    ''' structure, saving and reopening restores most settings, except where a 0 is read as not set.
    ''' For example, saving Percentage (0) and reopening shows the global ProfitBasis default.
    ''' </summary>
    Private Sub GenModify_Load()

        ' A ProfitBasis of 0 is not set here either, whether it came from a save or was never
        ' written.
        If MasterStuctures.udtMasterSPCalConfigDetails.ProfitBasis = 0 Then
            txtProfitBasis.ListBox1.SelectedIndex = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.ProfitBasis
            txtProfitBasis.TextBox1.Text = txtProfitBasis.ListBox1.Text
        Else
            txtProfitBasis.ListBox1.SelectedIndex = MasterStuctures.udtMasterSPCalConfigDetails.ProfitBasis
            txtProfitBasis.TextBox1.Text = txtProfitBasis.ListBox1.Text
        End If

        ' MasterType may be 2 or 6 here, so both default branches can run: accounts open a stored
        ' 0 as Nett Price, items as MRP.
        If MasterStuctures.udtMasterSPCalConfigDetails.PurchasePriceBasis = 0 Then
            If MasterType = 2 Then
                txtPurcPriceBasis.ListBox1.SelectedIndex = 2
                txtPurcPriceBasis.TextBox1.Text = "Nett Price"
            Else
                txtPurcPriceBasis.ListBox1.SelectedIndex = 0
                txtPurcPriceBasis.TextBox1.Text = "MRP"
            End If
        Else
            txtPurcPriceBasis.ListBox1.SelectedIndex = MasterStuctures.udtMasterSPCalConfigDetails.PurchasePriceBasis
            txtPurcPriceBasis.TextBox1.Text = txtPurcPriceBasis.ListBox1.Text
        End If

        ' RoundOff 3 (Not Required) has a list entry only when MasterType is 2. The rounding list
        ' here is the one Load built for the current kind.
        txtRoundOff.ListBox1.SelectedIndex = MasterStuctures.udtMasterSPCalConfigDetails.RoundOff
        txtRoundOff.TextBox1.Text = txtRoundOff.ListBox1.Text

        ' The rounding step is formatted the same way as in the record loaders.
        txtRoundOffNear.TextBox1.Text = KPCurrencyFormat(MasterStuctures.udtMasterSPCalConfigDetails.RoundOffNear, 2)

        ''''''''''''''''''''''''''''''''''''''''''''''
        Dim c As Integer

        c = MasterStuctures.udtMasterSPCalConfigDetails.CalcuationType

        ' A shared CalcuationType of 0, which is also what cmdSave_Click writes for Item Based, is
        ' replaced by the global PriceUpdate before decoding.
        If MasterStuctures.udtMasterSPCalConfigDetails.CalcuationType = 0 Then
            c = GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.PriceUpdate
        End If

        ' Decoding and fallback to Item Based follow the same rules as in the record loaders,
        ' using the flag pairs Load checked.
        If c = 0 Then
            txtcalType.ListBox1.Text = "Item Based"
            txtcalType.TextBox1.Text = "Item Based"


        ElseIf c = 2 Then
            If GlobalConstant.ConfInventoryVij.ParameterDetails = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                txtcalType.ListBox1.Text = "Parameter Based"
                txtcalType.TextBox1.Text = "Parameter Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 1 Then
            If GlobalConstant.ConfInventoryVij.SerialNoWiseDetails = True And GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "Serial No Based"
                txtcalType.TextBox1.Text = "Serial No Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 4 Then
            If GlobalConstant.ConfInventoryVij.EnableBatch = True And GlobalConstant.ConfInventoryVij.udtInvBatchDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "Batch Based"
                txtcalType.TextBox1.Text = "Batch Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 3 Then
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails = True And GlobalConstant.ConfInventoryVij.udtInvMRPDet.MaintainSalePrice = True Then
                txtcalType.ListBox1.Text = "MRP Based"
                txtcalType.TextBox1.Text = "MRP Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        ElseIf c = 5 Then
            If GlobalConstant.ConfInventoryVij.EnableBundle = True And GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundleMaintainSP = True Then
                txtcalType.ListBox1.Text = "Bundle Based"
                txtcalType.TextBox1.Text = "Bundle Based"
            Else
                txtcalType.ListBox1.Text = "Item Based"
                txtcalType.TextBox1.Text = "Item Based"
            End If

        End If

        '''''''''''''''''''''''''''''''''''''''''''''''''
        ''Dynamic Code
        If txtcalType.TextBox1.Text = "Item Based" Then

            ' Layout pass for the values read from the shared structure, matching the change
            ' handlers.
            Label33.Enabled = True
            Label19.Enabled = False
            Label37.Enabled = False

            If txtProfitBasis.TextBox1.Text = "Formula" Then
                txtValues.Visible = False
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = True
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            Else
                txtValues.Visible = True
                txtValues2.Visible = False
                txtValues3.Visible = False

                txtFormula.Visible = False
                txtFormula1.Visible = False
                txtFormula2.Visible = False
            End If

        ElseIf txtcalType.TextBox1.Text = "Serial No Based" Then

            ' Serial-number layout for the shared settings.
            If GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If


            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False

                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvSerialNoDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True

                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If


        ElseIf txtcalType.TextBox1.Text = "Parameter Based" Then

            ' Parameter-based layout for the shared settings.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If


            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False


                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True

                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "MRP Based" Then

            ' MRP-based layout for the shared settings.
            If GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If


            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvMRPDet.NoofSalePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "Batch Based" Then  '' Batch Based

            ' Batch-based layout for the shared settings.
            If GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBatchDet.PriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        ElseIf txtcalType.TextBox1.Text = "Bundle Based" Then  '' Bundle Based

            ' Bundle-based layout for the shared settings.
            If GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 1 Then
                Label33.Enabled = True
                Label19.Enabled = False
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 2 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = False

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = False
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = False

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            ElseIf GlobalConstant.ConfInventoryVij.udtInvBundleDet.BundlePriceFld = 3 Then
                Label33.Enabled = True
                Label19.Enabled = True
                Label37.Enabled = True

                If txtProfitBasis.TextBox1.Text = "Formula" Then
                    txtValues.Visible = False
                    txtValues2.Visible = False
                    txtValues3.Visible = False

                    txtFormula.Visible = True
                    txtFormula1.Visible = True
                    txtFormula2.Visible = True
                Else
                    txtValues.Visible = True
                    txtValues2.Visible = True
                    txtValues3.Visible = True

                    txtFormula.Visible = False
                    txtFormula1.Visible = False
                    txtFormula2.Visible = False
                End If

            End If

        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''
        txtcalType.Visible = True
        ' The pick inputs and their captions are shown and enabled, as in the record loaders.
        txtProfitBasis.Visible = True
        txtPurcPriceBasis.Visible = True
        txtRoundOff.Visible = True
        txtRoundOffNear.Visible = True

        Label35.Enabled = True
        Label34.Enabled = True
        Label32.Enabled = True
        Label31.Enabled = True
        Label30.Enabled = True

        '''''''''''''''''''''''''''''''''''''''''''''''''
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            ' The shared formulas are shown, and the values are reset to a formatted zero, just as
            ' cmdSave_Click stored them in formula mode.
            txtFormula.TextBox1.Text = MasterStuctures.udtMasterSPCalConfigDetails.Formula1
            txtFormula1.TextBox1.Text = MasterStuctures.udtMasterSPCalConfigDetails.Formula2
            txtFormula2.TextBox1.Text = MasterStuctures.udtMasterSPCalConfigDetails.Formula3

            txtValues.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtValues2.TextBox1.Text = KPCurrencyFormat(0, 2)
            txtValues3.TextBox1.Text = KPCurrencyFormat(0, 2)


        Else
            txtFormula.TextBox1.Text = ""
            txtFormula1.TextBox1.Text = ""
            txtFormula2.TextBox1.Text = ""

            ' The shared values are shown, then replaced by the global defaults below when the
            ' shared PurchasePriceBasis is 0.
            txtValues.TextBox1.Text = KPCurrencyFormat(MasterStuctures.udtMasterSPCalConfigDetails.Values, 2)
            txtValues2.TextBox1.Text = KPCurrencyFormat(MasterStuctures.udtMasterSPCalConfigDetails.Values1, 2)
            txtValues3.TextBox1.Text = KPCurrencyFormat(MasterStuctures.udtMasterSPCalConfigDetails.Values2, 2)

            ' A saved MRP basis is 0, so after a save with MRP chosen, reopening shows
            ' GPDefaultValueSP1 to SP3 rather than the values typed before saving.
            If MasterStuctures.udtMasterSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP1, 2)
            End If
            If MasterStuctures.udtMasterSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues2.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP2, 2)
            End If
            If MasterStuctures.udtMasterSPCalConfigDetails.PurchasePriceBasis = 0 Then
                txtValues3.TextBox1.Text = KPCurrencyFormat(GlobalConstant.ConfInventoryVij.udtInvCalSaleFromPurchDet.GPDefaultValueSP3, 2)
            End If
        End If

        ' Captions are set last, following the profit basis, as in the other loaders.
        If txtProfitBasis.TextBox1.Text = "Formula" Then
            Label33.Text = "Formula 1"
            Label19.Text = "Formula 2"
            Label37.Text = "Formula 3"
        Else

            'Additional Code
            Label33.Text = "Value for Sale Price 1"
            Label19.Text = "Value for Sale Price 2"
            Label37.Text = "Value for Sale Price 3"

        End If

    End Sub

    Private Sub txtProfitBasis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProfitBasis.Load

    End Sub

    ''' <summary>
    ''' Moves the calculation-profit dropdown to the front of its parent's z-order when its inner
    ''' text gets focus, so it draws above any sibling it overlaps.
    ''' </summary>
    Private Sub txtProfitBasis_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProfitBasis.Text_GotFocus
        txtProfitBasis.BringToFront()
    End Sub

    ''' <summary>
    ''' The same z-order step when the control itself receives focus.
    ''' </summary>
    Private Sub txtProfitBasis_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProfitBasis.GotFocus
        txtProfitBasis.BringToFront()
    End Sub

    ''' <summary>
    ''' Moves the calculation-type dropdown to the front when its inner text gets focus, so its list
    ''' draws above the controls around it.
    ''' </summary>
    Private Sub txtcalType_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcalType.Text_GotFocus
        txtcalType.BringToFront()
    End Sub

    ''' <summary>
    ''' The same z-order step when the control itself receives focus.
    ''' </summary>
    Private Sub txtcalType_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcalType.GotFocus
        txtcalType.BringToFront()
    End Sub
End Class

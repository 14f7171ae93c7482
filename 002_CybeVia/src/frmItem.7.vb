' Supports the item master form: it reads batch settings, shows a short progress animation, builds
' an automatic item alias when the name field is left, and keeps the unit, alternate unit and sub
' unit sections in step. The unit handlers compare the texts of txtUnit, txtAltUnit and
' txtSubUnit. From those comparisons they show or hide the conversion, opening stock and price
' fields and rebuild the sale and purchase "applies on" lists. Changing the alternate unit also
' rewrites the sub unit text, so the sub unit field follows that choice. F3 or Alt+C in either
' unit box opens frmUnit to create a unit and hands the new name back through the shared Master_F3
' value. Flags in GlobalConstant.ConfInventoryVij decide whether aliases are generated and whether
' sub units are shown at all.
Imports CybeVia.NewGlobalConstant

Partial Public Class frmItem
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the caller's structure (passed ByRef) from the MasterBatch table. Each row overwrites
    ''' the same four fields, so with several rows the last row read wins. With an empty table the
    ''' structure keeps whatever values it had on entry.
    ''' </summary>
    Private Sub GetItemBatchDetails(ByRef udtItmSrno As GALRAZO.MasterConfig.udtItemBatchSetting)
        Dim Counter As Integer
        Dim rs As New ADODB.Recordset
        Dim MySql As String
        MySql = "SELECT *  FROM MasterBatch  "

        Counter = 0

        ' Every column of every row is selected, but only the four columns copied below are used;
        ' a row missing one of them fails at the Fields lookup.
        rs = C_EQ.RunTmpSqlQueryExecute(MySql, 1)
        Do Until rs.EOF = True
            udtItmSrno.ItemBatchType = rs.Fields("ItemBatchType").Value
            udtItmSrno.startingNumber = rs.Fields("startingNumber").Value
            udtItmSrno.RenumberFrequency = rs.Fields("RenumberFrequency").Value
            udtItmSrno.structureName = rs.Fields("structureName").Value
            Counter = Counter + 1
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub
#Region "Display progress bar..."
    ''' <summary>
    ''' Steps the bar through 50 ticks with Value = i * 2, so it reads 2 after the first tick and
    ''' 100 after the last, and then hides the bar.
    ''' </summary>
    Private Sub loadProg()
        Dim i As Integer
        For i = 1 To 50
            KpBackScreen1.ProgBar.Visible = True
            KpBackScreen1.ProgBar.Value = (i * 2)
            ' DoEvents before and after the 1 ms sleep lets the form repaint the bar at each step;
            ' without them the loop would block the UI thread and only the final state would
            ' appear.
            Application.DoEvents()
            System.Threading.Thread.Sleep(1)
            Application.DoEvents()
        Next
        KpBackScreen1.ProgBar.Visible = False
    End Sub
#End Region

    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave
        ' The print name is filled from the item name only when it is still empty or refreshTest
        ' is set, so a print name the user typed survives leaving the name field.
        If txtPrintName.TextBox1.Text = "" Or refreshTest Then txtPrintName.TextBox1.Text = txtName.TextBox1.Text

        ' An alias is worked out only when item groups are not numbered separately and
        ' ModMasterCode is 0; in every other case the alias field is left alone.
        If Not GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.SeperateItemGrp Then
            If ModMasterCode = 0 Then
                TempMaxItemAlias = 0
                Dim rs As New ADODB.Recordset
                ' Reads the highest V59 value among master rows of mastertype 6 as the base for
                ' the next alias number.
                rs = C_EQ.RunSqlQueryReturn("Select Max(V59) as v  from master1 where mastertype=6", 1)
                If rs.RecordCount > 0 Then
                    ' Max over no matching rows gives a single NULL row, which this check turns
                    ' into a base of 0 rather than a conversion error.
                    If Not IsDBNull(rs.Fields("v").Value) Then
                        TempMaxItemAlias = Val(rs.Fields("v").Value)
                    End If
                Else
                    TempMaxItemAlias = 0
                End If
                rs.Close()
                If GlobalConstant.ConfInventoryVij.EnableAutoAlias Then
                    Dim Prefix As String
                    Dim NumericPart As String
                    Dim First As Long
                    Dim Suffix As String
                    Dim PaddingChr As String
                    Dim TotalLength As Integer

                    Prefix = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Prefix
                    ' The number is the configured start plus the current maximum. For example,
                    ' start 1 and maximum 41 give 42.
                    First = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.StartNumber + TempMaxItemAlias

                    NumericPart = First.ToString

                    Suffix = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.Suffix

                    ' Without FixLength, TotalLength stays 0 and PadLeft adds nothing, so the
                    ' number appears with no padding.
                    PaddingChr = ""
                    TotalLength = 0
                    If GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.FixLength Then
                        PaddingChr = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.PaddingChr
                        TotalLength = GlobalConstant.ConfInventoryVij.udtInvAutoAliasDet.TotalLength
                    End If
                    ' With prefix "IT", padding "0", length 5 and number 42, the result is
                    ' "IT00042" followed by the suffix. Trim removes only leading and trailing
                    ' spaces, not those inside.
                    txtAlias.TextBox1.Text = Trim(Prefix & NumericPart.PadLeft(TotalLength, PaddingChr) & Suffix)
                    ' Both branches leave TempMaxItemAlias one above the maximum read from the
                    ' table, since 0 becomes 1 and any other value n becomes n + 1.
                    If TempMaxItemAlias = 0 Then
                        TempMaxItemAlias = 1
                    Else
                        TempMaxItemAlias = TempMaxItemAlias + 1
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub txtSpcSaleAcc_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The comparison is exact and case-sensitive, so only an upper-case "Y" shows the sale
        ' account box.
        If txtSpcSaleAcc.TextBox1.Text = "Y" Then
            txtSaleAcc.Visible = True
        Else
            txtSaleAcc.Visible = False
        End If
    End Sub
    Private Sub txtSpcPurAcc_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtSpcPurAcc_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same rule as the sale account: only an exact "Y" shows the purchase account box.
        If txtSpcPurAcc.TextBox1.Text = "Y" Then
            txtPurAccount.Visible = True
        Else
            txtPurAccount.Visible = False
        End If
    End Sub
    Private Sub txtSpcMC_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtSpcMC_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtSpcMC_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSpcMC.Text_Change
        ' "Y" shows the MC entry and its freeze control together; any other text hides both.
        If txtSpcMC.TextBox1.Text = "Y" Then
            txtMC.Visible = True
            lblFrzMC.Enabled = True
            txtFrzMC.Visible = True
        Else
            txtMC.Visible = False
            lblFrzMC.Enabled = False
            txtFrzMC.Visible = False
        End If
    End Sub
    Private Sub txtDefVender_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtDefVender_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtStkValMethod_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' SelectTab takes a zero-based index, so 5 moves focus to the sixth tab page.
        TabControl1.SelectTab(5)
    End Sub
    Private Sub txtStkValMethod_Load(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtCategory2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCategory2.Load
    End Sub
    ''' <summary>
    ''' Runs whenever the alternate unit text changes. It first mirrors the text into txtTMPAU, then
    ''' applies several visibility blocks and list rebuilds in sequence. Later blocks overwrite what
    ''' earlier ones set, so their order decides the final state.
    ''' </summary>
    Private Sub txtAltUnit_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltUnit.Text_Change
        txtTMPAU.TextBox1.Text = txtAltUnit.TextBox1.Text

        ' The same main and alternate unit means there is nothing to convert, so the factor is
        ' fixed at "1.00" and every alternate and sub unit field is hidden.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblAltCF.Enabled = False
            lblConCT.Enabled = False
            lblOpAU.Enabled = False
            txtConFact.TextBox1.Text = "1.00"
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
            txtConFact.Visible = False
            txtConType.Visible = False
            txtOpAltStk.Visible = False
            lblDefUnitPur.Enabled = False
            txtDefUnitPur.Visible = False
            lblDefUnitSale.Enabled = False
            txtDefUnitSale.Visible = False
            txtSubConFact.Visible = False
            txtSubConType.Visible = False
            txtOpSubQty.Visible = False
            KpGroup3.Enabled = False

            lblSalePriceAlt.Enabled = False
            lblPurPriceAlt.Enabled = False
            lblMRPAlt.Enabled = False
            lblMinSaleAlt.Enabled = False

            txtAltSalePrice.Visible = False
            txtAltPurPrice.Visible = False
            txtAltMRPPrice.Visible = False
            txtAltMinSale.Visible = False
        Else
            lblAltCF.Enabled = True
            lblConCT.Enabled = True
            lblOpAU.Enabled = True
            lblSubU.Enabled = True
            txtSubUnit.Visible = True
            txtConFact.Visible = True
            txtConType.Visible = True
            txtOpAltStk.Visible = True
            lblDefUnitPur.Enabled = True
            txtDefUnitPur.Visible = True
            lblDefUnitSale.Enabled = True
            txtDefUnitSale.Visible = True
            KpGroup3.Enabled = True

            lblSalePriceAlt.Enabled = True
            lblPurPriceAlt.Enabled = True
            lblMRPAlt.Enabled = True
            lblMinSaleAlt.Enabled = True

            txtAltSalePrice.Visible = True
            txtAltPurPrice.Visible = True
            txtAltMRPPrice.Visible = True
            txtAltMinSale.Visible = True
        End If

        ' With no distinct alternate unit the sub unit falls back to the main unit; otherwise it
        ' starts out as the alternate unit.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            txtSubUnit.TextBox1.Text = txtUnit.TextBox1.Text
        Else
            txtSubUnit.TextBox1.Text = txtAltUnit.TextBox1.Text
        End If
        txtConType.ListBox1.Items.Clear()
        ' Offers both directions of the conversion and preselects the first. With unit KG and
        ' alternate BAG the list is "BAG/KG", "KG/BAG" and the text becomes "BAG/KG".
        txtConType.ListBox1.Items.Add(txtAltUnit.TextBox1.Text + "/" + txtUnit.TextBox1.Text)
        txtConType.ListBox1.Items.Add(txtUnit.TextBox1.Text + "/" + txtAltUnit.TextBox1.Text)
        txtConType.ListBox1.SelectedIndex = 0

        txtConType.TextBox1.Text = txtAltUnit.TextBox1.Text + "/" + txtUnit.TextBox1.Text


        ' When the units match, only "Main Unit" applies and the sale and purchase selectors are
        ' disabled. Nothing later re-enables them, because every enabling block needs the units to
        ' differ.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.Enabled = False
            txtPurAppOn.Enabled = False
            lblPurApp.Enabled = False
        End If

        If txtUnit.TextBox1.Text <> txtAltUnit.TextBox1.Text Then
            txtSaleAppOn.Enabled = True
            txtPurAppOn.Enabled = True
            lblPurApp.Enabled = True
            lblSaleApp.Enabled = True
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
        End If
        ' With unit KG and alternate BAG the sub unit was just set to BAG, so this block builds a
        ' four-entry sale list. The block that checks the alternate against the sub unit does not
        ' run, and the unequal-units block further down resets both lists to Main, Alt and All.
        If txtUnit.TextBox1.Text <> txtAltUnit.TextBox1.Text And txtUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text Then

            txtSaleAppOn.Enabled = True
            txtPurAppOn.Enabled = True
            lblPurApp.Enabled = True
            lblSaleApp.Enabled = True
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("Sub. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
        End If
        If txtAltUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text Then
            txtSaleAppOn.Enabled = True
            txtPurAppOn.Enabled = True
            lblPurApp.Enabled = True
            lblSaleApp.Enabled = True
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("Sub. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
        End If
        ' Repeats the earlier show/hide decision but leaves the default-unit and sub conversion
        ' fields untouched, so their state comes from the first block.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblAltCF.Enabled = False
            lblConCT.Enabled = False
            lblOpAU.Enabled = False
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
            txtConFact.Visible = False
            txtConType.Visible = False
            txtOpAltStk.Visible = False
            KpGroup3.Enabled = False

            lblSalePriceAlt.Enabled = False
            lblPurPriceAlt.Enabled = False
            lblMRPAlt.Enabled = False
            lblMinSaleAlt.Enabled = False

            txtAltSalePrice.Visible = False
            txtAltPurPrice.Visible = False
            txtAltMRPPrice.Visible = False
            txtAltMinSale.Visible = False
        Else
            lblAltCF.Enabled = True
            lblConCT.Enabled = True
            lblOpAU.Enabled = True
            lblSubU.Enabled = True
            txtSubUnit.Visible = True
            txtConFact.Visible = True
            txtConType.Visible = True
            txtOpAltStk.Visible = True
            KpGroup3.Enabled = True
        End If

        ' These final rebuilds set both purchase and sale lists and win over the sale-only lists
        ' built above. Equal units end with a single "Main Unit" entry.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
        End If
        If txtUnit.TextBox1.Text <> txtAltUnit.TextBox1.Text Then
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
            txtPurAppOn.ListBox1.Items.Add("All Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
        End If

        ' A sub unit that differs from the alternate unit adds "Sub. Unit" to both lists. This is
        ' the last list rebuild in the handler.
        If txtAltUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text Then
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
            txtPurAppOn.ListBox1.Items.Add("Sub. Unit")
            txtPurAppOn.ListBox1.Items.Add("All Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("Sub. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
        End If

        ' Applied last so that a disabled sub unit option hides the field even where the blocks
        ' above made it visible.
        If Not GlobalConstant.ConfInventoryVij.SubUnit Then
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
        End If
    End Sub
    Private Sub txtAltUnit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAltUnit.Text_KeyDown
        ' F3 or Alt+C opens the unit master to create a new unit, but only for users allowed to
        ' add units.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Unit_Add = False Then Exit Sub
            ' Master_F3 is cleared before the dialog opens. If it is still empty afterwards,
            ' frmUnit returned no unit name, and the handler stops before any visibility refresh.
            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = "" : frmUnit.F3CreateMaster = True : frmUnit.ShowDialog(Me) : frmUnit.Dispose()
            If Master_F3 = "" Then Exit Sub
            ' The list is reduced to the single new unit and selected, so the text and the list
            ' agree.
            txtAltUnit.ListBox1.Items.Clear()
            txtAltUnit.ListBox1.Items.Add(Master_F3)
            txtAltUnit.ListBox1.SelectedIndex = 0
            txtAltUnit.TextBox1.Text = Master_F3
            ' The shared values are cleared after use so the next F3 dialog cannot pick up this
            ' unit.
            Master_F3 = ""
            Master_AltM = ""
            txtAltUnit.Focus()
        End If
        ' This refresh runs on every key press in the box, not only after F3, so the fields track
        ' the typed alternate unit at once.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblAltCF.Enabled = False
            lblConCT.Enabled = False
            lblOpAU.Enabled = False
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
            txtConFact.Visible = False
            txtConType.Visible = False
            txtOpAltStk.Visible = False
        Else
            lblAltCF.Enabled = True
            lblConCT.Enabled = True
            lblOpAU.Enabled = True
            lblSubU.Enabled = True
            txtSubUnit.Visible = True
            txtConFact.Visible = True
            txtConType.Visible = True
            txtOpAltStk.Visible = True
        End If

        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
        Else
            lblSubU.Enabled = True
            txtSubUnit.Visible = True
        End If
        ' The configuration flag overrides the comparison above, as it does in the text change
        ' handler.
        If Not GlobalConstant.ConfInventoryVij.SubUnit Then
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
        End If
    End Sub
    Private Sub txtSubUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubUnit.Load
    End Sub
    Private Sub txtSubUnit_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubUnit.Text_Change
        ' The temporary mirror is updated before the FirstTimeActive check, so it stays current
        ' even when the rest of the handler is skipped.
        txtTMPSU.TextBox1.Text = txtSubUnit.TextBox1.Text
        If Not FirstTimeActive Then Exit Sub
        ' A sub unit equal to the alternate unit adds no new level, so its conversion, opening
        ' quantity and price fields are hidden.
        If txtSubUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblSubCF.Enabled = False
            lblSubCT.Enabled = False
            lblOpSU.Enabled = False
            KpGroup4.Enabled = False

            lblSalePriceSub.Enabled = False
            lblPurPriceSub.Enabled = False
            lblMRPSub.Enabled = False
            lblMinSaleSub.Enabled = False

            txtSubSalePrice.Visible = False
            txtSubPurPrice.Visible = False
            txtSubMRPPrice.Visible = False
            txtSubMinSale.Visible = False

            txtSubConFact.Visible = False
            txtSubConFact.Visible = False
            txtSubConType.Visible = False
            txtOpSubQty.Visible = False
        Else
            lblSubCF.Enabled = True
            lblSubCT.Enabled = True
            lblOpSU.Enabled = True
            txtSubConFact.Visible = True
            txtSubConType.Visible = True
            txtOpSubQty.Visible = True
            KpGroup4.Enabled = True

            lblSalePriceSub.Enabled = True
            lblPurPriceSub.Enabled = True
            lblMRPSub.Enabled = True
            lblMinSaleSub.Enabled = True

            txtSubSalePrice.Visible = True
            txtSubPurPrice.Visible = True
            txtSubMRPPrice.Visible = True
            txtSubMinSale.Visible = True
        End If


        txtSubConType.ListBox1.Items.Clear()
        ' Lists all four directions against the alternate and the main unit and preselects the
        ' first. With KG, BAG and PKT the list is "PKT/BAG", "BAG/PKT", "PKT/KG", "KG/PKT" and the
        ' text becomes "PKT/BAG".
        txtSubConType.ListBox1.Items.Add(txtSubUnit.TextBox1.Text + "/" + txtAltUnit.TextBox1.Text)
        txtSubConType.ListBox1.Items.Add(txtAltUnit.TextBox1.Text + "/" + txtSubUnit.TextBox1.Text)
        txtSubConType.ListBox1.Items.Add(txtSubUnit.TextBox1.Text + "/" + txtUnit.TextBox1.Text)
        txtSubConType.ListBox1.Items.Add(txtUnit.TextBox1.Text + "/" + txtSubUnit.TextBox1.Text)

        txtSubConType.ListBox1.SelectedIndex = 0

        txtSubConType.TextBox1.Text = txtSubUnit.TextBox1.Text + "/" + txtAltUnit.TextBox1.Text

        ' Reapplies the alternate unit visibility rules, since a sub unit change can arrive
        ' without an alternate unit change.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblAltCF.Enabled = False
            lblConCT.Enabled = False
            lblOpAU.Enabled = False
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
            txtConFact.Visible = False
            txtConType.Visible = False
            txtOpAltStk.Visible = False
            KpGroup3.Enabled = False

            lblSalePriceAlt.Enabled = False
            lblPurPriceAlt.Enabled = False
            lblMRPAlt.Enabled = False
            lblMinSaleAlt.Enabled = False

            txtAltSalePrice.Visible = False
            txtAltPurPrice.Visible = False
            txtAltMRPPrice.Visible = False
            txtAltMinSale.Visible = False
        Else
            lblAltCF.Enabled = True
            lblConCT.Enabled = True
            lblOpAU.Enabled = True
            lblSubU.Enabled = True
            txtSubUnit.Visible = True
            txtConFact.Visible = True
            txtConType.Visible = True
            txtOpAltStk.Visible = True
            KpGroup3.Enabled = True
        End If
        ' When sub and alternate units match, the sub factor is forced to "1.00" and the sub unit
        ' box itself is hidden. This can hide the box that raised this event.
        If txtSubUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblSubU.Enabled = False
            txtSubUnit.Visible = False
            txtSubConFact.TextBox1.Text = "1.00"
        End If
        ' Same order-dependent list rebuild as in the alternate unit handler: equal main and
        ' alternate units end with only "Main Unit", and a distinct sub unit ends with four
        ' entries in each list.
        If txtUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.Enabled = False
            txtPurAppOn.Enabled = False
            lblPurApp.Enabled = False
            lblSaleApp.Enabled = False
        End If

        If txtUnit.TextBox1.Text <> txtAltUnit.TextBox1.Text Then
            txtSaleAppOn.Enabled = True
            txtPurAppOn.Enabled = True
            lblPurApp.Enabled = True
            lblSaleApp.Enabled = True
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
            txtPurAppOn.ListBox1.Items.Add("All Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
        End If
        If txtAltUnit.TextBox1.Text <> txtSubUnit.TextBox1.Text Then
            txtSaleAppOn.Enabled = True
            txtPurAppOn.Enabled = True
            lblPurApp.Enabled = True
            lblSaleApp.Enabled = True
            txtPurAppOn.ListBox1.Items.Clear()
            txtPurAppOn.ListBox1.Items.Add("Main Unit")
            txtPurAppOn.ListBox1.Items.Add("Alt. Unit")
            txtPurAppOn.ListBox1.Items.Add("Sub. Unit")
            txtPurAppOn.ListBox1.Items.Add("All Unit")
            txtSaleAppOn.ListBox1.Items.Clear()
            txtSaleAppOn.ListBox1.Items.Add("Main Unit")
            txtSaleAppOn.ListBox1.Items.Add("Alt. Unit")
            txtSaleAppOn.ListBox1.Items.Add("Sub. Unit")
            txtSaleAppOn.ListBox1.Items.Add("All Unit")
        End If
    End Sub
    Private Sub txtSubUnit_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSubUnit.Text_KeyDown
        ' Mirrors the alternate unit shortcut. The new unit goes into the sub unit box, and the
        ' shared Master_F3 values are cleared the same way.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then

            If ConfUserControl.MasterDetails.Unit_Add = False Then Exit Sub

            Master_F3 = ""
            Master_F3_Category = ""
            Master_F3_HSNCode = "" : frmUnit.F3CreateMaster = True : frmUnit.ShowDialog(Me) : frmUnit.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtSubUnit.ListBox1.Items.Clear()
            txtSubUnit.ListBox1.Items.Add(Master_F3)
            txtSubUnit.ListBox1.SelectedIndex = 0
            txtSubUnit.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
            txtSubUnit.Focus()
        End If
        ' Like the alternate unit key handler, this runs on every key press, so typing a sub unit
        ' equal to the alternate unit hides the sub conversion inputs straight away.
        If txtSubUnit.TextBox1.Text = txtAltUnit.TextBox1.Text Then
            lblSubCF.Enabled = False
            lblSubCT.Enabled = False
            lblOpSU.Enabled = False
            txtSubConFact.Visible = False
            txtSubConType.Visible = False
            txtOpSubQty.Visible = False
        Else
            lblSubCF.Enabled = True
            lblSubCT.Enabled = True
            lblOpSU.Enabled = True
            txtSubConFact.Visible = True
            txtSubConType.Enabled = True
            txtOpSubQty.Enabled = True
        End If
    End Sub
    Private Sub txtDefUnitPur_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        ' SelectTab index 1 is the second tab page, because the index is zero-based.
        TabControl1.SelectTab(1)
    End Sub
    Private Sub txtPurStrucMarkUp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPurStrucMarkUp.Load
    End Sub
    Private Sub txtUnit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUnit.Load

    End Sub
    Private Sub txtName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_Change
    End Sub
End Class

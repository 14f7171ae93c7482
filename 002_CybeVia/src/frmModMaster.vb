' Lets the user pick an existing master record by name and then opens the edit form that matches
' it. The caller sets NewMasterType before the form loads. Load turns that number into the kind of
' list that the name picker txtMasteName fills itself with. cmdSelect_Click uses the same number
' to choose a view right, a name-to-code lookup and the edit form to show modally. Enter in the
' picker, F2 on the form and the Select button all run cmdSelect_Click, which disables both
' buttons while it works and reopens the picker list afterwards so another record can be chosen;
' Escape closes the form at once, while Quit asks first.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ADODB
Imports GALRAZO

''' <summary>
''' A selector window that keeps no record data of its own, only the master type number, and hands
''' the code of the chosen record to another form through that form's ModMasterCode.
''' </summary>
Public Class frmModMaster
    ''' <summary>
    ''' Master type number set by the caller. It must be assigned before the form is shown, because
    ''' Load reads it to pick the list kind and every later selection reads it again. The same
    ''' number is passed as the type argument to MasterName2Code, so list and lookup always work on
    ''' one kind of master. A value that matches none of the cases leaves the list kind untouched,
    ''' and Select then only runs the picker reset at the end of cmdSelect_Click.
    ''' </summary>
    Public NewMasterType As Integer
    ''' <summary>
    ''' Form-level keys: Escape closes without the confirmation that Quit asks for, and F2 runs the
    ''' same selection path as the Select button, passing the key arguments through as its event
    ''' arguments.
    ''' </summary>
    Private Sub frmModMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdSelect_Click(sender, e)
        End If
    End Sub

    Private Sub frmModMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form is handed to the backdrop control before any sizing. The form then spans the
        ' full screen width and the screen height less 112 pixels, placed 22 pixels from the top;
        ' for example, a 768-pixel-high screen gives a form 656 pixels high.
        Me.KpBackScreen1.frm = Me
        Me.Height = (CompInfo.ScreenHeight - 112)
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        Me.KpBackScreen1.Left = 0
        Me.KpBackScreen1.Top = 0
        ' The header and footer bands share the top colour, while the side band, the backdrop and
        ' the form itself share the back-screen colour from ColorModule.
        Me.KpBackScreen1.TopGrpBox.BackColor = ColorModule.Default_Form_TopColour
        Me.KpBackScreen1.BottomGrp.BackColor = ColorModule.Default_Form_TopColour

        Me.KpBackScreen1.LeftGrpBox.BackColor = ColorModule.Default_Form_BackScreen
        Me.KpBackScreen1.BackGroundScreen.BackColor = ColorModule.Default_Form_BackScreen
        Me.BackColor = ColorModule.Default_Form_BackScreen
        ' Maps the master type number to the kind of list the picker loads. The numbers are the
        ' same ones that cmdSelect_Click passes to MasterName2Code, so a type added here needs a
        ' matching block there. Only the first matching case runs; for 7, that is the currency
        ' list with the base entry hidden.
        If NewMasterType = 2 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ModAccount
        ElseIf NewMasterType = 1 Then
            Me.txtMasteName.ListLoadType = ListLoadType.AccountGrp
        ElseIf NewMasterType = 6 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ModItem
        ElseIf NewMasterType = 5 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ItemGrp
        ElseIf NewMasterType = 11 Then
            Me.txtMasteName.ListLoadType = ListLoadType.MC
        ElseIf NewMasterType = 10 Then
            Me.txtMasteName.ListLoadType = ListLoadType.MCGrp
        ElseIf NewMasterType = 8 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Unit
        ElseIf NewMasterType = 16 Then
            Me.txtMasteName.ListLoadType = ListLoadType.UnitCover
        ElseIf NewMasterType = 9 Then
            Me.txtMasteName.ListLoadType = ListLoadType.BSundry
        ElseIf NewMasterType = 13 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Sale_Type
        ElseIf NewMasterType = 109 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Contact
        ElseIf NewMasterType = 110 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ContactGrp
        ElseIf NewMasterType = 14 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Purc_Type
        ElseIf NewMasterType = 19 Then
            Me.txtMasteName.ListLoadType = ListLoadType.SalesMan
        ElseIf NewMasterType = 25 Then
            Me.txtMasteName.ListLoadType = ListLoadType.TaxCategory
        ElseIf NewMasterType = 30 Then
            Me.txtMasteName.ListLoadType = ListLoadType.DiscountStruct
        ElseIf NewMasterType = 31 Then
            Me.txtMasteName.ListLoadType = ListLoadType.MarkupStruct
        ElseIf NewMasterType = 101 Then
            Me.txtMasteName.ListLoadType = ListLoadType.AccCategory
        ElseIf NewMasterType = 113 Then
            Me.txtMasteName.ListLoadType = ListLoadType.AccGrpCategory
        ElseIf NewMasterType = 121 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ItemCategoryBoth
        ElseIf NewMasterType = 102 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ItemGrpCategory
        ElseIf NewMasterType = 99999 Then
            Me.txtMasteName.ListLoadType = ListLoadType.UserNames
        ElseIf NewMasterType = 7 Then
            txtMasteName.ListLoadType = ListLoadType.Currency_BaseHide
        ElseIf NewMasterType = 7 Then
            Me.txtMasteName.ListLoadType = ListLoadType.CurrencyConversion
        ElseIf NewMasterType = 56 Then
            Me.txtMasteName.ListLoadType = ListLoadType.State
        ElseIf NewMasterType = 114 Then
            Me.txtMasteName.ListLoadType = ListLoadType.City
        ElseIf NewMasterType = 55 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Country
        ElseIf NewMasterType = 70 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Transport
        ElseIf NewMasterType = 130 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Bin
        ElseIf NewMasterType = 201 Then
            Me.txtMasteName.ListLoadType = ListLoadType.TDS_TCS
        ElseIf NewMasterType = 4 Then
            Me.txtMasteName.ListLoadType = ListLoadType.CostCenter
        ElseIf NewMasterType = 3 Then
            Me.txtMasteName.ListLoadType = ListLoadType.CostCenterGrp
        ElseIf NewMasterType = 15 Then
            Me.txtMasteName.ListLoadType = ListLoadType.BOM
        ElseIf NewMasterType = 206 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ProcessMaster
        ElseIf NewMasterType = 207 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ProcessCategory
        ElseIf NewMasterType = 208 Then
            Me.txtMasteName.ListLoadType = ListLoadType.ProcessBOM
        ElseIf NewMasterType = 210 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Worker
        ElseIf NewMasterType = 209 Then
            Me.txtMasteName.ListLoadType = ListLoadType.WorkerGroup
        ElseIf NewMasterType = 211 Then
            Me.txtMasteName.ListLoadType = ListLoadType.Machine
        ElseIf NewMasterType = -123 Then
            Me.txtMasteName.ListLoadType = ListLoadType.BlendMaster
        End If
    End Sub

    ''' <summary>
    ''' Quit goes through the shared yes/no dialog, so unlike Escape it closes only after the user
    ''' confirms.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        ' YesNoClick is cleared first so that the value tested below comes only from this prompt.
        ' It stays 0 unless the dialog changes it, and 0 keeps this form open.
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Quit ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        ' Disposing the shared message form after each use means that the next reference to it
        ' gets a fresh default instance, with nothing left over from this prompt.
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 0 Then Exit Sub
        Me.Close()
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        ' Guards against re-entry, since Enter in the picker and F2 call this handler directly as
        ' well as the button. Both buttons stay disabled until the chosen block finishes or one of
        ' its early exits turns them back on.
        If cmdSelect.Enabled = False Then Exit Sub
        cmdSelect.Enabled = False
        cmdQuit.Enabled = False
        ' An empty text box falls back to the entry highlighted in the picker list, so the user
        ' can choose with the arrow keys alone. If both are empty, the blank-name message is shown
        ' and the whole form closes instead of returning to the picker.
        If txtMasteName.TextBox1.Text = "" Then
            txtMasteName.TextBox1.Text = txtMasteName.ListBox1.Text
        End If
        If txtMasteName.TextBox1.Text = "" Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Master Name is Blank. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            txtMasteName.Focus()
            Me.Close()
            Exit Sub
        End If
        ' MasCode holds the record code found for the typed name. 0 means the name did not resolve
        ' for the given type, and every block uses it as the signal to re-enable the buttons and
        ' stop without opening anything.
        Dim MasCode As Long = 0
        ' Each master type has its own If block rather than an ElseIf chain, but because
        ' NewMasterType holds one value, at most one block does any work. The blocks follow one
        ' pattern: stop quietly when the user's view right is False, resolve the name to a code
        ' for this type, stop on 0, then set the edit form's title and ModMasterCode before
        ' ShowDialog so both are in place while the modal form runs.
        If NewMasterType = 1 Then
            ' A missing view right gives no message. The buttons come back on and the selection
            ' simply does nothing.
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountGroup_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            ' Type 1 is passed so the name is resolved as an account group; the same call with the
            ' same arguments is repeated below to fill ModMasterCode.
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 1, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            frmAccGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 1, 0)
            frmAccGrp.ShowDialog(Me)
            ' After the modal edit closes, the box is refilled by passing the form's ModMasterCode
            ' to MasterCode2Name, so a name changed during the edit shows in the picker. The field
            ' must be read before Dispose, because a later reference to the form would be a fresh
            ' default instance.
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmAccGrp.ModMasterCode)
            frmAccGrp.Dispose()
        End If

        ' Accounts, type 2, take the same steps as account groups, gated by the account view right
        ' and edited in frmAccount.
        If NewMasterType = 2 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Account_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 2, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            frmAccount.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmAccount.ModMasterCode)
            frmAccount.Dispose()
        End If
        ' Contacts, type 109, are gated by the contact view right and edited in frmContact.
        If NewMasterType = 109 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Contact_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 109, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmContact.KpBackScreen1.lblTitle.Text = "Modify Contact Master"
            frmContact.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 109, 0)
            frmContact.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmContact.ModMasterCode)
            frmContact.Dispose()
        End If
        ' Contact groups, type 110, are gated by the contact-group view right and edited in
        ' frmContactGrp.
        If NewMasterType = 110 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ContactGroup_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 110, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmContactGrp.KpBackScreen1.lblTitle.Text = "Modify Contact Group Master"
            frmContactGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 110, 0)
            frmContactGrp.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmContactGrp.ModMasterCode)
            frmContactGrp.Dispose()
        End If


        ' The two shared Enter-key flags in CompInfo are set False before the view-right test, so
        ' they are cleared even when the user lacks the item view right and nothing opens.
        If NewMasterType = 6 Then
            CompInfo.EnterKey_GridList = False
            CompInfo.EnterKey_NotValid = False
            If NewGlobalConstant.ConfUserControl.MasterDetails.Item_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 6, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            frmItem.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmItem.ModMasterCode)
            frmItem.Dispose()
        End If

        ' Item groups, type 5, are gated by the item-group view right and edited in frmItmGrp.
        If NewMasterType = 5 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ItemGroup_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 5, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmItmGrp.KpBackScreen1.lblTitle.Text = "Modify Item Group Master"
            frmItmGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 5, 0)
            frmItmGrp.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmItmGrp.ModMasterCode)
            frmItmGrp.Dispose()
        End If

        ' Currencies, type 7, are gated by the currency view right and edited in frmCurrency.
        If NewMasterType = 7 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Currency_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 7, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmCurrency.KpBackScreen1.lblTitle.Text = "Modify Currency Master"
            frmCurrency.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 7, 0)
            frmCurrency.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmCurrency.ModMasterCode)
            frmCurrency.Dispose()
        End If

        ' Material centres, type 11, are gated by their own view right and edited in frmMC.
        If NewMasterType = 11 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenter_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 11, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Material Center Master"
            frmMC.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmMC.ModMasterCode)
            frmMC.Dispose()
        End If
        ' Material centre groups, type 10, are edited in frmMCGrp.
        If NewMasterType = 10 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.MaterialCenterGroup_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 10, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmMCGrp.KpBackScreen1.lblTitle.Text = "Modify Material Center Group Master"
            frmMCGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 10, 0)
            frmMCGrp.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmMCGrp.ModMasterCode)
            frmMCGrp.Dispose()
        End If

        ' Salesmen, type 19, are gated by the salesman view right and edited in frmSaleMan.
        If NewMasterType = 19 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Salesman_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 19, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmSaleMan.KpBackScreen1.lblTitle.Text = "Modify  Salesman Master"
            frmSaleMan.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 19, 0)
            frmSaleMan.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmSaleMan.ModMasterCode)
            frmSaleMan.Dispose()
        End If
        ' Item categories, type 121, are edited in frmItemCategory.
        If NewMasterType = 121 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategory_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 121, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmItemCategory.KpBackScreen1.lblTitle.Text = "Modify Item Category Master"
            frmItemCategory.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 121, 0)
            frmItemCategory.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmItemCategory.ModMasterCode)
            frmItemCategory.Dispose()
        End If
        ' Item category groups, type 102, are edited in frmItemCategoryGrp.
        If NewMasterType = 102 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ItemCategoryGroup_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 102, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmItemCategoryGrp.KpBackScreen1.lblTitle.Text = "Modify Item Category Group Master"
            frmItemCategoryGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 102, 0)
            frmItemCategoryGrp.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmItemCategoryGrp.ModMasterCode)
            frmItemCategoryGrp.Dispose()
        End If
        ' Account categories, type 101, are edited in frmAccCategory.
        If NewMasterType = 101 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategory_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 101, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmAccCategory.KpBackScreen1.lblTitle.Text = "Modify Account Category  Master"
            frmAccCategory.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 101, 0)
            frmAccCategory.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmAccCategory.ModMasterCode)
            frmAccCategory.Dispose()
        End If
        ' Account category groups, type 113, are edited in frmAccCategoryGrp.
        If NewMasterType = 113 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.AccountCategoryGroup_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 113, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmAccCategoryGrp.KpBackScreen1.lblTitle.Text = "Modify Account Category Group Master"
            frmAccCategoryGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 113, 0)
            frmAccCategoryGrp.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmAccCategoryGrp.ModMasterCode)
            frmAccCategoryGrp.Dispose()
        End If


        ' Units, type 8: after the edit form closes, focus moves to the Select button before the
        ' name is refreshed, and the common tail later moves it back to the picker.
        If NewMasterType = 8 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Unit_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 8, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmUnit.KpBackScreen1.lblTitle.Text = "Modify Unit Master"
            frmUnit.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 8, 0)
            frmUnit.ShowDialog(Me)
            cmdSelect.Focus()
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmUnit.ModMasterCode)
            frmUnit.Dispose()
        End If
        ' The unit-conversion block, type 16, has no view-right test, so any name that resolves
        ' opens frmUnitConver.
        If NewMasterType = 16 Then
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 16, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmUnitConver.KpBackScreen1.lblTitle.Text = "Unit Conversion - Modify"
            frmUnitConver.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 16, 0)
            frmUnitConver.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmUnitConver.ModMasterCode)
            frmUnitConver.Dispose()
        End If

        ' Bill sundries, type 9, are gated by their view right and edited in frmBSundry2.
        If NewMasterType = 9 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.BillSundry_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 9, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmBSundry2.KpBackScreen1.lblTitle.Text = "Modify Bill Sundry Master"
            frmBSundry2.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 9, 0)
            frmBSundry2.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmBSundry2.ModMasterCode)
            frmBSundry2.Dispose()
        End If

        ' Sale types, type 13: frmSaleType2 serves both sale and purchase types, and this block
        ' sets tmpSTPTType_Load to "SaleType" before it sets the title and code.
        If NewMasterType = 13 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.SaleType_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 13, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmSaleType2.tmpSTPTType_Load = "SaleType"
            frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Sale Type Master"
            frmSaleType2.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 13, 0)
            frmSaleType2.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmSaleType2.ModMasterCode)
            frmSaleType2.Dispose()
        End If
        ' Purchase types, type 14, reuse frmSaleType2 under the purchase-type right and title;
        ' only the sale block assigns tmpSTPTType_Load.
        If NewMasterType = 14 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.PurchaseType_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 14, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Purchase Type Master"
            frmSaleType2.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 14, 0)
            frmSaleType2.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmSaleType2.ModMasterCode)
            frmSaleType2.Dispose()
        End If

        ' Tax categories, type 25, are gated by their view right and edited in frmTaxCategory.
        If NewMasterType = 25 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.TaxCategory_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 25, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmTaxCategory.KpBackScreen1.lblTitle.Text = "Modify Tax Category  Master"
            frmTaxCategory.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 25, 0)
            frmTaxCategory.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmTaxCategory.ModMasterCode)
            frmTaxCategory.Dispose()
        End If

        ' Discount structures (30) and markup structures (31) share frmDisMarkupStructure, and
        ' MarkupDiscountType tells it which kind it is editing. Neither block tests a view right.
        If NewMasterType = 30 Then 'Discount Structure
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 30, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmDisMarkupStructure.MarkupDiscountType = "Discount"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Disount Structure  Master"
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 30, 0)
            frmDisMarkupStructure.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmDisMarkupStructure.ModMasterCode)
            frmDisMarkupStructure.Dispose()
        End If
        If NewMasterType = 31 Then 'Markup Structure
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 31, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmDisMarkupStructure.MarkupDiscountType = "Markup"
            frmDisMarkupStructure.KpBackScreen1.lblTitle.Text = "Modify Markup Structure  Master"
            frmDisMarkupStructure.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 31, 0)
            frmDisMarkupStructure.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmDisMarkupStructure.ModMasterCode)
            frmDisMarkupStructure.Dispose()
        End If

        ' States (56), cities (114) and countries (55) all use frmF3DefaultMaster.
        ' CreateF3MasterCode carries the type number so one form can serve all three, and the
        ' title goes on the form's own lblTitle rather than on KpBackScreen1.
        If NewMasterType = 56 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.State_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 56, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmF3DefaultMaster.lblTitle.Text = "Modify State Master"
            frmF3DefaultMaster.CreateF3MasterCode = 56
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 56, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmF3DefaultMaster.ModMasterCode)
            frmF3DefaultMaster.Dispose()
        End If


        If NewMasterType = 114 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.City_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 114, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmF3DefaultMaster.lblTitle.Text = "Modify City Master"
            frmF3DefaultMaster.CreateF3MasterCode = 114
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 114, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmF3DefaultMaster.ModMasterCode)
            frmF3DefaultMaster.Dispose()
        End If
        If NewMasterType = 55 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Country_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 55, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmF3DefaultMaster.lblTitle.Text = "Modify Country Master"
            frmF3DefaultMaster.CreateF3MasterCode = 55
            frmF3DefaultMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 55, 0)
            frmF3DefaultMaster.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmF3DefaultMaster.ModMasterCode)
            frmF3DefaultMaster.Dispose()
        End If
        ' Transports, type 70, use frmF3Transport with the same CreateF3MasterCode hand-off and a
        ' title on its own lblTitle.
        If NewMasterType = 70 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Transport_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 70, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmF3Transport.lblTitle.Text = "Modify Transport Master"
            frmF3Transport.CreateF3MasterCode = 70
            frmF3Transport.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 70, 0)
            frmF3Transport.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmF3Transport.ModMasterCode)
            frmF3Transport.Dispose()
        End If

        ' Bins, type 130, are gated by the bin view right and edited in frmBin.
        If NewMasterType = 130 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Bin_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 130, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmBin.KpBackScreen1.lblTitle.Text = "Modify Bin Master"
            frmBin.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 130, 0)
            frmBin.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmBin.ModMasterCode)
            frmBin.Dispose()
        End If
        ' The BOM block, type 15, goes straight to the lookup without a view-right test.
        If NewMasterType = 15 Then
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 15, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmBOM.KpBackScreen1.lblTitle.Text = "Modify BOM Master"
            frmBOM.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 15, 0)
            frmBOM.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmBOM.ModMasterCode)
            frmBOM.Dispose()
        End If
        ' Process masters, type 206, are gated by their view right and edited in FrmProcessMaster.
        If NewMasterType = 206 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.ProcessMaster_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 206, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            FrmProcessMaster.KpBackScreen1.lblTitle.Text = ("Modify Process Master")
            FrmProcessMaster.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 206, 0)
            FrmProcessMaster.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(FrmProcessMaster.ModMasterCode)
            FrmProcessMaster.Dispose()
        End If

        ' Process categories (207) and process BOMs (208) go straight to the lookup without a
        ' view-right test.
        If NewMasterType = 207 Then
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 207, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmProcessCategory.KpBackScreen1.lblTitle.Text = "Modify Process Category"
            frmProcessCategory.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 207, 0)
            frmProcessCategory.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmProcessCategory.ModMasterCode)
            frmProcessCategory.Dispose()
        End If
        If NewMasterType = 208 Then
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 208, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            FrmProcessBOM.KpBackScreen1.lblTitle.Text = ("Modify Process BOM")
            FrmProcessBOM.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 208, 0)
            FrmProcessBOM.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(FrmProcessBOM.ModMasterCode)
            FrmProcessBOM.Dispose()
        End If
        ' Workers, type 210, are gated by the worker view right and edited in frmWorker.
        If NewMasterType = 210 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Worker_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 210, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmWorker.KpBackScreen1.lblTitle.Text = "Modify Worker"
            frmWorker.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 210, 0)
            frmWorker.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmWorker.ModMasterCode)
            frmWorker.Dispose()
        End If
        ' Worker groups, type 209, are edited in frmWorkerGroup.
        If NewMasterType = 209 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.WorkerGroup_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 209, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmWorkerGroup.KpBackScreen1.lblTitle.Text = "Modify Worker Group"
            frmWorkerGroup.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 209, 0)
            frmWorkerGroup.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmWorkerGroup.ModMasterCode)
            frmWorkerGroup.Dispose()
        End If
        ' Machines, type 211, are gated by the machine view right and edited in frmMachine.
        If NewMasterType = 211 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.Machine_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 211, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmMachine.KpBackScreen1.lblTitle.Text = "Modify Machine"
            frmMachine.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 211, 0)
            frmMachine.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmMachine.ModMasterCode)
            frmMachine.Dispose()
        End If
        ' Blends, type -123, use BlendMasterName2Code and BlendMasterCode2Name, which take no type
        ' argument. The zero-code stop works as it does for the typed masters, and no view right
        ' is tested.
        If NewMasterType = -123 Then
            MasCode = GlobalConstant.C_MS.BlendMasterName2Code(txtMasteName.TextBox1.Text)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            BlendMaster.KpBackScreen1.lblTitle.Text = "Modify Blend Master"
            BlendMaster.ModMasterCode = GlobalConstant.C_MS.BlendMasterName2Code(txtMasteName.TextBox1.Text)
            BlendMaster.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.BlendMasterCode2Name(BlendMaster.ModMasterCode)
            BlendMaster.Dispose()
        End If


        ' TDS/TCS categories, type 201, are gated by the TDS category view right and edited in
        ' frmTDS_TCS.
        If NewMasterType = 201 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.TDSCategory_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 201, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            frmTDS_TCS.KpBackScreen1.lblTitle.Text = "Modify TDS Category Master"
            frmTDS_TCS.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 201, 0)
            frmTDS_TCS.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(frmTDS_TCS.ModMasterCode)
            frmTDS_TCS.Dispose()
        End If

        ' Cost centres, type 4, are gated by the cost-centre view right and edited in
        ' FrmCostCenter.
        If NewMasterType = 4 Then
            If NewGlobalConstant.ConfUserControl.MasterDetails.CostCenter_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 4, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            FrmCostCenter.KpBackScreen1.lblTitle.Text = "Modify Cost Center Master"
            FrmCostCenter.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 4, 0)
            FrmCostCenter.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(FrmCostCenter.ModMasterCode)
            FrmCostCenter.Dispose()
        End If
        ' Cost centre groups, type 3, are resolved as type 3 and edited in FrmCostCenterGrp.
        If NewMasterType = 3 Then

            If NewGlobalConstant.ConfUserControl.MasterDetails.ContactGroup_View = False Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            MasCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 3, 0)
            If MasCode = 0 Then
                cmdSelect.Enabled = True
                cmdQuit.Enabled = True
                Exit Sub
            End If
            FrmCostCenterGrp.KpBackScreen1.lblTitle.Text = "Modify Cost Center Group Master"
            FrmCostCenterGrp.ModMasterCode = GlobalConstant.C_MS.MasterName2Code(txtMasteName.TextBox1.Text, 3, 0)
            FrmCostCenterGrp.ShowDialog(Me)
            txtMasteName.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(FrmCostCenterGrp.ModMasterCode)
            FrmCostCenterGrp.Dispose()
        End If
        ' Users, type 99999, skip the master lookup. Two UserControl rows are read: the one named
        ' in the picker, which is the user to modify, and the current user's row. The two UT
        ' values plus the current user's SuperUser value then decide what happens.
        If NewMasterType = 99999 Then
            Dim rsUserType_Modify As New ADODB.Recordset
            rsUserType_Modify.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Single quotes are doubled before the name is placed between quotes in the SQL text,
            ' so a name such as AB'C is sent as 'AB''C' and stays one literal.
            rsUserType_Modify = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from UserControl where [Name] = '" & Replace(txtMasteName.TextBox1.Text, "'", "''") & "'", 0)
            Dim rsUserTyp As New ADODB.Recordset
            rsUserTyp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rsUserTyp = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from UserControl where [Name] = '" & Replace(CompInfo.CurrentUser, "'", "''") & "'", 0)
            ' Both rows must exist; if either name finds no row, no form opens and control drops
            ' to closing both recordsets. The ElseIf tests run in order and the first true one
            ' wins. VB And and Or evaluate every operand, so each field named in a test is read
            ' even when an earlier part is already False.
            If rsUserType_Modify.RecordCount > 0 And rsUserTyp.RecordCount > 0 Then
                ' Choosing one's own name leads to the change-password form before any UT or
                ' SuperUser test. For example, a current user who picks their own entry gets only
                ' the password dialog, whatever their rights.
                If rsUserType_Modify.Fields.Item("name").Value = CompInfo.CurrentUser Then
                    frmChangePassword.ShowDialog(Me)
                    frmChangePassword.Dispose()
                ElseIf rsUserTyp.Fields.Item("UT").Value = 1 And rsUserTyp.Fields.Item("SuperUser").Value = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "You have not Permission to Modify User. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Refusal paths close both recordsets and re-enable the buttons themselves,
                    ' because they leave before the shared cleanup at the end of the block and the
                    ' common tail.
                    rsUserType_Modify.Close()
                    rsUserTyp.Close()
                    cmdSelect.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                ElseIf rsUserType_Modify.Fields.Item("UT").Value = 2 And rsUserTyp.Fields.Item("UT").Value = 2 And rsUserTyp.Fields.Item("SuperUser").Value = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "You have not Permission to Modify User. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    rsUserType_Modify.Close()
                    rsUserTyp.Close()
                    cmdSelect.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                ElseIf rsUserType_Modify.Fields.Item("UT").Value = 1 And rsUserTyp.Fields.Item("UT").Value = 1 And rsUserTyp.Fields.Item("SuperUser").Value = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "You have not Permission to Modify User. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    rsUserType_Modify.Close()
                    rsUserTyp.Close()
                    cmdSelect.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                ElseIf rsUserType_Modify.Fields.Item("UT").Value = 0 And rsUserTyp.Fields.Item("UT").Value = 0 And rsUserTyp.Fields.Item("SuperUser").Value = 0 Then
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Warning !"
                    frmMsgOk.lblMsg.Text = "You have not Permission to Modify User. "
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    rsUserType_Modify.Close()
                    rsUserTyp.Close()
                    cmdSelect.Enabled = True
                    cmdQuit.Enabled = True
                    Exit Sub
                ElseIf rsUserType_Modify.Fields.Item("UT").Value = 0 And rsUserTyp.Fields.Item("UT").Value = 2 And (rsUserTyp.Fields.Item("SuperUser").Value = 0 Or rsUserTyp.Fields.Item("SuperUser").Value = -1) Then
                    ' frmUsers receives the name untrimmed in tmpUserName, while only the title
                    ' uses Trim.
                    frmUsers.tmpUserName = txtMasteName.TextBox1.Text
                    frmUsers.KpBackScreen1.lblTitle.Text = "Modify User " & Trim(txtMasteName.TextBox1.Text)
                    frmUsers.ShowDialog(Me)
                    frmUsers.Dispose()
                ElseIf rsUserType_Modify.Fields.Item("UT").Value = 1 And rsUserTyp.Fields.Item("UT").Value = 2 And (rsUserTyp.Fields.Item("SuperUser").Value = 0 Or rsUserTyp.Fields.Item("SuperUser").Value = -1) Then
                    frmUsers.tmpUserName = txtMasteName.TextBox1.Text
                    frmUsers.KpBackScreen1.lblTitle.Text = "Modify User " & Trim(txtMasteName.TextBox1.Text)
                    frmUsers.ShowDialog(Me)
                    frmUsers.Dispose()
                ElseIf rsUserType_Modify.Fields.Item("UT").Value = 1 And rsUserTyp.Fields.Item("UT").Value = 0 And rsUserTyp.Fields.Item("SuperUser").Value = 0 Then
                    frmUsers.tmpUserName = txtMasteName.TextBox1.Text
                    frmUsers.KpBackScreen1.lblTitle.Text = "Modify User " & Trim(txtMasteName.TextBox1.Text)
                    frmUsers.ShowDialog(Me)
                    frmUsers.Dispose()
                ElseIf rsUserTyp.Fields.Item("SuperUser").Value = -1 And rsUserType_Modify.Fields.Item("name").Value <> CompInfo.CurrentUser Then
                    frmUsers.tmpUserName = txtMasteName.TextBox1.Text
                    frmUsers.KpBackScreen1.lblTitle.Text = "Modify User " & Trim(txtMasteName.TextBox1.Text)
                    frmUsers.ShowDialog(Me)
                    frmUsers.Dispose()
                End If
            End If
            ' Reached after an opened form, the password dialog or no match at all; closing both
            ' recordsets here releases them on every path that did not refuse.
            rsUserType_Modify.Close()
            rsUserTyp.Close()
        End If

        ' Common tail for every block that did not exit early: the buttons come back, and the
        ' picker is reset for another choice.
        cmdSelect.Enabled = True
        cmdQuit.Enabled = True

        txtMasteName.Focus()
        ' The caret moves to the start, then SendKeys types a space and erases it with backspace.
        ' The picker's text ends as it was, while the control still receives the keystrokes as if
        ' the user had typed them. SendKeys sends to whatever has focus, which is why Focus comes
        ' first.
        Me.txtMasteName.TextBox1.SelectionStart = 0
        SendKeys.Send(" ")
        SendKeys.Send("{backspace}")
        ' The list is shown and the control grows to 180 pixels, the same height the text handlers
        ' below enforce. DoEvents lets the queued keys and the layout run before the globals are
        ' cleared.
        txtMasteName.ListBox1.Visible = True
        txtMasteName.Height = 180
        Application.DoEvents()
        ' Master_F3 and Master_AltM are shared globals that are emptied after each selection, so
        ' this pass leaves no values in them.
        GlobalConstant.Master_F3 = ""
        GlobalConstant.Master_AltM = ""
    End Sub

    ''' <summary>
    ''' While the list is showing, the picker's height is set back to 180 whenever its text changes.
    ''' </summary>
    Private Sub txtMasteName_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMasteName.Text_Change
        If txtMasteName.ListBox1.Visible = True Then
            txtMasteName.Height = 180
        End If
    End Sub

    ''' <summary>
    ''' Gaining focus applies the same 180 rule, so coming back to the picker after an edit form
    ''' restores the list height if the list is visible.
    ''' </summary>
    Private Sub txtMasteName_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMasteName.Text_GotFocus
        If txtMasteName.ListBox1.Visible = True Then
            txtMasteName.Height = 180
        End If
    End Sub

    ''' <summary>
    ''' Keys in the picker: each one first re-applies the 180 height when the list is open, and
    ''' Enter then runs the selection.
    ''' </summary>
    Private Sub txtMasteName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMasteName.Text_KeyDown
        If txtMasteName.ListBox1.Visible = True Then
            txtMasteName.Height = 180
        End If

        If e.KeyCode = Keys.Return Then
            ' Marking Enter as handled and suppressing it keeps the key from reaching the text box
            ' after the selection has run.
            e.Handled = True
            e.SuppressKeyPress = True

            ' Enter always takes the text of the list entry, replacing whatever was typed. If that
            ' text is empty, cmdSelect_Click finds the box blank and shows the blank-name message,
            ' then closes the form.
            txtMasteName.TextBox1.Text = txtMasteName.ListBox1.Text
            cmdSelect_Click(sender, e)
            Exit Sub
        End If
    End Sub
End Class

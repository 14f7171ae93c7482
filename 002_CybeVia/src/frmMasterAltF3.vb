''' <summary>
''' Shows a full-screen menu that lists the kinds of master record the user may add, then opens the
''' chosen add form. On load the form sizes itself, styles the shared back-screen control and fills
''' MasterTreeSetting, and only then builds the list in LoadMasterTV. LoadMasterTV walks the master
''' rows of the Setting table in SrNo order and pairs each row with one entry of MasterTreeSetting.
''' It adds a node only when that entry allows the row and the related company option is on, and it
''' keeps the row's TagName in the node's Tag. Enter or a mouse click passes that tag to EnterClick,
''' which opens the matching form modally and then closes this menu. Escape closes the menu without
''' opening anything.
''' </summary>
Public Class frmMasterAltF3

    ''' <summary>
    ''' Escape is the only key handled at form level; Enter on the list is handled in
    ''' MasterTV_KeyDown.
    ''' </summary>
    Private Sub frmMasterAltF3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If

    End Sub

    Private Sub frmMasterAltF3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives the back-screen control a reference to this form before its labels and colours are
        ' set below.
        KpBackScreen1.frm = Me


        KpBackScreen1.lbl_Short1.Text = "Alt F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short1.Visible = True
        KpBackScreen1.lbl_Short2.Visible = True

        ' The form spans the full screen width and is 112 pixels shorter than the screen, with its
        ' top at 22; a screen 768 pixels high gives a form 656 high.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lblTitle.Text = ""
        KpBackScreen1.TopGrpBox.BackColor = Default_Form_TopColour
        KpBackScreen1.BottomGrp.BackColor = Default_Form_TopColour
        KpBackScreen1.LeftGrpBox.BackColor = Default_Form_BackScreen
        KpBackScreen1.BackGroundScreen.BackColor = Default_Form_BackScreen
        Me.BackColor = Default_Form_BackScreen

        ' The user's master menu rows, from the rights loaded with the company.
        MasterTreeSetting = GALRAZO.UserControl.MasterTreeSetting()
        ' MasterTreeSetting must be filled before this call, because LoadMasterTV indexes it once
        ' per Setting row.
        LoadMasterTV()

    End Sub
    ''' <summary>
    ''' Rebuilds the list from scratch, so calling it again does not duplicate nodes.
    ''' </summary>
    Public Sub LoadMasterTV()


        Me.MasterTV.Nodes.Clear()
        Me.MasterTV.CheckBoxes = False
        Dim CtrlName() As String
        Dim udtAccount As MasterStuctures.udtConfigAccount

        Dim udtinventory As MasterStuctures.udtConfigInventory
        udtinventory = MasterStuctures.LoadConfigInventry()

        ' Repainting is suspended while nodes are added and resumes at EndUpdate after the loop.
        MasterTV.BeginUpdate()

        Dim i As Integer = 0, strSql As String, rsMasterNavigate As ADODB.Recordset

        With GlobalConstant.C_EQ
            ' Only rows whose EditionType is at most CurrentEdition come back. The SrNo order
            ' matters because the n-th row is paired with rights entry n in MasterTreeSetting.
            rsMasterNavigate = .RunSqlQueryExecute("select * from Setting where [EditionType] <= " & CurrentEdition & " and [NodeID] = " & GlobalConstant.TreeMaster & " order by SrNo")
        End With

        While rsMasterNavigate.EOF = False
            ' MasterTreeSetting is read from index 1, so record 0 uses element 1. A row passes
            ' only when its entry starts with the four characters "True"; an entry "False" yields
            ' "Fals" and the row is skipped.
            If Mid(MasterTreeSetting(i + 1), 1, 4) = "True" Then


                ' Each empty branch acts as a filter: a row whose Name matches an option that is
                ' switched off gets no node. Names are compared exactly, so they must match the
                ' Name column text as written. "Markup Structure" is dropped when either item-wise
                ' markup or multi-godown is off.
                If Not GlobalConstant.ConfInventoryVij.EnableMultiGodown And rsMasterNavigate.Fields("Name").Value = "Material Center" Then
                ElseIf Not GlobalConstant.ConfInventoryVij.EnableMultiGodown And rsMasterNavigate.Fields("Name").Value = "Material Center Group" Then
                ElseIf Not CompanyInfoIxdatix.EnableGST And rsMasterNavigate.Fields("Name").Value = "Sale Type" Then
                ElseIf Not CompanyInfoIxdatix.EnableGST And rsMasterNavigate.Fields("Name").Value = "Purchase Type" Then
                ElseIf Not CompanyInfoIxdatix.EnableGST And rsMasterNavigate.Fields("Name").Value = "Tax Category" Then
                ElseIf Not GlobalConstant.ConfAcctVij.AccountAddCategory And rsMasterNavigate.Fields("Name").Value = "Account Category" Then
                ElseIf Not GlobalConstant.ConfAcctVij.AccountAddCategory And rsMasterNavigate.Fields("Name").Value = "Account Category Group" Then
                ElseIf Not GlobalConstant.ConfInventoryVij.ItemAddCategory And rsMasterNavigate.Fields("Name").Value = "Item Category" Then
                ElseIf Not GlobalConstant.ConfInventoryVij.ItemAddCategory And rsMasterNavigate.Fields("Name").Value = "Item Category Group" Then
                ElseIf Not GlobalConstant.ConfAcctVij.SalesManBroker And rsMasterNavigate.Fields("Name").Value = "Salesman" Then
                ElseIf Not GlobalConstant.ConfAcctVij.MultiCurrency And (rsMasterNavigate.Fields("Name").Value = "Currency" Or rsMasterNavigate.Fields("Name").Value = "Currency Coversion") Then
                ElseIf Not GlobalConstant.ConfInventoryVij.EnableItemWiseDiscount And rsMasterNavigate.Fields("Name").Value = "Discount Structure" Then
                ElseIf Not GlobalConstant.ConfInventoryVij.EnableItemWiseMarkup And rsMasterNavigate.Fields("Name").Value = "Markup Structure" Then
                ElseIf Not GlobalConstant.ConfInventoryVij.EnableMultiGodown And rsMasterNavigate.Fields("Name").Value = "Markup Structure" Then
                ElseIf Not GlobalConstant.ConfAcctVij.EnableMultiContacts And rsMasterNavigate.Fields("Name").Value = "Contact" Then
                ElseIf Not GlobalConstant.ConfAcctVij.EnableMultiContacts And rsMasterNavigate.Fields("Name").Value = "Contact Group" Then
                Else
                    ' Both image indexes are 0, so selected and unselected nodes show the same
                    ' image. The Tag holds the TagName value that EnterClick dispatches on.
                    Dim node As New TreeNode(rsMasterNavigate.Fields("name").Value, 0, 0)
                    node.Tag = rsMasterNavigate.Fields("TagName").Value
                    MasterTV.Nodes.Add(node)
                End If

            End If

            ' The counter advances for every record, including filtered or disallowed ones, so
            ' rights entries stay aligned with rows.
            i = i + 1
            rsMasterNavigate.MoveNext()
        End While

        MasterTV.EndUpdate()

    End Sub

    Private Sub MasterTV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MasterTV.KeyDown
        If e.KeyCode.Equals(Keys.Enter) Then
            ' Marks Enter as handled so the tree does no further processing of the key.
            e.Handled = True
            ' In Visual Basic a string compared with Nothing also matches "", so an empty node
            ' text stops here just as no selection does.
            If MasterTV.SelectedNode Is Nothing OrElse (MasterTV.SelectedNode.Text = Nothing) Then
                Exit Sub
            End If
            EnterClick(CStr(MasterTV.SelectedNode.Tag))
        End If
    End Sub

    Private Sub MasterTV_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles MasterTV.NodeMouseClick
        ' A mouse click passes the tag without the empty-text check that Enter applies.
        EnterClick(CStr(e.Node.Tag))
    End Sub
    ''' <summary>
    ''' A tag that matches no branch does nothing, and the menu stays open. Every matched branch
    ''' shows its form modally with this form as owner, disposes it once it closes, and then closes
    ''' this menu. Each opening of the menu therefore leads to at most one add form.
    ''' </summary>
    Private Sub EnterClick(ByVal NodeText As String)
        If NodeText = "AccAdd" Then
            Dim obj As New frmAccount
            obj.KpBackScreen1.lblTitle.Text = "Add Account Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "AccGrpAdd" Then
            Dim Obj As New frmAccGrp
            Obj.KpBackScreen1.lblTitle.Text = "Add Account Group Master"
            Obj.ShowDialog(Me)
            Obj.Dispose()
            Me.Close()
        ElseIf NodeText = "ItemAdd" Then
            Dim obj As New frmItem
            obj.KpBackScreen1.lblTitle.Text = "Add Item Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "ItemGrpAdd" Then
            Dim obj As New frmItmGrp
            obj.KpBackScreen1.lblTitle.Text = "Add Item Group Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "MCAdd" Then
            Dim obj As New frmMC
            obj.KpBackScreen1.lblTitle.Text = "Add MC Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "MCGrpAdd" Then
            Dim obj As New frmMCGrp
            obj.KpBackScreen1.lblTitle.Text = "Add MC Group Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "UnitAdd" Then
            Dim obj As New frmUnit
            obj.KpBackScreen1.lblTitle.Text = "Add Unit Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "UnitConAdd" Then
            Dim obj As New frmUnitConver
            obj.KpBackScreen1.lblTitle.Text = "Add Unit Conversion Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "BSAdd" Then
            Dim obj As New frmBSundry2
            obj.KpBackScreen1.lblTitle.Text = "Add Bill Sundry Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "STAdd" Then
            Dim obj As New frmSaleType2
            obj.KpBackScreen1.lblTitle.Text = "Add Sale Type Master"
            ' Sale type and purchase type share frmSaleType2. Only this branch sets
            ' tmpSTPTType_Load; the purchase branch below leaves it at the form's own default.
            obj.tmpSTPTType_Load = "SaleType"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "PTAdd" Then
            Dim obj As New frmSaleType2
            obj.KpBackScreen1.lblTitle.Text = "Add Purchase Type Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "TCAdd" Then
            Dim obj As New frmTaxCategory
            obj.KpBackScreen1.lblTitle.Text = "Add Tax Category Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "ACAdd" Then
            Dim obj As New frmAccCategory
            obj.KpBackScreen1.lblTitle.Text = "Add Account Category Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "ACGrpAdd" Then
            Dim obj As New frmAccCategoryGrp
            obj.KpBackScreen1.lblTitle.Text = "Add Account Category Group Master"
            obj.tmpMasterType = 100
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "ICAdd" Then
            Dim obj As New frmItemCategory
            obj.KpBackScreen1.lblTitle.Text = "Add Item Category Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "ICGrpAdd" Then
            Dim obj As New frmItemCategoryGrp
            obj.KpBackScreen1.lblTitle.Text = "Add Item Category Group Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "SalesmanAdd" Then
            Dim obj As New frmSaleMan
            obj.KpBackScreen1.lblTitle.Text = "Add Salesman Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "DisStructureAdd" Then
            Dim obj As New frmDisMarkupStructure
            ' Discount and markup share one form; MarkupDiscountType and the lblNoOf caption are
            ' what tell the two apart.
            obj.MarkupDiscountType = "Discount"
            obj.KpBackScreen1.lblTitle.Text = "Add Discount Structrue Master"
            obj.lblNoOf.Text = "No.Of Discount"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "MarkupStructureAdd" Then
            Dim obj As New frmDisMarkupStructure
            obj.MarkupDiscountType = "Markup"
            obj.KpBackScreen1.lblTitle.Text = "Add Markup Structrue Master"
            obj.lblNoOf.Text = "No.Of Markup"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "StdNarrAdd" Then
            Dim obj As New frmStdNarration
            obj.KpBackScreen1.lblTitle.Text = "Add Standard Narration Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "ContactAdd" Then
            Dim obj As New frmContact
            obj.KpBackScreen1.lblTitle.Text = "Add Contact Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "ContactGrpAdd" Then
            Dim obj As New frmContactGrp
            obj.KpBackScreen1.lblTitle.Text = "Add Contact Group Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "CurrencyAdd" Then
            Dim obj As New frmCurrency
            obj.KpBackScreen1.lblTitle.Text = "Add Currency Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "CurrencyCoversion" Then
            Dim obj As New frmCurrencyConversion
            obj.KpBackScreen1.lblTitle.Text = "Add Currency Conversion Master"
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "StateAdd" Then
            ' State, city and country share frmF3DefaultMaster and differ only in title and
            ' CreateF3MasterCode. This form's title is set through lblTitle directly, not through
            ' KpBackScreen1.
            Dim obj As New frmF3DefaultMaster
            obj.lblTitle.Text = "Add State Master "
            obj.CreateF3MasterCode = 56
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "CityAdd" Then
            Dim obj As New frmF3DefaultMaster
            obj.lblTitle.Text = "Add City Master"
            obj.CreateF3MasterCode = 114
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "CountryAdd" Then
            Dim obj As New frmF3DefaultMaster
            obj.lblTitle.Text = "Country Master - Add"
            obj.CreateF3MasterCode = 55
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        ElseIf NodeText = "TransportAdd" Then
            ' Transport has its own form but is driven the same way, through lblTitle and
            ' CreateF3MasterCode.
            Dim obj As New frmF3Transport
            obj.lblTitle.Text = "Transport Master - Add"
            obj.CreateF3MasterCode = 70
            obj.ShowDialog(Me)
            obj.Dispose()
            Me.Close()
        End If
    End Sub
End Class

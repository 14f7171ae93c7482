' Loads and edits price-structure rows for two tabs of the party-wise sale discount and markup
' form: tab 6 is keyed by party group and tab 5 by a single party. In each tab, the lookup's
' key-down handler arms tmpCheckValidate on Enter and can open the account group or account master
' for adding (F3 or Alt+C) or modifying (Alt+M or Ctrl+M). It then writes the name read back from
' the shared Master_F3 or Master_AltM variable into the lookup. The Validated handler acts only
' once the flag is armed. It shows the parameter columns and captions for the configured parameter
' count, then fills the grid from PartyPriceStracture rows matching date, code, voucher type and
' tab Type.
Imports ADODB
Imports GALRAZO
Imports VB = Microsoft.VisualBasic
Imports CybeVia.GlobalConstant

Partial Public Class frmPartyWiseSaleDiscMark
    Inherits System.Windows.Forms.Form

#Region "Tab-06 Price Structure by Party Group"


    ''' <summary>
    ''' Key handling for the party group lookup: Enter arms the reload done in
    ''' txtTab6PartyGrp_Validated, and the two shortcut branches open the account group master, each
    ''' only when the user's rights allow it.
    ''' </summary>
    Private Sub txtTab6PartyGrp_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab6PartyGrp.Text_KeyDown
        Dim intLocateIndex As Int64
        If e.KeyCode = Keys.Enter Then
            ' Only Enter sets the flag, so leaving the box some other way does not by itself
            ' trigger the Validated reload.
            tmpCheckValidate = True
        End If

        ' Or is not short-circuiting, so both comparisons are evaluated; the result is the same
        ' either way here.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.AccountGroup_Add = False Then Exit Sub
            frmAccGrp.Master_F3New = True
            ' Master_F3 is cleared before the dialog opens so that a value left over from an
            ' earlier add is not mistaken for a new record.
            Master_F3 = ""
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Account Group Master - Add"
            frmAccGrp.ShowDialog(Me)
            ' The dialog form is disposed after each use.
            frmAccGrp.Dispose()
            ' An empty Master_F3 after the dialog closes means no group was saved, so the lookup
            ' is left unchanged.
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced with just the returned name so that index 0 selects it, and the
            ' text box shows the same value.
            txtTab6PartyGrp.ListBox1.Items.Clear()
            txtTab6PartyGrp.ListBox1.Items.Add(Master_F3)
            txtTab6PartyGrp.ListBox1.SelectedIndex = 0
            txtTab6PartyGrp.TextBox1.Text = Master_F3
            ' Reset so the next lookup that reads Master_F3 does not pick up this name.
            Master_F3 = ""
        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.AccountGroup_Modify = False Then Exit Sub
            frmAccGrp.KpBackScreen1.lblTitle.Text = "Modify Account Group Master"
            ' Kind 1 is the same lookup kind the Validated query uses for PartyGrp, so the dialog
            ' opens on the group currently typed in the box.
            frmAccGrp.ModMasterCode = C_MS.MasterName2Code(Me.txtTab6PartyGrp.TextBox1.Text, 1, intLocateIndex)
            frmAccGrp.ShowDialog(Me)
            frmAccGrp.Dispose()
            ' An empty Master_AltM after the dialog means there is no changed name to show.
            If Master_AltM = "" Then Exit Sub
            txtTab6PartyGrp.ListBox1.Items.Clear()
            txtTab6PartyGrp.ListBox1.Items.Add(Master_AltM)
            txtTab6PartyGrp.ListBox1.SelectedIndex = 0
            txtTab6PartyGrp.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the party-group grid for the chosen date, group and voucher type. Columns and
    ''' captions are set first, then one grid row is written per stored record.
    ''' </summary>
    Private Sub txtTab6PartyGrp_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab6PartyGrp.Validated
        ' tmpCheckValidate is set by the Enter branch of the key-down handler; without it the grid
        ' keeps its current contents.
        If tmpCheckValidate = False Then Exit Sub
        Dim RS, RSReval As ADODB.Recordset


        ' Columns 1 to 5 are hidden first; the loop below makes visible only as many parameter
        ' columns as are configured. With zero parameters the loop does not run and none are
        ' shown.
        KpGridW6.Grid.Columns(1).Visible = False
        KpGridW6.Grid.Columns(2).Visible = False
        KpGridW6.Grid.Columns(3).Visible = False
        KpGridW6.Grid.Columns(4).Visible = False
        KpGridW6.Grid.Columns(5).Visible = False

        ' Example: NumberofParameter = 2 runs i = 0 and 1. It shows columns GrdTag_Param1 and
        ' GrdTag_Param1 + 1, adds captions 1 and 2 to txtApplyOn2, and sets and shows
        ' lblPar6App1/2 and txtPara6Open1/2. Only i from 0 to 4 has matching captions and
        ' controls.
        For i As Integer = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
            KpGridW6.Grid.Columns(GrdTag_Param1 + i).Visible = True
            If i = 0 Then txtApplyOn2.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1)
            If i = 1 Then txtApplyOn2.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2)
            If i = 2 Then txtApplyOn2.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3)
            If i = 3 Then txtApplyOn2.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4)
            If i = 4 Then txtApplyOn2.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5)
            If i = 0 Then lblPar6App1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
            If i = 1 Then lblPar6App2.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
            If i = 2 Then lblPar6App3.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
            If i = 3 Then lblPar6App4.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
            If i = 4 Then lblPar6App5.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5
            If i = 4 Then txtPara6Open5.Visible = True
            If i = 3 Then txtPara6Open4.Visible = True
            If i = 2 Then txtPara6Open3.Visible = True
            If i = 1 Then txtPara6Open2.Visible = True
            If i = 0 Then txtPara6Open1.Visible = True
            If i = 4 Then lblPar6App5.Visible = True
            If i = 3 Then lblPar6App4.Visible = True
            If i = 2 Then lblPar6App3.Visible = True
            If i = 1 Then lblPar6App2.Visible = True
            If i = 0 Then lblPar6App1.Visible = True
        Next

        RS = New ADODB.Recordset
        RS.CursorLocation = CursorLocationEnum.adUseClient
        RSReval = New ADODB.Recordset
        RSReval.CursorLocation = CursorLocationEnum.adUseClient
        ' The query text joins four filters. The date text is read as day-month and turned into
        ' the long-date value. The group name becomes its code with kind 1. The form's tmpVchtype
        ' is added, and Type = 6 marks rows saved from this tab.
        RS = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(Me.txtTab6Date.TextBox1.Text, False)) & " and PartyGrp = " & C_MS.MasterName2Code(Me.txtTab6PartyGrp.TextBox1.Text, 1, 0) & " and VchType = " & Me.tmpVchtype & " and Type =6 ", 0)
        Dim i1 As Int64 = 0
        ' Sizing the grid to the record count before the loop makes rows 0 to count-1 exist for
        ' indexed writes; zero records leave the grid empty.
        KpGridW6.Grid.RowCount = RS.RecordCount

        Do While Not RS.EOF

            ' Item codes are stored, so each is turned back into its master name for display.
            KpGridW6.Grid.Rows(i1).Cells(0).Value = C_MS.MasterCode2Name(RS.Fields("ItemCode").Value)
            ' Parameter values are copied exactly as stored; tab 5 instead turns them into names
            ' through MasterParameterCode2Name.
            KpGridW6.Grid.Rows(i1).Cells(1).Value = RS.Fields("Parameter1").Value
            KpGridW6.Grid.Rows(i1).Cells(2).Value = RS.Fields("Parameter2").Value
            KpGridW6.Grid.Rows(i1).Cells(3).Value = RS.Fields("Parameter3").Value
            KpGridW6.Grid.Rows(i1).Cells(4).Value = RS.Fields("Parameter4").Value
            KpGridW6.Grid.Rows(i1).Cells(5).Value = RS.Fields("Parameter5").Value
            ' The price and percentage fields are formatted to two decimals through
            ' KPCurrencyFormat.
            KpGridW6.Grid.Rows(i1).Cells(6).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
            KpGridW6.Grid.Rows(i1).Cells(7).Value = KPCurrencyFormat(RS.Fields("SalePrice").Value, 2)
            KpGridW6.Grid.Rows(i1).Cells(8).Value = KPCurrencyFormat(RS.Fields("CompDiscount").Value, 2)
            KpGridW6.Grid.Rows(i1).Cells(9).Value = KPCurrencyFormat(RS.Fields("CompMarkup").Value, 2)
            KpGridW6.Grid.DefaultCellStyle.SelectionBackColor = Color.White
            i1 = i1 + 1
            RS.MoveNext()
        Loop

    End Sub
#End Region

#Region "Tab-05 Price Structure by Party"

    Private Sub txtTab5Party_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5Party.Load

    End Sub


    ''' <summary>
    ''' Clearing the flag on focus means a reload needs a fresh Enter each time the party box is
    ''' entered.
    ''' </summary>
    Private Sub txtTab5Party_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5Party.Text_GotFocus
        tmpCheckValidate = False
    End Sub

    ''' <summary>
    ''' Same key handling as the party group lookup, but against the account master: it checks the
    ''' Account_Add and Account_Modify rights and uses lookup kind 2.
    ''' </summary>
    Private Sub txtTab5Party_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTab5Party.Text_KeyDown
        Dim intLocateIndex As Int64
        If e.KeyCode = Keys.Enter Then
            tmpCheckValidate = True
        End If

        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtTab5Party.ListBox1.Items.Clear()
            txtTab5Party.ListBox1.Items.Add(Master_F3)
            txtTab5Party.ListBox1.SelectedIndex = 0
            txtTab5Party.TextBox1.Text = Master_F3
            Master_F3 = ""

        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' Kind 2 matches the PartyCode filter in txtTab5Party_Validated, so the dialog opens
            ' on the party currently typed in the box.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(Me.txtTab5Party.TextBox1.Text, 2, intLocateIndex)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtTab5Party.ListBox1.Items.Clear()
            txtTab5Party.ListBox1.Items.Add(Master_AltM)
            txtTab5Party.ListBox1.SelectedIndex = 0
            txtTab5Party.TextBox1.Text = Master_AltM
            Master_AltM = ""

        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the single-party grid. It differs from the group tab in three ways: it picks a
    ''' predefined or open entry control for each parameter, filters on PartyCode with Type = 5, and
    ''' shows parameter names rather than stored values.
    ''' </summary>
    Private Sub txtTab5Party_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5Party.Validated
        If tmpCheckValidate = False Then Exit Sub
        Dim RS, RSReval As ADODB.Recordset


        KpGridW5.Grid.Columns(1).Visible = False
        KpGridW5.Grid.Columns(2).Visible = False
        KpGridW5.Grid.Columns(3).Visible = False
        KpGridW5.Grid.Columns(4).Visible = False
        KpGridW5.Grid.Columns(5).Visible = False

        For i As Integer = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
            KpGridW5.Grid.Columns(GrdTag_Param1 + i).Visible = True
            If i = 0 Then txtApplyOn1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1)
            If i = 1 Then txtApplyOn1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2)
            If i = 2 Then txtApplyOn1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3)
            If i = 3 Then txtApplyOn1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4)
            If i = 4 Then txtApplyOn1.ListBox1.Items.Add(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5)
            If i = 0 Then lblPar5App1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
            If i = 1 Then lblPar5App2.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
            If i = 2 Then lblPar5App3.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
            If i = 3 Then lblPar5App4.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
            If i = 4 Then lblPar5App5.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5
            ' For each configured parameter, Predefine = 1 shows the txtPara5Predine control and
            ' Predefine = 0 shows the txtPara5Open control. Any other value shows neither.
            ' Example: Predefine2 = 1 with at least two parameters makes txtPara5Predine2 visible.
            If i = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True
            If i = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True
            If i = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True
            If i = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True
            If i = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True
            If i = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then txtPara5Open1.Visible = True
            If i = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then txtPara5Open2.Visible = True
            If i = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then txtPara5Open3.Visible = True
            If i = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0 Then txtPara5Open4.Visible = True
            If i = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0 Then txtPara5Open5.Visible = True
            If i = 4 Then lblPar5App5.Visible = True
            If i = 3 Then lblPar5App4.Visible = True
            If i = 2 Then lblPar5App3.Visible = True
            If i = 1 Then lblPar5App2.Visible = True
            If i = 0 Then lblPar5App1.Visible = True

        Next

        RS = New ADODB.Recordset
        RS.CursorLocation = CursorLocationEnum.adUseClient
        RSReval = New ADODB.Recordset
        RSReval.CursorLocation = CursorLocationEnum.adUseClient
        ' Matches on PartyCode (name turned into a code with kind 2) rather than PartyGrp, and on
        ' Type = 5, so tab 6 rows for the same date and voucher type are not loaded here.
        RS = C_EQ.RunSqlQueryReturn("SELECT *  FROM PartyPriceStracture where Dated = " & C_MS.getLongDate(GlobalConstant.SetDateString_2_DateDDMM(Me.txtTab5Date.TextBox1.Text, False)) & " and PartyCode = " & C_MS.MasterName2Code(Me.txtTab5Party.TextBox1.Text, 2, 0) & " and VchType = " & Me.tmpVchtype & " and Type =5 ", 0)
        Dim i1 As Int64 = 0
        KpGridW5.Grid.RowCount = RS.RecordCount

        Do While Not RS.EOF

            KpGridW5.Grid.Rows(i1).Cells(0).Value = C_MS.MasterCode2Name(RS.Fields("ItemCode").Value)
            ' Stored parameter codes are turned into their master names before display.
            KpGridW5.Grid.Rows(i1).Cells(1).Value = C_MS.MasterParameterCode2Name(RS.Fields("Parameter1").Value)
            KpGridW5.Grid.Rows(i1).Cells(2).Value = C_MS.MasterParameterCode2Name(RS.Fields("Parameter2").Value)
            KpGridW5.Grid.Rows(i1).Cells(3).Value = C_MS.MasterParameterCode2Name(RS.Fields("Parameter3").Value)
            KpGridW5.Grid.Rows(i1).Cells(4).Value = C_MS.MasterParameterCode2Name(RS.Fields("Parameter4").Value)
            KpGridW5.Grid.Rows(i1).Cells(5).Value = C_MS.MasterParameterCode2Name(RS.Fields("Parameter5").Value)
            KpGridW5.Grid.Rows(i1).Cells(6).Value = KPCurrencyFormat(RS.Fields("MRP").Value, 2)
            KpGridW5.Grid.Rows(i1).Cells(7).Value = KPCurrencyFormat(RS.Fields("SalePrice").Value, 2)
            ' CompDiscount is written as stored, without the KPCurrencyFormat call applied to the
            ' other amount columns.
            KpGridW5.Grid.Rows(i1).Cells(8).Value = RS.Fields("CompDiscount").Value
            KpGridW5.Grid.Rows(i1).Cells(9).Value = KPCurrencyFormat(RS.Fields("CompMarkup").Value, 2)
            KpGridW5.Grid.DefaultCellStyle.SelectionBackColor = Color.White

            i1 = i1 + 1
            RS.MoveNext()
        Loop


    End Sub

    Private Sub txtTab5ListPer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5ListPer.Load

    End Sub

    Private Sub txtTab5ItemGrp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5ItemGrp.Load

    End Sub

    ''' <summary>
    ''' Each change to the item group text stores that group's code (lookup kind 5) in
    ''' SelectVchItemGrp. It also clears the item box, so an item picked under the previous group
    ''' does not stay selected.
    ''' </summary>
    Private Sub txtTab5ItemGrp_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTab5ItemGrp.Text_Change
        SelectVchItemGrp = C_MS.MasterName2Code(Me.txtTab5ItemGrp.TextBox1.Text, 5, 0)
        txtTab5Item.TextBox1.Text = ""
    End Sub


    Private Sub txtApplyOn1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtApplyOn1.Load

    End Sub
#End Region

End Class

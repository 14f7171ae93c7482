' Part of the form that imports vouchers from Excel: it reads stored job-detail rows for one
' voucher grid row into an item structure, and it writes one parameter row per grid line into
' VchItemParameterDetails. Both routines take their key from form-level state (FormID,
' InventryVchtype, vchData) and use GridRowIndex + 1 as the 1-based item serial, so a row written
' by one can be matched by the other. The rest handles the lookup controls: focusing one raises it
' in the z-order. On the sale-type and party lookups, F3/Alt+C and Alt+M/Ctrl+M open add or modify
' dialogs. After each dialog closes, a non-empty Master_F3 or Master_AltM is written back into
' that lookup.
Imports System.Drawing.Printing

Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Fills OpnItmInfo.udtItmJobIdRef with one element per VchJobDetails row for this form,
    ''' voucher type and item. Elements appear in Srno order, so the first row goes to index 0. If
    ''' the query returns no rows, the array is left exactly as the caller passed it. Voucher code,
    ''' type and number come from the form's current voucher, not from the stored row.
    ''' </summary>
    Private Sub GetJobIdDetails(ByVal GridRowIndex As Integer, ByRef OpnItmInfo As MasterStuctures.udtVchItemMCBin)

        Dim TmpRs As New ADODB.Recordset
        Dim sqlQuery As String

        ' FormID has its single quotes doubled so it stays inside the SQL literal. ItemSrNo is
        ' 1-based: grid row 0 is matched as ItemSrNo = 1, the same value InsertParameter stores.
        sqlQuery = "SELECT *  FROM VchJobDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrNo = " & CStr(GridRowIndex + 1) & " and  vchtype = " & CStr(InventryVchtype) & "  order by Srno "
        Dim HeaderIndex As Integer = 0

        TmpRs = C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)
        While Not TmpRs.EOF


            ' Grows the array by exactly one element per record while keeping earlier ones: on the
            ' third record HeaderIndex is 2, giving three elements.
            ReDim Preserve OpnItmInfo.udtItmJobIdRef(HeaderIndex)
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).Vchcode = vchData.VchCode
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).Vchtype = InventryVchtype
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).VchNo = txtVchNo.TextBox1.Text
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).MasterCode = TmpRs.Fields("MasterCode").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).Refcode = TmpRs.Fields("Refcode").Value


            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ItemSrNo = TmpRs.Fields("ItemSrNo").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).Method = TmpRs.Fields("Method").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).JobID = TmpRs.Fields("JobID").Value
            ' Only TrackingID, OpnJobID and Para1 to Para5 are checked for DBNull in this loop. A
            ' null TrackingID leaves the element's field at whatever it already held.
            If Not IsDBNull(TmpRs.Fields("TrackingID").Value) Then OpnItmInfo.udtItmJobIdRef(HeaderIndex).TrackingID = TmpRs.Fields("TrackingID").Value

            ' Unlike TrackingID, a null OpnJobID is replaced with an empty string, so this field
            ' is always set.
            If Not IsDBNull(TmpRs.Fields("OpnJobID").Value) Then
                OpnItmInfo.udtItmJobIdRef(HeaderIndex).OpnJobID = TmpRs.Fields("OpnJobID").Value
            Else
                OpnItmInfo.udtItmJobIdRef(HeaderIndex).OpnJobID = ""
            End If


            OpnItmInfo.udtItmJobIdRef(HeaderIndex).SrNo = TmpRs.Fields("SrNo").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).MasterCode1 = TmpRs.Fields("MasterCode1").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).MasterCode2 = TmpRs.Fields("MasterCode2").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).MasterCode3 = TmpRs.Fields("MasterCode3").Value
            ' The target field is DueDate but the source column is DueDated.
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).DueDate = TmpRs.Fields("DueDated").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ProcessID = TmpRs.Fields("ProcessID").Value
            ' The generic columns v1 to v19 map by position to the quantity, unit, price,
            ' conversion, amount and wastage fields. Renumbering a column here changes which value
            ' lands in which field.
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).TagQty = TmpRs.Fields("v1").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).TagUnit = TmpRs.Fields("v2").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).MainQty = TmpRs.Fields("v3").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).MainUnit = TmpRs.Fields("v4").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ListPriceMU = TmpRs.Fields("v5").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ConFAU = TmpRs.Fields("v6").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ConFTypeAU = TmpRs.Fields("v7").Value

            OpnItmInfo.udtItmJobIdRef(HeaderIndex).AltQty = TmpRs.Fields("v8").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).AltUnit = TmpRs.Fields("v9").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ListPriceAU = TmpRs.Fields("v10").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ConFSU = TmpRs.Fields("v11").Value

            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ConFTypeSU = TmpRs.Fields("v12").Value

            OpnItmInfo.udtItmJobIdRef(HeaderIndex).SubQty = TmpRs.Fields("v13").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).SubUnit = TmpRs.Fields("v14").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).TotalAmt = TmpRs.Fields("v15").Value

            OpnItmInfo.udtItmJobIdRef(HeaderIndex).WastagePer = TmpRs.Fields("v16").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).WastageQty = TmpRs.Fields("v17").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).WastageAmt = TmpRs.Fields("v18").Value


            OpnItmInfo.udtItmJobIdRef(HeaderIndex).ListPriceSU = TmpRs.Fields("v19").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).Remarks = TmpRs.Fields("Remarks").Value

            OpnItmInfo.udtItmJobIdRef(HeaderIndex).Rectype = TmpRs.Fields("RecType").Value
            OpnItmInfo.udtItmJobIdRef(HeaderIndex).EnablePara = TmpRs.Fields("EnableParaBom").Value
            ' Null parameter columns are skipped, leaving Par1 to Par5 unchanged for that element.
            If Not IsDBNull(TmpRs.Fields("Para1").Value) Then OpnItmInfo.udtItmJobIdRef(HeaderIndex).Par1 = TmpRs.Fields("Para1").Value
            If Not IsDBNull(TmpRs.Fields("Para2").Value) Then OpnItmInfo.udtItmJobIdRef(HeaderIndex).Par2 = TmpRs.Fields("Para2").Value
            If Not IsDBNull(TmpRs.Fields("Para3").Value) Then OpnItmInfo.udtItmJobIdRef(HeaderIndex).Par3 = TmpRs.Fields("Para3").Value
            If Not IsDBNull(TmpRs.Fields("Para4").Value) Then OpnItmInfo.udtItmJobIdRef(HeaderIndex).Par4 = TmpRs.Fields("Para4").Value
            If Not IsDBNull(TmpRs.Fields("Para5").Value) Then OpnItmInfo.udtItmJobIdRef(HeaderIndex).Par5 = TmpRs.Fields("Para5").Value

            HeaderIndex = HeaderIndex + 1

            TmpRs.MoveNext()
        End While
        ' Closes the recordset once every record has been copied. The loop has already moved past
        ' the last row.
        TmpRs.Close()

    End Sub

    ''' <summary>
    ''' Builds one VchItemParameterDetails row for a grid line. The column names and their SQL-ready
    ''' values are collected as ordered pairs, and both halves of the INSERT are built from that one
    ''' list. None of the ByRef arguments are written back to the caller.
    ''' </summary>
    Private Sub InsertParameter(ByRef GridRowIndex As Integer, ByRef Para1 As String, ByRef Para2 As String, ByRef Para3 As String, ByRef Para4 As String, ByRef Para5 As String, ByRef tmpParameterHSN As String, ByRef tmpParameterTrackID As String, ByRef tmpParameterLotNo As String, ByRef tmpParameterMainQty As Double, ByRef tmpParameterAltQty As Double, ByRef tmpParameterSubQty As Double, ByRef tmpP_ListPrice As Double)
        Dim ColData As New List(Of NewGlobalConstant.Galaxy)

        ' String values go through KP_StringValue before being placed in the statement, while
        ' numeric values are added as they are.
        ColData.Add(New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID)))
        ' VchCode, Rectype and the empty VchNo are fixed values here, not taken from the voucher.
        ColData.Add(New NewGlobalConstant.Galaxy("VchCode", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("Vchtype", InventryVchtype))
        ColData.Add(New NewGlobalConstant.Galaxy("Rectype", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("VchNo", "''"))
        ' Dates are written as #dd-MMM-yyyy# literals built from the voucher date. This is the
        ' Access-style date delimiter.
        ColData.Add(New NewGlobalConstant.Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        ColData.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        ' For voucher type 42, ItemCode is taken from vchData.CashReturn instead of the grid row's
        ' item.
        If InventryVchtype = 42 Then
            ColData.Add(New NewGlobalConstant.Galaxy("ItemCode", vchData.CashReturn))
        Else
            ColData.Add(New NewGlobalConstant.Galaxy("ItemCode", vchData.GridInfo(GridRowIndex).ItemCode))
        End If
        ColData.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.MatCent))
        ColData.Add(New NewGlobalConstant.Galaxy("MasterCode2", vchData.Party))
        ColData.Add(New NewGlobalConstant.Galaxy("TargetMC", vchData.MatCent))

        ' TargetBin and BinCode both get the default bin that C_MS returns for the voucher's
        ' material centre.
        ColData.Add(New NewGlobalConstant.Galaxy("TargetBin", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
        ColData.Add(New NewGlobalConstant.Galaxy("BinCode", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
        ' The 1-based item serial is the same key GetJobIdDetails filters on. Srno is always 1
        ' here, so one parameter row is written per call.
        ColData.Add(New NewGlobalConstant.Galaxy("ItemSrno", GridRowIndex + 1))
        ColData.Add(New NewGlobalConstant.Galaxy("Srno", 1))
        ' Quantities are stored as absolute values: a MainQty of -5 is written as 5. The same
        ' applies to AltQty and SubQty below, while prices keep their sign.
        If tmpParameterMainQty < 0 Then
            ColData.Add(New NewGlobalConstant.Galaxy("MainQty", tmpParameterMainQty * -1))
        Else
            ColData.Add(New NewGlobalConstant.Galaxy("MainQty", tmpParameterMainQty))
        End If
        ' The single tmpP_ListPrice value is reused for MainPrice, AltPrice, SubPrice, ListPrice
        ' and v4.
        ColData.Add(New NewGlobalConstant.Galaxy("MainPrice", tmpP_ListPrice))
        If tmpParameterAltQty < 0 Then
            ColData.Add(New NewGlobalConstant.Galaxy("AltQty", tmpParameterAltQty * -1))
        Else
            ColData.Add(New NewGlobalConstant.Galaxy("AltQty", tmpParameterAltQty))
        End If

        ColData.Add(New NewGlobalConstant.Galaxy("AltPrice", tmpP_ListPrice))
        If tmpParameterSubQty < 0 Then
            ColData.Add(New NewGlobalConstant.Galaxy("SubQty", tmpParameterSubQty * -1))
        Else
            ColData.Add(New NewGlobalConstant.Galaxy("SubQty", tmpParameterSubQty))
        End If

        ColData.Add(New NewGlobalConstant.Galaxy("SubPrice", tmpP_ListPrice))

        ColData.Add(New NewGlobalConstant.Galaxy("MRP", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("SalePrice1", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("SalePrice2", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("SalePrice3", 0))


        ColData.Add(New NewGlobalConstant.Galaxy("Narration", "''"))
        ColData.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(Para1)))
        ColData.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(Para2)))
        ColData.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(Para3)))
        ColData.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(Para4)))
        ColData.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(Para5)))
        ColData.Add(New NewGlobalConstant.Galaxy("TrackingID", KP_StringValue(tmpParameterTrackID)))

        ColData.Add(New NewGlobalConstant.Galaxy("HSNNo", KP_StringValue(tmpParameterHSN)))
        ColData.Add(New NewGlobalConstant.Galaxy("LotNo", KP_StringValue(tmpParameterLotNo)))
        ColData.Add(New NewGlobalConstant.Galaxy("ListPrice", tmpP_ListPrice))
        ColData.Add(New NewGlobalConstant.Galaxy("Discount", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("Markup", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("Amount", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("BCN", "''"))
        ColData.Add(New NewGlobalConstant.Galaxy("AutoBCN", 0))
        ' The supplier comes from the form-level tmpParameterSupplier_Code, not from a parameter
        ' of this method.
        ColData.Add(New NewGlobalConstant.Galaxy("Supplier", tmpParameterSupplier_Code))

        ' v1, v3 and v5 all carry the grid row's NetAmt, and v2 is zero.
        ColData.Add(New NewGlobalConstant.Galaxy("v1", vchData.GridInfo(GridRowIndex).NetAmt))
        ColData.Add(New NewGlobalConstant.Galaxy("v2", 0))
        ColData.Add(New NewGlobalConstant.Galaxy("v3", vchData.GridInfo(GridRowIndex).NetAmt))
        ColData.Add(New NewGlobalConstant.Galaxy("v4", tmpP_ListPrice))
        ColData.Add(New NewGlobalConstant.Galaxy("v5", vchData.GridInfo(GridRowIndex).NetAmt))
        ' Expiry and manufacturing dates are both set to the voucher date.
        ColData.Add(New NewGlobalConstant.Galaxy("ExpDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        ColData.Add(New NewGlobalConstant.Galaxy("MfgDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
        ColData.Add(New NewGlobalConstant.Galaxy("BatchNo", "''"))

        Dim sqlQuery As String
        Dim i As Integer
        sqlQuery = ""
        sqlQuery = ""
        ' Example for two pairs ("FormID", x) and ("VchCode", 0): the statement becomes "INSERT
        ' INTO VchItemParameterDetails (FormID,VchCode) values ( x,0 )".
        sqlQuery = " INSERT INTO VchItemParameterDetails  ("


        ' The comma goes before every item except the first, so neither list ends with a trailing
        ' separator.
        For i = 0 To ColData.Count - 1
            If i > 0 Then sqlQuery = sqlQuery & ","
            sqlQuery = sqlQuery & ColData.Item(i).ColumnName
        Next

        sqlQuery = sqlQuery & ") values ( "

        ' This loop walks the list in the same order as the column loop, so the Nth value lines up
        ' with the Nth column name.
        For i = 0 To ColData.Count - 1
            If i > 0 Then sqlQuery = sqlQuery & ","
            sqlQuery = sqlQuery & ColData.Item(i).ColumnValue
        Next
        sqlQuery = sqlQuery & " )"


        ' The INSERT is run through the same helper and second argument that GetJobIdDetails uses
        ' for its SELECT.
        C_EQ.RunTmpSqlQueryExecute(sqlQuery, 1)

    End Sub


    ''' <summary>
    ''' The Load handlers of these lookup controls are empty.
    ''' </summary>
    Private Sub txtAccGrp_Load(sender As Object, e As EventArgs) Handles txtAccGrp.Load
    End Sub

    ''' <summary>
    ''' On focus, each lookup control is brought to the top of the z-order, so overlapping siblings
    ''' do not hide it while the user works in it.
    ''' </summary>
    Private Sub txtAccGrp_Text_GotFocus(sender As Object, e As EventArgs) Handles txtAccGrp.Text_GotFocus
        txtAccGrp.BringToFront()
    End Sub

    Private Sub txtParty_Load_1(sender As Object, e As EventArgs) Handles txtParty.Load
    End Sub

    Private Sub txtParty_Text_GotFocus(sender As Object, e As EventArgs) Handles txtParty.Text_GotFocus
        txtParty.BringToFront()

    End Sub

    Private Sub txtSeries_Load(sender As Object, e As EventArgs) Handles txtSeries.Load
    End Sub

    Private Sub txtSeries_Text_GotFocus(sender As Object, e As EventArgs) Handles txtSeries.Text_GotFocus
        txtSeries.BringToFront()

    End Sub

    Private Sub txtMatCent_Load(sender As Object, e As EventArgs) Handles txtMatCent.Load
    End Sub

    Private Sub txtMatCent_Text_GotFocus(sender As Object, e As EventArgs) Handles txtMatCent.Text_GotFocus
        txtMatCent.BringToFront()
    End Sub

    Private Sub txtMode_Load(sender As Object, e As EventArgs) Handles txtMode.Load
    End Sub

    Private Sub txtMode_Text_GotFocus(sender As Object, e As EventArgs) Handles txtMode.Text_GotFocus
        txtMode.BringToFront()

    End Sub

    Private Sub txtType2_Load(sender As Object, e As EventArgs) Handles txtType2.Load
    End Sub

    Private Sub txtType2_Text_GotFocus(sender As Object, e As EventArgs) Handles txtType2.Text_GotFocus
        txtType2.BringToFront()
    End Sub


    ''' <summary>
    ''' The two If blocks are independent. F3 or Alt+C opens the type master for adding, and Alt+M
    ''' or Ctrl+M opens it for modifying the typed name. Which master opens (purchase type or sale
    ''' type) follows the control's ListLoadType. A missing add or modify right exits before any
    ''' dialog is shown.
    ''' </summary>
    Private Sub txtSaleType_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleType.Text_KeyDown
        '--F3
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then

            ' The dialog is flagged as a new entry, and Master_F3 is cleared first, so that a
            ' leftover value is not taken for a newly added name.
            frmSaleType2.Master_F3New = True
            Master_F3 = ""
            If txtSaleType.ListLoadType = ListLoadType.Purc_Type Then
                If ConfUserControl.MasterDetails.PurchaseType_Add = False Then Exit Sub
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Purchase Type  Master - Add"

                frmSaleType2.tmpSTPTType_Load = "PurchaseType"
            ElseIf txtSaleType.ListLoadType = ListLoadType.Sale_Type Then
                If ConfUserControl.MasterDetails.SaleType_Add = False Then Exit Sub
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Sale Type  Master - Add"

                frmSaleType2.tmpSTPTType_Load = "SaleType"
            End If

            frmSaleType2.ShowDialog(Me)
            ' Disposing the default form instance means the next reference to frmSaleType2 starts
            ' with a fresh form instead of this dialog's state.
            frmSaleType2.Dispose()
            ' An empty Master_F3 after the dialog leaves the lookup unchanged.
            If Master_F3 = "" Then Exit Sub
            ' The lookup's list is replaced by the single returned name and that entry is
            ' selected. The text box shows the same name, so the control holds exactly the new
            ' master.
            txtSaleType.ListBox1.Items.Clear()
            txtSaleType.ListBox1.Items.Add(Master_F3)
            txtSaleType.ListBox1.SelectedIndex = 0
            txtSaleType.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Both shared values are cleared, so a later key press on any lookup starts empty.
            Master_AltM = ""
        End If

        '--ALT M
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then


            If txtSaleType.ListLoadType = ListLoadType.Purc_Type Then

                If ConfUserControl.MasterDetails.PurchaseType_Modify = False Then Exit Sub
                frmSaleType2.tmpSTPTType_Load = "PurchaseType"
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Purchase Type Master"
                ' The typed name is turned into the code of the master to modify. Lookup type 14
                ' is used for purchase types and 13 for sale types.
                frmSaleType2.ModMasterCode = C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 14, 0)
            ElseIf txtSaleType.ListLoadType = ListLoadType.Sale_Type Then


                If ConfUserControl.MasterDetails.SaleType_Modify = False Then Exit Sub
                frmSaleType2.tmpSTPTType_Load = "SaleType"
                frmSaleType2.KpBackScreen1.lblTitle.Text = "Modify Sale Type Master"
                frmSaleType2.ModMasterCode = C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13, 0)

            End If

            frmSaleType2.ShowDialog(Me)
            frmSaleType2.Dispose()
            ' As with add, an empty Master_AltM after the dialog closes leaves the lookup
            ' unchanged.
            If Master_AltM = "" Then Exit Sub
            txtSaleType.ListBox1.Items.Clear()
            txtSaleType.ListBox1.Items.Add(Master_AltM)
            txtSaleType.ListBox1.SelectedIndex = 0
            txtSaleType.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

    ''' <summary>
    ''' Follows the same add/modify key pattern as the sale-type lookup, but against the account
    ''' master. It checks Account_Add or Account_Modify rights and resolves the typed name with
    ''' lookup type 2.
    ''' </summary>
    Private Sub txtParty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.Text_KeyDown
        '--F3
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            Master_F3 = ""
            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            If Master_F3 = "" Then Exit Sub
            txtParty.ListBox1.Items.Clear()
            txtParty.ListBox1.Items.Add(Master_F3)
            txtParty.ListBox1.SelectedIndex = 0
            txtParty.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        '--ALT M
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' An account name that does not resolve still gets whatever code MasterName2Code
            ' returns, and the dialog opens with that value.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' After the modify dialog, only a non-empty Master_AltM replaces the lookup contents,
            ' and it is cleared once it has been used.
            If Master_AltM = "" Then Exit Sub
            txtParty.ListBox1.Items.Clear()
            txtParty.ListBox1.Items.Add(Master_AltM)
            txtParty.ListBox1.SelectedIndex = 0
            txtParty.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If

    End Sub

End Class

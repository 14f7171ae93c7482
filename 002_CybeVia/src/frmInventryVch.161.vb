' Copies item parameter rows from a QC voucher or an open job card into VchItemParameterDetails
' for the voucher being entered, with one INSERT per source row and a grid refresh after each. It
' also fills the barcode cell of the current grid row and handles a few editor events. Both copy
' routines build an ordered list of Galaxy name/value pairs and join the names, then the values,
' in that same order into one INSERT, so the column list and value list always line up. Voucher
' date, type, form ID and material centre come from form state (vchData, InventryVchtype, FormID),
' not from the source rows. Sequential barcodes share the form-level AutoNumber counter across
' calls.
Imports GALRAZO.CashLoanUDT
Imports BarcodeLib
Imports ThoughtWorks.QRCode.Codec
Imports System.Drawing.Printing
Imports GALRAZO
Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the QC parameter rows of item GrdSrno in voucher Q_Vchcode and inserts each one as a
    ''' parameter line of grid item nn + 1, taking prices, BCN and supplier from the matching
    ''' ItemParameterDetails row of the same voucher.
    ''' </summary>
    Private Sub ParaFromQC(ByRef GrdSrno As Integer, ByRef nn As Integer, ByRef Q_Vchcode As Long, ByRef DeliveryVch_Short As Boolean)
        Dim rs As New ADODB.Recordset
        Dim LastSrNo As Integer = 1
        Dim CashPaymentData As List(Of Galaxy)
        Dim strSql As String
        Dim i As Integer, j As Integer
        Dim p As Galaxy

        ' DeliveryVch_Short picks which quantity set is copied: v11..v13 (only rows with V11 > 0)
        ' or v14..v16 (only rows with V14 > 0). Both are aliased MQ/AQ/SQ so the loop below reads
        ' the same field names in either case.
        If DeliveryVch_Short = True Then
            ' Each price, BCN and supplier comes from a correlated subquery matched on ItemSrno,
            ' Srno and vchcode, so a QC row with no matching ItemParameterDetails row gets nulls
            ' in those columns.
            rs = C_EQ.RunSqlQueryReturn("SELECT *,v11 as MQ,v12 as AQ,v13 as SQ " & _
                     ",(select MainPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as MPrice" & _
                    ",(select AltPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as APrice" & _
                    ",(select SubPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as SPrice " & _
                    ",(select BCN from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as QBCN" & _
                    ",(select Supplier from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno  and vchcode = " & Q_Vchcode & ") as QSupplier " & _
                     " from VchQCItems_Parameter as Q where   ItemSrno  = " & GrdSrno & " and V11 > 0 and vchcode = " & Q_Vchcode & "", 1)
        Else
            rs = C_EQ.RunSqlQueryReturn("SELECT *,v14 as MQ,v15 as AQ,v16 as SQ " & _
                      ",(select MainPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno  and vchcode = " & Q_Vchcode & ") as MPrice" & _
                     ",(select AltPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno  and vchcode = " & Q_Vchcode & ") as APrice" & _
                     ",(select SubPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as SPrice " & _
                      ",(select BCN from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno  and vchcode = " & Q_Vchcode & ") as QBCN" & _
                   ",(select Supplier from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as QSupplier " & _
                    " from VchQCItems_Parameter  as Q where   ItemSrno  = " & GrdSrno & " and V14 > 0  and vchcode = " & Q_Vchcode & "", 1)
        End If
        ' With no matching rows the loop body never runs, nothing is inserted and the grid is not
        ' refreshed.
        Do While Not rs.EOF
            CashPaymentData = New List(Of Galaxy)
            CashPaymentData.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            CashPaymentData.Add(New Galaxy("VchCode", 0))
            CashPaymentData.Add(New Galaxy("Vchtype", InventryVchtype))
            CashPaymentData.Add(New Galaxy("Rectype", 0))
            CashPaymentData.Add(New Galaxy("VchNo", KP_StringValue(0)))
            ' The voucher date is formatted dd-MMM-yyyy and enclosed in # marks so it goes into
            ' the SQL text as a date literal.
            CashPaymentData.Add(New Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            CashPaymentData.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            CashPaymentData.Add(New Galaxy("ItemCode", rs.Fields("ItemCode").Value))

            ' The voucher's material centre fills both MasterCode1 and TargetMC, and the bin that
            ' C_MS.MasterMC2BinDefCode returns for it fills MasterCode2, TargetBin and BinCode.
            CashPaymentData.Add(New Galaxy("MasterCode1", vchData.MatCent))
            CashPaymentData.Add(New Galaxy("MasterCode2", C_MS.MasterMC2BinDefCode(vchData.MatCent)))

            CashPaymentData.Add(New Galaxy("TargetMC", vchData.MatCent))
            CashPaymentData.Add(New Galaxy("TargetBin", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            CashPaymentData.Add(New Galaxy("BinCode", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            CashPaymentData.Add(New Galaxy("ItemSrno", nn + 1))
            CashPaymentData.Add(New Galaxy("Srno", LastSrNo))
            CashPaymentData.Add(New Galaxy("MainQty", rs.Fields("MQ").Value))
            CashPaymentData.Add(New Galaxy("AltQty", rs.Fields("AQ").Value))
            CashPaymentData.Add(New Galaxy("SubQty", rs.Fields("SQ").Value))
            CashPaymentData.Add(New Galaxy("MainPrice", rs.Fields("MPrice").Value))
            CashPaymentData.Add(New Galaxy("AltPrice", rs.Fields("APrice").Value))
            CashPaymentData.Add(New Galaxy("SubPrice", rs.Fields("SPrice").Value))
            CashPaymentData.Add(New Galaxy("MRP", 0))
            CashPaymentData.Add(New Galaxy("SalePrice1", 0))
            CashPaymentData.Add(New Galaxy("SalePrice2", 0))
            CashPaymentData.Add(New Galaxy("SalePrice3", 0))
            CashPaymentData.Add(New Galaxy("Narration", (KP_StringValue(0))))
            CashPaymentData.Add(New Galaxy("Para1", KP_StringValue(rs.Fields("Para1").Value)))
            CashPaymentData.Add(New Galaxy("Para2", KP_StringValue(rs.Fields("Para2").Value)))
            CashPaymentData.Add(New Galaxy("Para3", KP_StringValue(rs.Fields("Para3").Value)))
            CashPaymentData.Add(New Galaxy("Para4", KP_StringValue(rs.Fields("Para4").Value)))
            CashPaymentData.Add(New Galaxy("Para5", KP_StringValue(rs.Fields("Para5").Value)))
            CashPaymentData.Add(New Galaxy("ListPrice", 0))
            CashPaymentData.Add(New Galaxy("Discount", 0))
            CashPaymentData.Add(New Galaxy("Markup", 0))
            ' Amount is recomputed as main quantity times main price, e.g. MQ 3 and MPrice 12.5
            ' give 37.5; v1, v3 and v5 receive the same product.
            CashPaymentData.Add(New Galaxy("Amount", rs.Fields("MQ").Value * rs.Fields("MPrice").Value))
            CashPaymentData.Add(New Galaxy("BCN", KP_StringValue(rs.Fields("QBCN").Value)))
            CashPaymentData.Add(New Galaxy("AutoBCN", 0))
            ' LotNo is fixed at 1 and AutoBCN at 0 for every QC line.
            CashPaymentData.Add(New Galaxy("LotNo", 1))
            CashPaymentData.Add(New Galaxy("Supplier", (rs.Fields("QSupplier").Value)))
            CashPaymentData.Add(New Galaxy("v1", rs.Fields("MQ").Value * rs.Fields("MPrice").Value))
            CashPaymentData.Add(New Galaxy("v3", rs.Fields("MQ").Value * rs.Fields("MPrice").Value))
            CashPaymentData.Add(New Galaxy("v5", rs.Fields("MQ").Value * rs.Fields("MPrice").Value))
            CashPaymentData.Add(New Galaxy("v2", 0))
            CashPaymentData.Add(New Galaxy("v4", 0))
            ' Expiry and manufacture dates are both set to the voucher date, not read from the QC
            ' row.
            CashPaymentData.Add(New Galaxy("ExpDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            CashPaymentData.Add(New Galaxy("MfgDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            CashPaymentData.Add(New Galaxy("BatchNo", KP_StringValue(0)))
            CashPaymentData.Add(New Galaxy("TrackingID", KP_StringValue(0)))
            strSql = ""
            strSql = ""

            ' Column names are appended in list order, separated by commas, for the INSERT target
            ' list.
            strSql = " INSERT INTO VchItemParameterDetails  ("
            For j = 0 To CashPaymentData.Count - 1
                p = CashPaymentData(j)
                If j > 0 Then
                    strSql &= ","
                End If
                strSql &= p.ColumnName
            Next
            ' Values are appended in the same list order, so the i-th value lands in the i-th
            ' column named above.
            strSql &= ") values ( "
            For j = 0 To CashPaymentData.Count - 1
                p = CashPaymentData(j)
                If j > 0 Then
                    strSql &= ","
                End If
                strSql &= p.ColumnValue
            Next
            strSql &= " )"
            ' Each row is written before the grid is refreshed, so loadGridChanges sees the lines
            ' inserted so far.
            C_EQ.RunTmpSqlQueryExecute(strSql)
            loadGridChanges(nn, 0, False)
            ' DoEvents lets the form repaint between rows while many lines are copied.
            Application.DoEvents()
            ' Srno advances only after a successful insert, keeping line numbers consecutive.
            LastSrNo = LastSrNo + 1
            rs.MoveNext()
        Loop
        ' The recordset is closed once all rows are copied.
        rs.Close()
    End Sub

    ''' <summary>
    ''' Copies every ItemParameterDetails row of voucher Vchcode into VchItemParameterDetails as
    ''' lines of grid item GrdSrno + 1, carrying quantities, prices, amounts and tracking fields as
    ''' stored.
    ''' </summary>
    Private Sub ParaFrom_OpnJobCard(ByRef GrdSrno As Integer, ByRef Vchcode As Long)
        Dim rs As New ADODB.Recordset
        Dim LastSrNo As Integer = 1
        Dim CashPaymentData As List(Of Galaxy)
        Dim strSql As String

        Dim i As Integer, j As Integer
        Dim p As Galaxy
        ' No ItemSrno filter is applied, so all parameter rows of the voucher become lines of the
        ' one grid item.
        rs = C_EQ.RunSqlQueryReturn("select * from ItemParameterDetails where   vchcode = " & Vchcode & "", 1)
        Do While Not rs.EOF
            CashPaymentData = New List(Of Galaxy)
            CashPaymentData.Add(New Galaxy("FormID", KP_StringValue(FormID)))
            CashPaymentData.Add(New Galaxy("VchCode", 0))
            CashPaymentData.Add(New Galaxy("Vchtype", InventryVchtype))
            CashPaymentData.Add(New Galaxy("Rectype", 0))
            CashPaymentData.Add(New Galaxy("VchNo", KP_StringValue(0)))
            CashPaymentData.Add(New Galaxy("VchDate", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            CashPaymentData.Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            CashPaymentData.Add(New Galaxy("ItemCode", rs.Fields("ItemCode").Value))

            CashPaymentData.Add(New Galaxy("MasterCode1", vchData.MatCent))
            CashPaymentData.Add(New Galaxy("MasterCode2", C_MS.MasterMC2BinDefCode(vchData.MatCent)))

            CashPaymentData.Add(New Galaxy("TargetMC", vchData.MatCent))
            CashPaymentData.Add(New Galaxy("TargetBin", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            CashPaymentData.Add(New Galaxy("BinCode", C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            ' Unlike ParaFromQC, the target item number comes from GrdSrno itself, and the grid
            ' refresh below also uses GrdSrno.
            CashPaymentData.Add(New Galaxy("ItemSrno", GrdSrno + 1))
            CashPaymentData.Add(New Galaxy("Srno", LastSrNo))
            CashPaymentData.Add(New Galaxy("MainQty", rs.Fields("MainQty").Value))
            CashPaymentData.Add(New Galaxy("AltQty", rs.Fields("AltQty").Value))
            CashPaymentData.Add(New Galaxy("SubQty", rs.Fields("SubQty").Value))
            CashPaymentData.Add(New Galaxy("MainPrice", rs.Fields("MainPrice").Value))
            CashPaymentData.Add(New Galaxy("AltPrice", rs.Fields("AltPrice").Value))
            CashPaymentData.Add(New Galaxy("SubPrice", rs.Fields("SubPrice").Value))
            CashPaymentData.Add(New Galaxy("MRP", 0))
            CashPaymentData.Add(New Galaxy("SalePrice1", 0))
            CashPaymentData.Add(New Galaxy("SalePrice2", 0))
            CashPaymentData.Add(New Galaxy("SalePrice3", 0))
            CashPaymentData.Add(New Galaxy("Narration", (KP_StringValue(0))))
            CashPaymentData.Add(New Galaxy("Para1", KP_StringValue(rs.Fields("Para1").Value)))
            CashPaymentData.Add(New Galaxy("Para2", KP_StringValue(rs.Fields("Para2").Value)))
            CashPaymentData.Add(New Galaxy("Para3", KP_StringValue(rs.Fields("Para3").Value)))
            CashPaymentData.Add(New Galaxy("Para4", KP_StringValue(rs.Fields("Para4").Value)))
            CashPaymentData.Add(New Galaxy("Para5", KP_StringValue(rs.Fields("Para5").Value)))
            CashPaymentData.Add(New Galaxy("ListPrice", 0))
            CashPaymentData.Add(New Galaxy("Discount", 0))
            CashPaymentData.Add(New Galaxy("Markup", 0))
            ' Amount and v1, v3, v5 are taken from the stored row rather than recomputed from
            ' quantity and price.
            CashPaymentData.Add(New Galaxy("Amount", rs.Fields("Amount").Value))
            CashPaymentData.Add(New Galaxy("BCN", KP_StringValue(rs.Fields("BCN").Value)))
            ' HSNNo, LotNo, BatchNo and TrackingID are carried over here, whereas the QC copy
            ' fixes LotNo at 1 and leaves the others as KP_StringValue(0).
            CashPaymentData.Add(New Galaxy("HSNNo", KP_StringValue(rs.Fields("HSNNo").Value)))
            CashPaymentData.Add(New Galaxy("AutoBCN", 0))
            CashPaymentData.Add(New Galaxy("LotNo", KP_StringValue(rs.Fields("LotNo").Value)))
            CashPaymentData.Add(New Galaxy("Supplier", (rs.Fields("Supplier").Value)))
            CashPaymentData.Add(New Galaxy("v1", rs.Fields("v1").Value))
            CashPaymentData.Add(New Galaxy("v3", rs.Fields("v3").Value))
            CashPaymentData.Add(New Galaxy("v5", rs.Fields("v5").Value))
            CashPaymentData.Add(New Galaxy("v2", 0))
            CashPaymentData.Add(New Galaxy("v4", 0))
            CashPaymentData.Add(New Galaxy("ExpDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            CashPaymentData.Add(New Galaxy("MfgDated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            CashPaymentData.Add(New Galaxy("BatchNo", KP_StringValue(rs.Fields("BatchNo").Value)))
            CashPaymentData.Add(New Galaxy("TrackingID", KP_StringValue(rs.Fields("TrackingID").Value)))

            strSql = ""
            strSql = ""

            ' Same name-list then value-list construction as in ParaFromQC; both loops walk
            ' CashPaymentData in the same order.
            strSql = " INSERT INTO VchItemParameterDetails  ("
            For j = 0 To CashPaymentData.Count - 1
                p = CashPaymentData(j)
                If j > 0 Then
                    strSql &= ","
                End If
                strSql &= p.ColumnName
            Next
            strSql &= ") values ( "
            For j = 0 To CashPaymentData.Count - 1
                p = CashPaymentData(j)
                If j > 0 Then
                    strSql &= ","
                End If
                strSql &= p.ColumnValue
            Next
            strSql &= " )"
            C_EQ.RunTmpSqlQueryExecute(strSql)
            loadGridChanges(GrdSrno, 0, False)
            Application.DoEvents()
            LastSrNo = LastSrNo + 1
            rs.MoveNext()
        Loop
        rs.Close()
    End Sub

    Private Sub txtJobProcess_Load(sender As Object, e As EventArgs) Handles txtJobProcess.Load

    End Sub

    ''' <summary>
    ''' The description editor is hidden as soon as it loses focus.
    ''' </summary>
    Private Sub txtDescription_Text_LostFocus(sender As Object, e As EventArgs) Handles txtDescription.Text_LostFocus
        txtDescription.Visible = False
    End Sub

    ''' <summary>
    ''' The consumed-description editor is hidden the same way when focus leaves it.
    ''' </summary>
    Private Sub txtDescriptionConsumed_LostFocus(sender As Object, e As EventArgs) Handles txtDescriptionConsumed.LostFocus
        txtDescriptionConsumed.Visible = False
    End Sub

    Private Sub txtDateNepali_Text_Change(sender As Object, e As EventArgs) Handles txtDateNepali.Text_Change
    End Sub

    ''' <summary>
    ''' Writes a barcode into the BCN cell of the current grid row: random characters after prefix
    ''' for the Standard and Compact formats, otherwise the next value of AutoNumber padded after
    ''' prefix.
    ''' </summary>
    Private Sub AutugenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer)
        If (ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = EBarcodeFormat.Standard Or _
           ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = EBarcodeFormat.Compact) Then

            Dim chars() As Char = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray
            Dim nums() As Char = "0123456789".ToCharArray
            Dim r As New Random
            Dim ss As String = String.Empty

            ' The random part is grown until prefix plus it reaches AutonumberWidth, e.g. width 8
            ' with prefix "AB" stops at 6 characters; a prefix as long as the width leaves the
            ' part empty.
            While ss.Length < AutonumberWidth - Len(prefix)
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = EBarcodeFormat.Standard Then
                    ' In Standard format a character from A–Z or 0–9 is added only when r.Next(0,
                    ' 2) returns 0, so about half the passes add nothing; Compact adds one digit
                    ' every pass.
                    If r.Next(0, 2) = 0 Then
                        ss &= chars(r.Next(0, chars.Length))
                    End If
                End If
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = EBarcodeFormat.Compact Then
                    ss &= nums(r.Next(0, nums.Length))
                End If
            End While
            ' The cell is written only while the BCN column is visible; otherwise the generated
            ' value is discarded.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = prefix & ss
            End If
        Else
            ' The counter advances even when the BCN column is hidden, so each call consumes one
            ' number.
            AutoNumber += 1

            Dim temp As String
            ' An empty prefix is replaced by "1" so the number always has a leading digit.
            If prefix = vbNullString Then
                temp = "1"
            Else
                temp = prefix
            End If

            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                ' The number is zero-padded to fill the width left after temp, e.g. width 6, empty
                ' prefix and AutoNumber 42 give "1" & "00042" = "100042"; AutonumberWidth must not
                ' be less than the length of temp, since PadLeft rejects a negative width.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Trim(temp & AutoNumber.ToString.PadLeft(AutonumberWidth - Len(temp), "0"c))
            End If
        End If
        Application.DoEvents()
    End Sub

    Private Sub txtDescription_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Load

    End Sub

    Private Sub cmdSave_ClientSizeChanged(sender As Object, e As EventArgs) Handles cmdSave.ClientSizeChanged

    End Sub

    Private Async Function Row_DeleteRow_InsertItem() As Task(Of Boolean)
        Return Await Task(Of Boolean).Factory.StartNew(
            Function()
                'Start Inserting row in item parameter
            End Function
            )
    End Function

    Private Sub txtDateNepali_Text_Validate(sender As Object) Handles txtDateNepali.Text_Validate

    End Sub
    Private Sub txtDateNepali_Text_Valid(ByVal sender As System.Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateNepali.Text_Valid
        ' A valid header date change is passed to loadChanges with HeaderDate_ChangeIndex so the
        ' voucher reacts to the new date.
        loadChanges(HeaderDate_ChangeIndex)
    End Sub

    Private Sub txtDateNepali_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateNepali.Text_Validvij
        Dim rsCn As New ADODB.Recordset
        ' Looks for tran1 entries of the current series dated on or before the date held in
        ' TextDateBefore, which marks the new date as a back entry.
        Dim cmd As String = "Select * from tran1  where  SeriesCode = " & tmpSeriescode & " and Dated <=" & GlobalVariables.KP_DateQry(txtDateNepali.TextDateBefore) & "  "
        rsCn = C_EQ.RunSqlQueryReturn(cmd)
        If rsCn.RecordCount > 0 Then
            ' YesNoClick is reset to 0 before the dialog, so unless the dialog sets another value
            ' the answer is read as No.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Since it is a back entry. it may distrub your automatic voucher numbering. Do you want to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' The date box is shown and refocused after the prompt so the user can correct the
            ' date.
            txtDateNepali.Visible = True
            txtDateNepali.Focus()
            If YesNoClick = 0 Or YesNoClick = 27 Then ' No or Esc
                InValidEntry = False
            End If
        Else

        End If
        ' The recordset is closed on both paths, whether or not the prompt was shown.
        rsCn.Close()

    End Sub
End Class

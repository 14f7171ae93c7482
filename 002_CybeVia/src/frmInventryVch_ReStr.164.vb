' Copies parameter rows from another voucher into VchItemParameterDetails for the voucher being
' entered on this form, fills barcodes for the current grid row, and handles a few control events.
' Both copy routines read source rows through GlobalConstant.C_EQ and build one INSERT per row
' from an ordered list of column/value pairs. They run that INSERT, then call loadGridChanges for
' the grid row concerned. They share the form's vchData header (its date and MatCent) and number
' the copied rows 1, 2, 3 within each call. Barcode generation follows the configured barcode
' format, producing either a random string or the next value of the form's AutoNumber counter.
' Validating the date box checks tran1 for entries of the current series and asks the user whether
' to continue.
Imports CybeVia.GlobalConstant
Imports CybeVia.NewGlobalConstant
Imports CybeVia.CompInfo
Imports CybeVia.GlobalVariables

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the VchQCItems_Parameter rows of voucher Q_Vchcode whose ItemSrno equals GrdSrno into
    ''' VchItemParameterDetails, one INSERT per row. The new rows go under item serial nn + 1, while
    ''' loadGridChanges receives nn itself. None of the ByRef arguments is assigned here, so callers
    ''' see them unchanged.
    ''' </summary>
    Private Sub ParaFromQC(ByRef GrdSrno As Integer, ByRef nn As Integer, ByRef Q_Vchcode As Long, ByRef DeliveryVch_Short As Boolean)
        Dim rstItem As ADODB.Recordset
        ' Running serial of the copied parameter rows within this item, starting at 1 and stepping
        ' once per source row.
        Dim msgSrNo As Integer = 1


        rstItem = New ADODB.Recordset


        ' The flag only chooses which quantity columns are read: v11–v13 when True, v14–v16
        ' otherwise. Each set is aliased to MQ, AQ and SQ so the loop below can read both cases
        ' the same way. Rows whose chosen main quantity is zero or negative are filtered out by
        ' the WHERE clause.
        If DeliveryVch_Short = True Then
            ' Each correlated subquery looks up the ItemParameterDetails row with the same
            ' ItemSrno and Srno in the same voucher. From it come the prices, BCN and supplier,
            ' returned as MPrice, APrice, SPrice, QBCN and QSupplier.
            rstItem = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT *,v11 as MQ,v12 as AQ,v13 as SQ" & _
                                                            " ,(select MainPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as MPrice" & _
                                                            ",(select AltPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as APrice" & _
                                                            ",(select SubPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as SPrice " & _
                                                            ",(select BCN from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as QBCN" & _
                                                            ",(select Supplier from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as QSupplier " & _
                                                            " from VchQCItems_Parameter as Q where  " & _
                                                            " ItemSrno  = " & GrdSrno & " and V11 > 0 and vchcode = " & Q_Vchcode & "", 1)
        Else
            rstItem = GlobalConstant.C_EQ.RunSqlQueryReturn("SELECT *,v14 as MQ,v15 as AQ,v16 as SQ" & _
                                                            " ,(select MainPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as MPrice" & _
                                                            ",(select AltPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as APrice" & _
                                                            ",(select SubPrice from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as SPrice " & _
                                                            ",(select BCN from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as QBCN" & _
                                                            ",(select Supplier from ItemParameterDetails as I where I.ItemSrno = Q.ItemSrno and i.Srno = Q.Srno and vchcode = " & Q_Vchcode & ") as QSupplier " & _
                                                            " from VchQCItems_Parameter  as Q where  " & _
                                                            " ItemSrno  = " & GrdSrno & " and V14 > 0  and vchcode = " & Q_Vchcode & "", 1)
        End If

        ' Every pass turns one source row into one INSERT. An empty result inserts nothing and
        ' never calls loadGridChanges.
        Do While (Not rstItem.EOF)

            ' Each value is later pasted into the SQL text unchanged. Every entry must therefore
            ' already be a literal in SQL form, which is why empty text is written as "''" and
            ' dates are wrapped in # marks.
            Dim rowValesPara As New List(Of NewGlobalConstant.Galaxy)
            '***************Fields Name Of Table *****************
            rowValesPara.Add(New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID)))
            ' The copied rows get VchCode 0 and an empty VchNo rather than the source voucher's
            ' code.
            rowValesPara.Add(New NewGlobalConstant.Galaxy("VchCode", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Vchtype", InventryVchtype))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Rectype", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("VchNo", "''"))
            ' The header's voucher date, formatted as dd-MMM-yyyy, is used here and again for
            ' Dated, ExpDated and MfgDated. None of these dates comes from the source row.
            rowValesPara.Add(New NewGlobalConstant.Galaxy("VchDate", "#" & Format(CType(vchData.VchDate, Date), "dd-MMM-yyyy") & "#"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(CType(vchData.VchDate, Date), "dd-MMM-yyyy") & "#"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("ItemCode", rstItem.Fields("ItemCode").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.MatCent))
            ' The same MasterMC2BinDefCode result for the header's MatCent fills MasterCode2,
            ' TargetBin and BinCode. MasterCode1 and TargetMC both take MatCent itself.
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MasterCode2", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("TargetMC", vchData.MatCent))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("TargetBin", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("BinCode", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("ItemSrno", nn + 1))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Srno", msgSrNo))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MainQty", rstItem.Fields("MQ").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("AltQty", rstItem.Fields("AQ").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SubQty", rstItem.Fields("SQ").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MainPrice", rstItem.Fields("MPrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("AltPrice", rstItem.Fields("APrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SubPrice", rstItem.Fields("SPrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MRP", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SalePrice1", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SalePrice2", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SalePrice3", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Narration", "''"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(rstItem.Fields("Para1").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(rstItem.Fields("Para2").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(rstItem.Fields("Para3").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(rstItem.Fields("Para4").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(rstItem.Fields("Para5").Value)))

            rowValesPara.Add(New NewGlobalConstant.Galaxy("ListPrice", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Discount", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Markup", 0))
            ' Amount is computed from the chosen main quantity and the looked-up main price, e.g.
            ' MQ 4 and MPrice 12.5 give 50. The same product is also stored in v1, v3 and v5.
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Amount", rstItem.Fields("MQ").Value * rstItem.Fields("MPrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("BCN", KP_StringValue(rstItem.Fields("QBCN").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("AutoBCN", 0))
            ' LotNo is fixed at 1 here, whereas the job-card copy takes it from the source row.
            rowValesPara.Add(New NewGlobalConstant.Galaxy("LotNo", 1))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Supplier", rstItem.Fields("QSupplier").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v1", rstItem.Fields("MQ").Value * rstItem.Fields("MPrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v3", rstItem.Fields("MQ").Value * rstItem.Fields("MPrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v5", rstItem.Fields("MQ").Value * rstItem.Fields("MPrice").Value))

            rowValesPara.Add(New NewGlobalConstant.Galaxy("v2", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v4", 0))


            rowValesPara.Add(New NewGlobalConstant.Galaxy("ExpDated", "#" & Format(CType(vchData.VchDate, Date), "dd-MMM-yyyy") & "#"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MfgDated", "#" & Format(CType(vchData.VchDate, Date), "dd-MMM-yyyy") & "#"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("BatchNo", "''"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("TrackingID", "''"))

            Dim SqlStr As String = ""

            SqlStr = ""
            ' Column names and values are appended in the same list order, so the nth name always
            ' lines up with the nth value. Adding a column means adding a single Galaxy entry.
            SqlStr = " INSERT INTO VchItemParameterDetails  ("
            For jj As Integer = 0 To rowValesPara.Count - 1
                If jj > 0 Then SqlStr += ","
                SqlStr += rowValesPara(jj).ColumnName
            Next
            SqlStr += ") values ( "
            For jj As Integer = 0 To rowValesPara.Count - 1
                If jj > 0 Then SqlStr += ","
                SqlStr += rowValesPara(jj).ColumnValue
            Next
            SqlStr += " )"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

            ' The grid row is refreshed once per inserted parameter row, not once after the loop.
            loadGridChanges(nn, 0, False)

            ' Lets the form repaint and process input between rows while a long copy runs.
            Application.DoEvents()
            msgSrNo = msgSrNo + 1
            rstItem.MoveNext()

        Loop
    End Sub
    ''' <summary>
    ''' Copies every ItemParameterDetails row of voucher Vchcode into VchItemParameterDetails under
    ''' item serial GrdSrno + 1. The query has no ItemSrno filter, so all of that voucher's
    ''' parameter rows land under the one item.
    ''' </summary>
    Private Sub ParaFrom_OpnJobCard(ByRef GrdSrno As Integer, ByRef Vchcode As Long)
        Dim rstItem As ADODB.Recordset
        Dim msgSrNo As Integer = 1


        rstItem = New ADODB.Recordset


        ' Unlike ParaFromQC, quantities, prices and Amount are taken directly from the source row
        ' rather than looked up or multiplied.
        rstItem = GlobalConstant.C_EQ.RunSqlQueryReturn("select * from ItemParameterDetails where   vchcode = " & Vchcode & "", 1)

        Do While (Not rstItem.EOF)

            Dim rowValesPara As New List(Of NewGlobalConstant.Galaxy)
            '***************Fields Name Of Table *****************
            rowValesPara.Add(New NewGlobalConstant.Galaxy("FormID", KP_StringValue(FormID)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("VchCode", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Vchtype", InventryVchtype))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Rectype", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("VchNo", "''"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("VchDate", "#" & Format(CType(vchData.VchDate, Date), "dd-MMM-yyyy") & "#"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Dated", "#" & Format(CType(vchData.VchDate, Date), "dd-MMM-yyyy") & "#"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("ItemCode", rstItem.Fields("ItemCode").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MasterCode1", vchData.MatCent))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MasterCode2", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("TargetMC", vchData.MatCent))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("TargetBin", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("BinCode", GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("ItemSrno", GrdSrno + 1))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Srno", msgSrNo))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MainQty", rstItem.Fields("MainQty").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("AltQty", rstItem.Fields("AltQty").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SubQty", rstItem.Fields("SubQty").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MainPrice", rstItem.Fields("MainPrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("AltPrice", rstItem.Fields("AltPrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SubPrice", rstItem.Fields("SubPrice").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MRP", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SalePrice1", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SalePrice2", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("SalePrice3", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Narration", "''"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para1", KP_StringValue(rstItem.Fields("Para1").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para2", KP_StringValue(rstItem.Fields("Para2").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para3", KP_StringValue(rstItem.Fields("Para3").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para4", KP_StringValue(rstItem.Fields("Para4").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Para5", KP_StringValue(rstItem.Fields("Para5").Value)))

            rowValesPara.Add(New NewGlobalConstant.Galaxy("ListPrice", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Discount", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Markup", 0))
            ' Amount and v1, v3 and v5 are copied as stored, so they keep whatever totals the
            ' source voucher held.
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Amount", rstItem.Fields("Amount").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("BCN", KP_StringValue(rstItem.Fields("BCN").Value)))
            ' HSNNo is written only by this routine; ParaFromQC leaves the column out of its
            ' INSERT.
            rowValesPara.Add(New NewGlobalConstant.Galaxy("HSNNo", KP_StringValue(rstItem.Fields("HSNNo").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("AutoBCN", 0))
            ' LotNo, BatchNo and TrackingID carry over from the source row, while the expiry and
            ' manufacture dates below still take the header date.
            rowValesPara.Add(New NewGlobalConstant.Galaxy("LotNo", KP_StringValue(rstItem.Fields("LotNo").Value)))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("Supplier", rstItem.Fields("Supplier").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v1", rstItem.Fields("v1").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v3", rstItem.Fields("v3").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v5", rstItem.Fields("v5").Value))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v2", 0))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("v4", 0))


            rowValesPara.Add(New NewGlobalConstant.Galaxy("ExpDated", "#" & Format(CType(vchData.VchDate, Date), "dd-MMM-yyyy") & "#"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("MfgDated", "#" & Format(CType(vchData.VchDate, Date), "dd-MMM-yyyy") & "#"))
            rowValesPara.Add(New NewGlobalConstant.Galaxy("BatchNo", KP_StringValue(rstItem.Fields("BatchNo").Value)))

            rowValesPara.Add(New NewGlobalConstant.Galaxy("TrackingID", KP_StringValue(rstItem.Fields("TrackingID").Value)))

            Dim SqlStr As String = ""

            SqlStr = ""
            SqlStr = " INSERT INTO VchItemParameterDetails  ("
            For jj As Integer = 0 To rowValesPara.Count - 1
                If jj > 0 Then SqlStr += ","
                SqlStr += rowValesPara(jj).ColumnName
            Next
            SqlStr += ") values ( "
            For jj As Integer = 0 To rowValesPara.Count - 1
                If jj > 0 Then SqlStr += ","
                SqlStr += rowValesPara(jj).ColumnValue
            Next
            SqlStr += " )"
            GlobalConstant.C_EQ.RunTmpSqlQueryExecute(SqlStr, 1)

            ' The grid row index is passed as GrdSrno, one less than the ItemSrno written into
            ' each row.
            loadGridChanges(GrdSrno, 0, False)
            Application.DoEvents()
            msgSrNo = msgSrNo + 1
            rstItem.MoveNext()

        Loop
    End Sub

    Private Sub txtJobProcess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtJobProcess.Load

    End Sub


    ''' <summary>
    ''' The description box is hidden as soon as it loses focus, so it is shown only while being
    ''' edited.
    ''' </summary>
    Private Sub txtDescription_Text_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtDescription.Text_LostFocus
        txtDescription.Visible = False
    End Sub

    Private Sub txtDescriptionConsumed_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtDescriptionConsumed.LostFocus
        txtDescriptionConsumed.Visible = False
    End Sub

    Private Sub txtDateNepali_Text_Change(sender As System.Object, e As System.EventArgs) Handles txtDateNepali.Text_Change

    End Sub

    ''' <summary>
    ''' Writes a barcode into the BCN cell of the grid's current row, shaped by the configured
    ''' BarcodeFormat. The length target is AutonumberWidth, counting the prefix.
    ''' </summary>
    Private Sub AutugenrateBCN(ByRef prefix As String, ByRef AutonumberWidth As Integer)
        ' Both random formats share the loop below. Any other format falls through to the
        ' sequential AutoNumber branch.
        If (ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = NewGlobalConstant.InvParamUDT.BarcodeFormat_defaultOptions.Custom_alphanumeric Or ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = NewGlobalConstant.InvParamUDT.BarcodeFormat_defaultOptions.System_Generated) Then
            Dim chars() As Char = "ABCDEFGHIJKLMNOPQRSTUVWXYZ0123456789".ToCharArray()
            Dim ints() As Char = "0123456789".ToCharArray()
            Dim random As New Random()
            Dim result = String.Empty

            ' The loop runs until the generated part fills the room left after the prefix, e.g.
            ' prefix "AB" with width 8 needs 6 characters. If the prefix already fills the width,
            ' nothing is generated and the cell gets the prefix alone.
            While result.Length < (AutonumberWidth - Len(prefix))
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = NewGlobalConstant.InvParamUDT.BarcodeFormat_defaultOptions.Custom_alphanumeric Then
                    ' In the alphanumeric mode each pass appends a character only half the time,
                    ' picked from 26 letters and 10 digits. The loop therefore runs a random
                    ' number of passes but still stops at the exact length.
                    If random.Next(0, 2) = 0 Then
                        result &= chars(random.Next(0, chars.Length))
                    End If
                End If
                If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeFormat = NewGlobalConstant.InvParamUDT.BarcodeFormat_defaultOptions.System_Generated Then
                    ' In the system-generated mode every pass appends one digit, so the loop runs
                    ' exactly width minus prefix length times.
                    result &= ints(random.Next(0, ints.Length))
                End If
            End While

            ' The random value is written only when the BCN column is visible. With the column
            ' hidden, the value is built and then discarded.
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = (prefix & result)

            End If
        Else
            Dim tmpPrefix As String
            ' The shared AutoNumber counter advances on every call in this branch, even when the
            ' BCN column is hidden and nothing is written.
            AutoNumber = AutoNumber + 1
            ' In VB an empty string also equals vbNullString, so both an empty and a Nothing
            ' prefix get "1".
            If prefix = vbNullString Then
                tmpPrefix = "1"
            Else
                tmpPrefix = prefix
            End If
            If KpGridW1.Grid.Columns(GrdTag_BCN).Visible = True Then
                ' For example, prefix "AB", width 8 and AutoNumber 42 give "AB000042". An empty
                ' prefix with width 6 and AutoNumber 7 gives "100007". PadLeft never truncates, so
                ' a counter with more digits than the room left makes a longer barcode. A prefix
                ' longer than the width leaves no room for padding, so the counter follows it unpadded.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = Trim(tmpPrefix & AutoNumber.ToString.PadLeft(Math.Max(0, AutonumberWidth - Len(tmpPrefix)), "0"))
            End If
        End If

        Application.DoEvents()
    End Sub

    Private Sub txtDescription_Load(sender As System.Object, e As System.EventArgs) Handles txtDescription.Load

    End Sub

    Private Sub cmdSave_ClientSizeChanged(sender As System.Object, e As System.EventArgs) Handles cmdSave.ClientSizeChanged


    End Sub

    Private Sub txtDateNepali_Text_Validate(sender As System.Object) Handles txtDateNepali.Text_Validate
    End Sub
    Private Sub txtDateNepali_Text_Valid(sender As Object, errString As String, InValidEntry As Boolean) Handles txtDateNepali.Text_Valid
        ' Once the date entry is accepted, the form reloads whatever depends on the header date
        ' through loadChanges with HeaderDate_ChangeIndex.
        loadChanges(HeaderDate_ChangeIndex)
    End Sub

    ''' <summary>
    ''' Before a date is accepted, this looks for existing tran1 entries in the current series
    ''' tmpSeriescode. It compares them against the value given by txtDateNepali.TextDateBefore and
    ''' warns the user if any are found.
    ''' </summary>
    Private Sub txtDateNepali_Text_Validvij(errString As String, InValidEntry As Boolean) Handles txtDateNepali.Text_Validvij
        Dim rstSeries As ADODB.Recordset

        rstSeries = New ADODB.Recordset

        ' The date is inserted through KP_DateQry, and the series code is pasted in as-is, so
        ' tmpSeriescode must hold a value the SQL can read directly.
        Dim strSQL As String = "Select * from tran1  where  SeriesCode = " & tmpSeriescode & " and Dated <=" & KP_DateQry(txtDateNepali.TextDateBefore, 0) & "  "
        rstSeries = GlobalConstant.C_EQ.RunSqlQueryReturn(strSQL, 1)
        ' Any matching row triggers the prompt. With no match the method does nothing.
        If rstSeries.RecordCount > 0 Then
            ' YesNoClick is reset before the dialog opens, so a dialog closed without a new value
            ' being set counts as 0.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Since it is a back entry. it may distrub your automatic voucher numbering. Do you want to Continue ?"
            frmMsgYesNo.ShowDialog(Me)
            ' Disposing the default instance after each use means the next access to frmMsgYesNo
            ' builds a fresh form.
            frmMsgYesNo.Dispose()

            ' The date box is shown and refocused whatever the user answered.
            txtDateNepali.Visible = True
            txtDateNepali.Focus()
            ' Answers 0 and 27 both lead to InValidEntry being set to False. Every other answer
            ' leaves it as it came in.
            If YesNoClick = 0 Or YesNoClick = 27 Then
                InValidEntry = False
            Else
            End If
        Else

        End If

    End Sub


End Class

' Builds the job card form's handlers: opening the item parameter dialog, filling the Process
' column of KpGridW1 from the database, showing the date in the other calendar, and saving. Save
' runs in two stages. cmdSave_Click validates, confirms and copies header fields and grid rows
' into the shared vchData. SaveTranInventry then hands vchData to SaveData.SaveInvVoucher on a
' background task. The modal dialogs report the user's choice through the shared YesNoClick field.
' Each caller resets it to 0 before showing a dialog and reads it afterwards.
Imports GALRAZO

Partial Public Class frmJobCardCreation
    Inherits System.Windows.Forms.Form

    Private Sub ShowParameter()
         
        ' Material centre 201 and bin 1395 are the same codes later assigned to MCCode and
        ' BinCode, so the label names match what the dialog is given.
        frmItemPurchaseParameter.lblItem.Text = "Item : " & txtItemToProduce.TextBox1.Text & _
                                                " ; Material Centre : " & C_MS.MasterCode2Name(201) & _
                                                 " ; Bin : " & C_MS.MasterCode2Name(1395)


        ' Exactly one branch always fires. If all three units are equal, only the main quantity is
        ' shown. If main differs but alt equals sub (e.g. Box, Pcs, Pcs), main and alt are shown.
        ' If alt differs from sub, all three are shown whatever main is.
        If lblMainQty.Text = lblAltQty.Text And lblMainQty.Text = lblSubQty.Text Then
            frmItemPurchaseParameter.lblOpnStk.Text = "Main Qty : " & txtMainQty.TextBox1.Text & " " & lblMainQty.Text

        ElseIf lblMainQty.Text <> lblAltQty.Text And lblAltQty.Text = lblSubQty.Text Then
            frmItemPurchaseParameter.lblOpnStk.Text = "Main Qty : " & txtMainQty.TextBox1.Text & " " & lblMainQty.Text & _
                                                                         " (" & txtAltQty.TextBox1.Text & " " & lblAltQty.Text & ")"

        ElseIf lblAltQty.Text <> lblSubQty.Text Then
            frmItemPurchaseParameter.lblOpnStk.Text = "Main Qty : " & txtMainQty.TextBox1.Text & " " & lblMainQty.Text & _
                                                                         " (" & txtAltQty.TextBox1.Text & " " & lblAltQty.Text & ")" & _
                                                                         " (" & txtSubQty.TextBox1.Text & " " & lblSubQty.Text & ") "
        End If
        ' Grid rows are 0-based but the dialog's serial number is 1-based, so row index 2 becomes
        ' ItemGridSrno 3.
        frmItemPurchaseParameter.ItemGridSrno = KpGridW1.Grid.CurrentRow.Index + 1
        frmItemPurchaseParameter.ItemCode = C_MS.MasterName2Code(txtItemToProduce.TextBox1.Text, 6, 0)
        frmItemPurchaseParameter.tmpMasterPurPrice = 0
        frmItemPurchaseParameter.tmpMasterMrp = 0
        frmItemPurchaseParameter.tmpMasterAltQty = Item_ConFAU
        frmItemPurchaseParameter.tmpMasterSubQty = Item_ConFSU
        frmItemPurchaseParameter.MainQty = txtMainQty.TextBox1.Text
        frmItemPurchaseParameter.AltQty = txtAltQty.TextBox1.Text
        frmItemPurchaseParameter.SubQty = txtSubQty.TextBox1.Text
        ' Reset before ShowDialog so that a value other than 0 afterwards can only have been set
        ' while the dialog was open.
        YesNoClick = 0
        frmItemPurchaseParameter.ItemOpnValue = txtMainQty.TextBox1.Text
        frmItemPurchaseParameter.MainUnit = lblMainQty.Text
        frmItemPurchaseParameter.AltUnit = lblAltQty.Text
        frmItemPurchaseParameter.SubUnit = lblSubQty.Text
        frmItemPurchaseParameter.ItemGrpCode = Item_Group
        frmItemPurchaseParameter.Dated = txtDateNepali.TextDateBefore
        frmItemPurchaseParameter.ManufDated = txtDateNepali.TextDateBefore
        frmItemPurchaseParameter.AltConfactorValue = Item_ConFAU
        frmItemPurchaseParameter.SubConFactorValue = Item_ConFSU
        frmItemPurchaseParameter.MCCode = 201
        frmItemPurchaseParameter.BinCode = 1395
        frmItemPurchaseParameter.tmpAltContype = Item_ConFTypeAU
        frmItemPurchaseParameter.tmpSubContype = Item_ConFTypeSU
        frmItemPurchaseParameter.tmpConFAU = Item_ConFAU
        frmItemPurchaseParameter.tmpConFSU = Item_ConFSU
        frmItemPurchaseParameter.VchMasterType = True
        frmItemPurchaseParameter.Vchtype = InventryVchtype
        vchData.Party = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
        frmItemPurchaseParameter.tmpVchCode = ModVchCode
        frmItemPurchaseParameter.SupplierCode = vchData.Party
        frmItemPurchaseParameter.PartyCode = vchData.Party
        frmItemPurchaseParameter.VchNo = txtVchNo.TextBox1.Text
        frmItemPurchaseParameter.MCSrno = 1
        frmItemPurchaseParameter.VchSalePriceOption = 0
        frmItemPurchaseParameter.tmpItemListPrice = 0
        frmItemPurchaseParameter.FormID = FormID
        frmItemPurchaseParameter.ShowDialog(Me)
        ' The dialog is disposed on both paths. The only difference is that the still-0 path also
        ' clears WaitAsyncEnterResponse.
        If YesNoClick = 0 Then
            frmItemPurchaseParameter.Dispose()
            WaitAsyncEnterResponse = False
            Exit Sub
        End If
        frmItemPurchaseParameter.Dispose()
    End Sub
    Private Sub txtEnableParameter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnableParameter.Load

    End Sub

    Private Sub txtEnableParameter_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEnableParameter.Text_KeyDown
        ' The dialog opens only on Enter when the field holds exactly "Y". Focus then moves to the
        ' first visible of txtBom, txtNarration, txtProcessbom, in that order.
        If e.KeyCode = Keys.Enter And txtEnableParameter.TextBox1.Text = "Y" Then
            Call ShowParameter()
            EnterKey_NotValid = False
            If txtBom.Visible = True Then
                txtBom.Focus()
            ElseIf txtNarration.Visible = True Then
                txtNarration.Focus()
            ElseIf txtProcessbom.Visible = True Then
                txtProcessbom.Focus()
            End If
        End If
    End Sub

    Private Sub txtType2_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Text_Validate

    End Sub


    Private Sub txtProcessbom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessbom.Load

    End Sub

    Private Sub cmdGetAllProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdGetAllProcess.Click
        ' Looks up the process BOM named in txtProcessbom and lists the names of its processes
        ' alphabetically.
        Dim SelectedProcessBOMMaster As MasterStuctures.udtMasterProcessBOM = LoadProcessBOMMaster(C_MS.MasterBOMName2Code(txtProcessbom.TextBox1.Text), "")
        Dim RS1 As New ADODB.Recordset
        RS1 = C_EQ.RunSqlQueryReturn("select name from master1 where code in(SELECT  processCode FROM ProcessBomMaster where MasterCode = " & SelectedProcessBOMMaster.MasterCode & " ) order by name")
        Dim r1 As Integer = 0
        Do While RS1.EOF = False

            ' Fills the Process column from row 0 downward, one row per name. The grid needs at
            ' least as many rows as there are names. Rows past the last name keep whatever they
            ' held.
            KpGridW1.Grid.Rows(r1).Cells(GrdTag_Process).Value = RS1.Fields("name").Value


            r1 = r1 + 1
            RS1.MoveNext()
        Loop
        KpGridW1.Focus()
    End Sub

    Private Sub LblCheckListDetail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LblCheckListDetail.Click
        Dim ReportList As New frmReportLst
        ReportList.NewMasterType = "Vchodehistory"
        ' Filters the report to the voucher currently being edited, identified by ModVchCode.
        ReportList.ReportFilters.Add(ModVchCode)
        ReportList.ShowDialog(Me)
        ReportList.Dispose()
    End Sub

    Private Sub txtProcessbom_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProcessbom.Text_GotFocus

        txtProcessbom.BringToFront()

    End Sub

    Private Sub txtParty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParty.Load

    End Sub

    Private Sub txtNarration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration.Load

    End Sub

    Private Sub txtNarration_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNarration.Text_GotFocus

        txtNarration.BringToFront()

    End Sub

    Private Async Sub txtNarration_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNarration.Text_KeyDown

        Await EnterKey_NarrationAwaiter(sender, e)

    End Sub

    Private Sub EnterKey_Narration()

        ' The optional fields dialog opens only when the series has optional fields.
        ' EnterKey_NotValid is held False while it is open and set True afterwards.
        If VchSer.OptFld > 0 Then
            EnterKey_NotValid = False
            frmVchOptFld.tmpVchtype = InventryVchtype
            frmVchOptFld.tmpVchDate = txtDateNepali.TextBox1.Text
            frmVchOptFld.tmpSeriescode = tmpSeriescode
            frmVchOptFld.ShowDialog(Me)
            EnterKey_NotValid = True
            Application.DoEvents()
            frmVchOptFld.Dispose()
            WaitAsyncEnterResponse = False
            Application.DoEvents()
            KpGridW1.Focus()
        End If
        ' Clears the wait flag on the path where no dialog was shown as well.
        WaitAsyncEnterResponse = False

    End Sub

    Private Sub txtBom_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBom.Load

    End Sub

    Private Sub txtItemToProduce_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItemToProduce.Text_GotFocus

        txtItemToProduce.BringToFront()

    End Sub

    Private Sub txtAltQty_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAltQty.Load

    End Sub

    Private Sub cmdPickProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPickProcess.Click
        Dim RS1 As New ADODB.Recordset
        Dim RS2 As New ADODB.Recordset
        ' Takes the single highest vchcode among tran2 rows of voucher type 42. Grouping by
        ' vchcode and ordering descending with top 1 picks the latest code.
        RS2 = C_EQ.RunSqlQueryReturn("SELECT top 1 vchcode from tran2 where vchtype = 42 group by vchcode  order by vchcode desc")
        If RS2.EOF = False AndAlso IsDBNull(RS2.Fields("vchcode").Value) = False Then
            ' Reads that voucher's lines in srno order and turns each mastercode1 into its master
            ' name. These names are copied into the Process column as in cmdGetAllProcess_Click.
            RS1 = C_EQ.RunSqlQueryReturn("SELECT (select name from master1 where code=tran2.mastercode1) as nm FROM tran2 where  vchcode = " & RS2.Fields("vchcode").Value & " order by srno ")
            Dim r1 As Integer = 0
            Do While RS1.EOF = False

                KpGridW1.Grid.Rows(r1).Cells(GrdTag_Process).Value = RS1.Fields("nm").Value


                r1 = r1 + 1
                RS1.MoveNext()
            Loop
            KpGridW1.Focus()

        Else
            ' When no such voucher exists, or its code is null, the grid is left unchanged and
            ' only a message is shown.
            YesNoClick = 0

            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "No Voucher Found. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

    End Sub

    Private Sub txtVchNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVchNo.Load

    End Sub

    Private Sub txtDateNepali_Text_Valid(ByVal sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateNepali.Text_Valid
        ' The label shows the date in the other calendar from the one typed. A company with the
        ' Nepali date type sees the Roman text, and any other sees the Nepali text. Non-Nepali
        ' companies get no label.
        If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany = True Then
            lblNepaliDate.Visible = True
            If NewGlobalConstant.CompanyInfoIxdatix.CompanyDateType = NewGlobalConstant.CompanyDateType_NepaliDate Then
                lblNepaliDate.Text = "(" & txtDateNepali.RomanDateText & ")"
            Else
                lblNepaliDate.Text = "(" & txtDateNepali.NepaliDateText & ")"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes back what Modify reads: the header fields into vchData and each process row as a
    ''' line, then saves through SaveTranInventry.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If Trim(txtVchNo.TextBox1.Text) = "" Or C_MS.MasterName2Code(txtItemToProduce.TextBox1.Text, 6, 0) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = IIf(Trim(txtVchNo.TextBox1.Text) = "", "Job Card Number is Blank.", "Invalid Item Name")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Save ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to save the voucher?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Then Exit Sub
        cmdSave.Enabled = False
        vchData.VchCode = ModVchCode
        vchData.VchType = InventryVchtype
        vchData.SeriesCode = tmpSeriescode
        vchData.VchDate = txtDateNepali.TextDateBefore
        ' Right-aligns the number in a 20-character field, so "15" is stored as 18 spaces followed
        ' by "15".
        vchData.Vchno = txtVchNo.TextBox1.Text.PadLeft(20, " ")
        vchData.Party = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
        vchData.MatCent = C_MS.MasterName2Code(txtBom.TextBox1.Text, 15, 0)
        vchData.SalePurType = C_MS.MasterName2Code(txtProcessbom.TextBox1.Text, 208, 0)
        vchData.Narr1 = txtNarration.TextBox1.Text
        ' Stores the position of the type text in this list, so "Against Job Order" gives 2. Text
        ' not in the list gives -1.
        vchData.TenderCash = Array.IndexOf(New String() {"Direct", "Against Order", "Against Job Order", "Against Job Work In"}, txtType2.TextBox1.Text)
        vchData.CashReturn = C_MS.MasterName2Code(txtItemToProduce.TextBox1.Text, 6, 0)
        vchData.udtSalesman.CommissionAmt1 = Val(txtMainQty.TextBox1.Text)
        vchData.udtSalesman.CommissionAmt2 = Val(txtAltQty.TextBox1.Text)
        vchData.udtSalesman.CommissionAmt3 = Val(txtSubQty.TextBox1.Text)
        vchData.udtSalesman.SpecifySalesman1 = MasterYesNo2TrueFalse(txtEnableParameter.TextBox1.Text)
        vchData.udtSalesman.Mode1 = C_MS.MasterName2Code(lblMainQty.Text, 8, 0)
        vchData.STPTSaleAccount = C_MS.MasterName2Code(lblAltQty.Text, 8, 0)
        vchData.CashCreditOption = C_MS.MasterName2Code(lblSubQty.Text, 8, 0)
        vchData.T3 = txtTrackID.TextBox1.Text
        ' Allocates 100 slots, indices 0 to 99, when none exist. The loop then writes at most 100
        ' rows. An existing smaller array, e.g. UBound 49, limits it to rows 0 to 49. The grid
        ' must have at least that many rows.
        If vchData.GridInfo Is Nothing Then ReDim vchData.GridInfo(99)
        For i As Integer = 0 To Math.Min(99, UBound(vchData.GridInfo))
            ' Concatenating "" turns a cell whose Value is Nothing into an empty string before the
            ' name lookup.
            vchData.GridInfo(i).ItemCode = C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Process).Value & "", 206, 0)
        Next
        ' SaveTranInventry is an Async Sub. Control comes back here as soon as its background task
        ' starts, and the next line then closes the form when ModVchCode is positive or re-enables
        ' Save otherwise.
        SaveTranInventry()
        If ModVchCode > 0 Then Me.Close() Else cmdSave.Enabled = True
    End Sub

    Private Async Sub SaveTranInventry()

        vchData.UserName = CurrentUser
        ' The Progress object is created on the UI thread, so each report from the background save
        ' updates the progress bar on that thread.
        Dim progree As New Progress(Of Integer)(Sub(x) KpBackScreen1.ProgBar.Value = x)


        ' The save runs off the UI thread. The voucher code it returns is stored in
        ' SaveAfterVchcode.
        Await Task.Run(Sub()
                           Dim vchdate_roman As Date = NewGlobalConstant.CompanyInfoIxdatix.BooksFrom_Roman
                           SaveAfterVchcode = SaveData.SaveInvVoucher(vchData, InventryVchtype, progree,
                                                                      vchData.VchCode, FormID, vchdate_roman, False, False)
                       End Sub)
    End Sub

End Class

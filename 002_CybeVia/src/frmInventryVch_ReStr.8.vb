' Partial form code for an inventory voucher screen that handles its picture boxes, copies changed
' header fields into vchData, lists series side-way details and unhides grid columns for setup. A
' right-click on the account or item picture picks a file, and a double-click hands the shown
' image and its path to frmImageView. loadChanges copies one header field per call, so callers
' make one call per changed field, and each call also resets the tax display controls. PrvBill
' reads the side-way rows of tmpSeriescode for the voucher date and fills ListPrvBill with caption
' and value pairs.
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"

#End Region

#Region "Accimage"
    ''' <summary>
    ''' Only a right click opens the picker. The chosen file is shown in AccImage and PictureBox1.
    ''' </summary>
    Private Sub AccImage_MouseClick(sender As Object, e As MouseEventArgs) Handles AccImage.MouseClick
        ' Left and middle clicks fall through and do nothing.
        If e.Button = MouseButtons.Right Then
            Dim openFileDialog1 As New OpenFileDialog
            With openFileDialog1
                .Title = "Choose a Profile Photo"
                .InitialDirectory = Environment.ExpandEnvironmentVariables("%USERPROFILE%\My Documents\Downloads")
                .Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
                .FilterIndex = 2
                .RestoreDirectory = True
            End With
            If openFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                AccImage.Load(openFileDialog1.FileName)
                PictureBox1.ImageLocation = openFileDialog1.FileName

                ' YesNoClick is cleared before the prompt so the image is saved only if it is 1
                ' after the dialog closes; a 1 left from an earlier prompt would otherwise save
                ' without asking.
                YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Image Save !"
                frmMsgYesNo.lblMsg.Text = "Do you want to Save Image in Master ?"
                frmMsgYesNo.ShowDialog(Me)
                ' Disposing the default instance means the next reference builds a new
                ' frmMsgYesNo, so the title, message and focus set here don't carry over.
                frmMsgYesNo.Dispose()
                If YesNoClick = 1 Then
                    ' The file is named after the party text, so a second save for the same party
                    ' replaces the earlier picture.
                    AccImage.Image.Save(ConfAcctVij.ImgAccFolder & "\" & Me.txtParty.TextBox1.Text & ".jpg")
                End If
            End If
        End If
    End Sub

    Private Sub AccImage_DoubleClick(sender As Object, e As EventArgs) Handles AccImage.DoubleClick
        ' AccImage.Load sets ImageLocation, so after a right-click pick the viewer receives the
        ' chosen path as well as the image.
        frmImageView.ImageView.Image = AccImage.Image
        frmImageView.tmpImagePath = AccImage.ImageLocation
        ' The viewer is shown modally and then disposed, so each double-click opens a fresh
        ' frmImageView.
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub
#End Region
#Region "ItemImage"


    Private Sub ItemImage_DoubleClick(sender As Object, e As EventArgs) Handles ItemImage.DoubleClick
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    ''' <summary>
    ''' As in frmInventryVch: right-click picks a picture for the current row's item and keeps it as
    ''' ImgItmFolder\item name.jpg, the file the voucher loaders show in ItemImage.
    ''' </summary>
    Private Sub ItemImage_MouseClick(sender As Object, e As MouseEventArgs) Handles ItemImage.MouseClick
        If e.Button <> Windows.Forms.MouseButtons.Right OrElse KpGridW1.Grid.CurrentRow Is Nothing Then Exit Sub
        ' Appending "" turns an empty or missing cell into an empty string, so such a row stops at
        ' the next check instead of failing.
        Dim ItemName As String = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ""
        If ItemName = "" Then Exit Sub
        Dim Dlg As New OpenFileDialog()
        Dlg.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        If Dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' The bytes are copied unchanged, so a PNG that is picked keeps PNG content under the .jpg
        ' name.
        FileCopy(Dlg.FileName, GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemName & ".jpg")
        ' Pointing ImageLocation at the copy makes the box show the stored file rather than the
        ' picked one.
        ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemName & ".jpg"
    End Sub

#End Region

    Private Sub loadChanges(ByVal HeaderIndex As Integer)
        ' Any error, such as CDbl on a non-numeric total label, jumps to err1 and ends the sub,
        ' keeping whatever fields were already set.
        On Error GoTo err1
        With vchData
            .VchType = InventryVchtype
            .VchWiseMC = Me.txtMatCent.Visible
            ' The tax panel is shown when the sale type is visible and the IGST total is hidden.
            ' When the sale type is hidden, the tax controls are hidden and the totals read "N.A".
            ' When both are visible, nothing here changes.
            If Me.txtSaleType.Visible = True And Me.lblTotalsIGST.Visible = False Then
                loadListGstDetails()
                Me.TaxList.Visible = True
                Me.lblTotalTaxSummary.Visible = True
                Me.lblTotals.Text = "Totals"
                Me.KpBackScreen1.lbl_Short21.Visible = True

                If NewGlobalConstant.CompanyInfoIxdatix.NepaliCompany Then
                    Me.lblTotalsSGST.Visible = False
                End If
            Else
                If Me.txtSaleType.Visible = False Then
                    Me.KpBackScreen1.lbl_Short21.Visible = False
                    Me.cmdTaxF4.Visible = False
                    Me.TaxList.Visible = False
                    Me.lblTotalsSGST.Visible = False
                    Me.lblTotalsIGST.Visible = False
                    Me.lblTotalTaxSummary.Visible = False
                    Me.lblTotals.Text = "N.A"
                End If
            End If

            If HeaderIndex = HeaderSeries_ChangeIndex Then
                .SeriesCode = tmpSeriescode
            End If
            If HeaderIndex = HeaderDate_ChangeIndex Then
                ' Setting the voucher date also sets the dual date to the same value, so a later
                ' HeaderDualDate call is needed for it to differ.
                .VchDate = Me.txtDateNepali.TextDateBefore
                .VchDualDate = .VchDate
            End If
            If HeaderIndex = HeaderJobWorkDate_ChangeIndex Then
                .JobworkDate = Me.txtJobDueDate2.TextDateBefore
            End If
            If HeaderIndex = HeaderDualDate_ChangeIndex Then .VchDualDate = tmpDualDate
            If HeaderIndex = HeaderVchNo_ChangeIndex Then
                .Vchno = Me.txtVchNo.TextBox1.Text
                ' Left padding to 20 characters turns "A12" into 17 spaces followed by "A12". A
                ' number already longer than 20 is left as it is.
                .Vchno = .Vchno.PadLeft(20, " "c)
            End If
            If HeaderIndex = HeaderNarration1_ChangeIndex Then .Narr1 = Me.txtNarration1.TextBox1.Text
            If HeaderIndex = HeaderNarration2_ChangeIndex Then .Narr2 = Me.txtNarration2.TextBox1.Text
            If HeaderIndex = HeaderVchAmount_ChangeIndex Then
                .VchAmt = CDbl(Me.lblAmt.Text)
            End If
            If HeaderIndex = HeaderVchNetAmount_ChangeIndex Then
                .VchNetAmt = CDbl(Me.lblNetTotal.Text)
            End If
            ' The party and material centre are stored as codes looked up from the names typed in
            ' the boxes.
            If HeaderIndex = HeaderParty_ChangeIndex Then .Party = C_MS.MasterName2Code(Me.txtParty.TextBox1.Text, 2, 0)
            If HeaderIndex = HeaderMatCentre_ChangeIndex Then .MatCent = C_MS.MasterName2Code(Me.txtMatCent.TextBox1.Text, 11, 0)
            ' The voucher type chooses which master group the sale or purchase type name is looked
            ' up in. Types in neither list leave SalePurType unchanged.
            If InventryVchtype = 9 Or InventryVchtype = 11 Or _
               InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 40 Or InventryVchtype = 41 Or _
            InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or _
             InventryVchtype = 31 Or InventryVchtype = 26 Or InventryVchtype = 3 Then
                If HeaderIndex = HeaderSalePurType_ChangeIndex Then .SalePurType = C_MS.MasterName2Code(Me.txtSaleType.TextBox1.Text, 13, 0)
            ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or _
            InventryVchtype = 39 Or InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then
                If HeaderIndex = HeaderSalePurType_ChangeIndex Then .SalePurType = C_MS.MasterName2Code(Me.txtSaleType.TextBox1.Text, 14, 0)
            End If
            ' This runs on every call whatever the index: -1 becomes 1, and any other value is
            ' kept.
            If .CashCreditOption = -1 Then .CashCreditOption = 1
            If HeaderIndex = HeaderRCM_ChangeIndex Then .RCMUnreg = txtReverseCharge.TextBox1.Text
            If HeaderIndex = HeaderCurrencyCode_ChangeIndex Then .CurrencyCode = tmpCurrencyCode
            If HeaderIndex = HeaderCurrencyRate_ChangeIndex Then .CurrencyRate = tmpCurrencyConRate

        End With
        Exit Sub
err1:
    End Sub

    Private Sub PrvBill()
        ' The columns are cleared and rebuilt on each call, so repeated calls never stack extra
        ' columns.
        If VchSer.ShowSideWayPreBill = False Then Exit Sub
        Dim vAr(2) As String
        Dim RsSide As New ADODB.Recordset
        ListPrvBill.Items.Clear()
        ListPrvBill.Columns.Clear()
        ListPrvBill.Refresh()
        ListPrvBill.Columns.Add("Particular", 100, HorizontalAlignment.Left)
        ListPrvBill.Columns.Add("Value", 400, HorizontalAlignment.Left)
        ListPrvBill.View = View.Details
        ListPrvBill.GridLines = True
        ListPrvBill.FullRowSelect = True
        Dim qrystr As String, vval As String

        ' Only rows with sidewaytype 0 are read, in srno order.
        qrystr = "select particular,caption from seriessideways where code=" & tmpSeriescode & " and sidewaytype=0 order by srno "

        RsSide = C_EQ.RunSqlQueryReturn(qrystr, 1)
        ' The voucher code is looked up once, so every row's Tag holds the same value.
        vval = C_MissInfo.LoadMissInfo("Voucher_Code", 0, 0, 0, ModVchCode, tmpSeriescode, CDate(SetDateString_2_QryDDMM(Me.txtDateNepali.TextBox1.Text)), "")
        Do While Not RsSide.EOF
            vAr(0) = ""
            vAr(1) = ""
            vAr(0) = RsSide.Fields("caption").Value
            ' Each row's particular is passed as the field to load, with the same module code,
            ' series and voucher date as the tag lookup.
            vAr(1) = C_MissInfo.LoadMissInfo(RsSide.Fields("particular").Value, 0, 0, 0, ModVchCode, tmpSeriescode, CDate(SetDateString_2_QryDDMM(Me.txtDateNepali.TextBox1.Text)), "")
            Dim itmX As New ListViewItem(vAr)
            itmX.Tag = vval
            ListPrvBill.Items.Add(itmX)
            RsSide.MoveNext()
        Loop
        RsSide.Close()
        Exit Sub
    End Sub
#Region "Setup Option"
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Every column is shown at width 300, and its tag, name and index are written into rows 5,
        ' 6 and 7. The grid therefore needs at least eight rows.
        For kc2 As Integer = 0 To Me.KpGridW1.Grid.ColumnCount - 1
            Me.KpGridW1.Grid.Columns(kc2).Visible = True
            Me.KpGridW1.Grid.Columns(kc2).Width = 300
            Me.KpGridW1.Grid.Rows(5).Cells(kc2).Value = Me.KpGridW1.Grid.Columns(kc2).Tag
            Me.KpGridW1.Grid.Rows(6).Cells(kc2).Value = Me.KpGridW1.Grid.Columns(kc2).Name
            Me.KpGridW1.Grid.Rows(7).Cells(kc2).Value = kc2


        Next
        For kc2 As Integer = 0 To Me.KpGridW2.Grid.ColumnCount - 1
            Me.KpGridW2.Grid.Columns(kc2).Visible = True
            ' Columns narrower than 300 are set to 100 and wider ones are kept. For example, 80
            ' and 150 both become 100, while 350 stays 350.
            If Me.KpGridW2.Grid.Columns(kc2).Width < 300 Then
                Me.KpGridW2.Grid.Columns(kc2).Width = 100
            End If
        Next
    End Sub
#End Region

End Class

' Shows an item picture and a price hint for the current row of the packing parameter grid. A grid
' click or a cell leave takes the barcode from the BCN cell when it is visible, else from the
' manual barcode cell. It then shows "<barcode>.jpg" from the configured barcode image folder,
' using the resource picture when the value is empty or the file can't be read. A right-click on
' the picture lets the user pick a file; its load completion saves it under the same barcode name,
' so later row selections find it. A cell leave also reads the row's five parameter values and
' shows the prices of the newest matching item parameter record. The date control's "Error_1"
' validation sets a flag and shows a message.
Partial Public Class frmPackingParameter
    Inherits System.Windows.Forms.Form

    Private Sub txtParaOpen_Validated(sender As Object, e As System.EventArgs) Handles txtParaOpen.Validated
    End Sub

    Private Sub ItemImage_Click(sender As Object, e As System.EventArgs) Handles ItemImage.Click
    End Sub

    Private Sub ItemImage_DoubleClick(sender As Object, e As System.EventArgs) Handles ItemImage.DoubleClick
        ' Both the picture and its location go to the viewer, which then runs modally with this
        ' form as owner.
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        ' Disposing the default instance after it closes makes the next use of frmImageView start
        ' with a fresh form.
        frmImageView.Dispose()
    End Sub

    ''' <summary>
    ''' Copies a loaded picture into the barcode image folder as "&lt;barcode&gt;.jpg". It uses the
    ''' same cell choice as LoadBCNImage (the BCN cell when visible, else the manual one), so the
    ''' saved file is found again under that name. A file that failed to load is not copied.
    ''' </summary>
    Private Sub ItemImage_LoadCompleted(sender As Object, e As System.ComponentModel.AsyncCompletedEventArgs) Handles ItemImage.LoadCompleted
        If e.Error IsNot Nothing Then Exit Sub
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
            ' For example, with image folder "D:\Img" and barcode 1001 in the visible BCN cell,
            ' the picture is written to "D:\Img\1001.jpg", replacing any file already there.
            ItemImage.Image.Save(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
        Else
            ItemImage.Image.Save(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
        End If
    End Sub
    ''' <summary>
    ''' Does nothing when barcode images are not maintained, so the current picture stays. The same
    ''' cell choice and fallback logic also appears in KpGridW1_MouseClick and at the end of
    ''' KpGridW1_RowCol_CellLeave.
    ''' </summary>
    Private Sub LoadBCNImage()
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ' A row without a barcode shows the default resource picture rather than looking
                ' for a file.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    ' Image.FromFile throws for a missing or unreadable file, and the catch turns
                    ' that into the default picture instead of an error.
                    Try
                        ' ShowImageFile shows a copy of the picture, so the file is not kept open
                        ' while ItemImage holds it.
                        ShowImageFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ShowImageFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
    End Sub
    ' Shows a copy of the picture in the file, so the file is not kept open, and disposes the
    ' picture it replaces.
    Private Sub ShowImageFile(ByVal path As String)
        ' The old picture is kept aside until the new one is in place. If FromFile throws, the
        ' control still shows the old picture and it is not disposed.
        Dim oldImage As Image = ItemImage.Image
        Using img As Image = Image.FromFile(path)
            ' The Bitmap copy lets the Using block release the file while the control keeps the
            ' copy.
            ItemImage.Image = New Bitmap(img)
        End Using
        ' The old picture is disposed only after the control has stopped showing it, so the
        ' control never draws a disposed image.
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub
    Private Sub ItemImage_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles ItemImage.MouseClick
        ' Only a right-click opens the file dialog, but every click ends by moving focus back to
        ' the grid.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ItemImage.Focus()
            Dim fDialog As New OpenFileDialog()
            fDialog.Title = "Choose a Profile Photo"
            fDialog.InitialDirectory = Environment.ExpandEnvironmentVariables("%USERPROFILE%\My Documents\Downloads")
            fDialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            fDialog.FilterIndex = 2
            fDialog.RestoreDirectory = True
            If fDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Setting ImageLocation starts the load that ItemImage_LoadCompleted handles; that
                ' handler copies the picked file into the barcode image folder.
                ItemImage.ImageLocation = fDialog.FileName
            End If
        End If
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Refreshes the picture for the row under the click with the same rules as LoadBCNImage.
    ''' </summary>
    Private Sub KpGridW1_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles KpGridW1.MouseClick
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ShowImageFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ShowImageFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
    End Sub

    Private Sub KpGridW1_RowCol_CellLeave(sender As Object, e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        Dim Param(5) As String
        Dim k As Integer
        ' Until firstActive is set, leaving a cell does nothing, so no query or image lookup runs.
        If firstActive = False Then
            Exit Sub
        End If
        ' With no rows there is no current row, and a single-column grid has no parameter cells to
        ' read.
        If KpGridW1.Grid.RowCount = 0 Or KpGridW1.Grid.ColumnCount = 1 Then Exit Sub
        ' The parameter configuration is reloaded on every cell leave; SrNo sets how many of the
        ' five parameter cells are read.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' Example: with SrNo = 2, Predefine1 = 1 and Predefine2 = 0, Param(0) becomes the fixed
        ' prefix plus the code that MasterParaName2Code returns for the Param1 cell text. Param(1)
        ' is the raw Param2 text, and Param(2) to Param(4) stay Nothing.
        For k = 0 To ConfigParam.SrNo - 1
            If k = 0 And ConfigParam.Predefine1 = 1 Then
                Param(k) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value), 1, 0, ItemGrpCode)
            ElseIf k = 1 And ConfigParam.Predefine2 = 1 Then
                Param(k) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value), 2, 0, ItemGrpCode)
            ElseIf k = 2 And ConfigParam.Predefine3 = 1 Then
                Param(k) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value), 3, 0, ItemGrpCode)
            ElseIf k = 3 And ConfigParam.Predefine4 = 1 Then
                Param(k) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value), 4, 0, ItemGrpCode)
            ElseIf k = 4 And ConfigParam.Predefine5 = 1 Then
                Param(k) = "@#@#@#" & C_MS.MasterParaName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value), 5, 0, ItemGrpCode)
            Else
                ' Parameters that are not predefined are compared by their cell text as typed.
                If k = 0 Then
                    Param(k) = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value)

                ElseIf k = 1 Then
                    Param(k) = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value)

                ElseIf k = 2 Then
                    Param(k) = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value)
                ElseIf k = 3 Then
                    Param(k) = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value)

                ElseIf k = 4 Then
                    Param(k) = CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value)
                End If
            End If
        Next
        ' The label is cleared first, so it stays blank when no earlier record matches.
        lblLastMRP.Text = ""
        Dim RsParameterLastMRP As New ADODB.Recordset
        ' Takes the newest matching row of this item for voucher types 0 and 2. The ordering is by
        ' date, then voucher code, then serial number, all descending.
        Dim sqlStr As String = "select top 1 para1,para2,para3,para4,para5,saleprice1,saleprice2,saleprice3,v4 from itemparameterdetails where itemcode=" & ItemCode & " and vchtype in (0,2)  "
        ' Single quotes are doubled so names containing an apostrophe stay inside the SQL string.
        ' Unused slots are Nothing, which VB's Replace and concatenation turn into an empty
        ' string, so they must match ''.
        sqlStr &= " and para1='" & Replace(Param(0), "'", "''") & "' "
        sqlStr &= " and para2='" & Replace(Param(1), "'", "''") & "' "
        sqlStr &= " and para3='" & Replace(Param(2), "'", "''") & "' "
        sqlStr &= " and para4='" & Replace(Param(3), "'", "''") & "' "
        sqlStr &= " and para5='" & Replace(Param(4), "'", "''") & "' "
        sqlStr &= " order by dated desc,vchcode  desc,srno  desc"
        RsParameterLastMRP = C_EQ.RunSqlQueryReturn(sqlStr, 1)
        If RsParameterLastMRP.RecordCount > 0 Then
            If ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                ' NumberofPriceFld 1, 2 or 3 shows that many sale prices; any other value shows
                ' none.
                If ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    lblLastMRP.Text = "Sale Price 1 : " & KPCurrencyFormat(CDbl(RsParameterLastMRP.Fields("saleprice1").Value), 2)
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    lblLastMRP.Text = "Sale Price 1 : " & KPCurrencyFormat(CDbl(RsParameterLastMRP.Fields("saleprice1").Value), 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 2 : " & KPCurrencyFormat(CDbl(RsParameterLastMRP.Fields("saleprice2").Value), 2)
                ElseIf ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    lblLastMRP.Text = "Sale Price 1 : " & KPCurrencyFormat(CDbl(RsParameterLastMRP.Fields("saleprice1").Value), 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 2 : " & KPCurrencyFormat(CDbl(RsParameterLastMRP.Fields("saleprice2").Value), 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 3 : " & KPCurrencyFormat(CDbl(RsParameterLastMRP.Fields("saleprice3").Value), 2)
                End If
            End If
            ' The purchase price comes from column v4; a null value is shown as 0 instead of
            ' failing in CDbl.
            If ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
                If IsDBNull(RsParameterLastMRP.Fields("v4").Value) = False Then
                    lblLastMRP.Text = lblLastMRP.Text & " ; Purchase Price : " & KPCurrencyFormat(CDbl(RsParameterLastMRP.Fields("v4").Value), 2)
                Else
                    lblLastMRP.Text = lblLastMRP.Text & " ; Purchase Price : " & KPCurrencyFormat(0, 2)
                End If
            End If

        End If
        ' The picture is refreshed for the new current row with the same rules as LoadBCNImage.
        If ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ShowImageFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ShowImageFile(ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If

    End Sub


#Region "Declaration "


    Private Sub txtName_Load(sender As Object, e As System.EventArgs) Handles txtName.Load

    End Sub

    Private Sub txtDate_Load(sender As Object, e As System.EventArgs) Handles txtDate.Load

    End Sub

    Private Sub txtDate_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDate.Text_Validvij
        ' Only the "Error_1" invalid result shows the message; every other result, valid or not,
        ' sets vvalidDate to False.
        If InValidEntry = True And errString = "Error_1" Then
            ' YesNoClick is reset to 0 before the message box opens.
            YesNoClick = 0
            vvalidDate = True
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' The date shown is the control's TextDateEnd in day-month-year form.
            frmMsgOk.lblMsg.Text = "Manufacturing date can't be greater than first date of current fy. " & Format(txtDate.TextDateEnd, "dd-MM-yyyy")
            frmMsgOk.ShowDialog(Me)
            ' The message form is disposed after it closes, so the next use of frmMsgOk starts
            ' with a fresh instance.
            frmMsgOk.Dispose()
        Else
            vvalidDate = False
        End If
    End Sub


#End Region
End Class

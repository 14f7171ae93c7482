' Handles the party and item picture boxes, copies single header edits into vchData, lists the
' series' side-way bill details, and lays out grid columns. A right-click loads a picture into a
' box and may store it in the account or item image folder. A double-click shows the picture in
' frmImageView. loadChanges updates only the vchData field that matches the header index it is
' given. PrvBill runs one query and one lookup per row into ListPrvBill.
Imports System.Drawing.Text
Imports System.Runtime.InteropServices
Imports GALRAZO

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form



    Private Sub AccImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles AccImage.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' Runs only on a right-click, so left clicks and double-clicks still reach the other
            ' handlers.
            Dim openFileDialog As New OpenFileDialog
            openFileDialog.Title = "Choose a Profile Photo"
            openFileDialog.InitialDirectory = Environment.ExpandEnvironmentVariables("%USERPROFILE%\My Documents\Downloads")
            openFileDialog.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            openFileDialog.FilterIndex = 2
            openFileDialog.RestoreDirectory = True
            If openFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                'This will load the image into the PictureBox1.
                AccImage.Load(openFileDialog.FileName)
                ' PictureBox1 gets the same path, so both boxes point to the chosen file.
                PictureBox1.ImageLocation = openFileDialog.FileName
                ' Reset to 0 before the prompt so a value left from an earlier prompt cannot
                ' trigger the save. Only a value of 1 after the dialog saves the file.
                CompInfo.YesNoClick = 0
                frmMsgYesNo.tmpfocusNo = True
                frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
                frmMsgYesNo.lblTitle.Text = "Image Save !"
                frmMsgYesNo.lblMsg.Text = "Do you want to Save Image in Master ?"
                frmMsgYesNo.ShowDialog(Me)
                ' Disposing the default instance means the next use of frmMsgYesNo builds a fresh
                ' form.
                frmMsgYesNo.Dispose()
                If CompInfo.YesNoClick = 1 Then
                    ' The file is named after the party text as partyname.jpg, whatever the chosen
                    ' file's format. A later save for the same party uses the same path.
                    AccImage.Image.Save(ConfAcctVij.ImgAccFolder & "\" & txtParty.TextBox1.Text & ".jpg")
                Else
                End If
            Else
            End If
        End If

    End Sub
    Private Sub AccImage_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles AccImage.DoubleClick
        ' The image and its path are passed together, so the viewer has both the bitmap and where
        ' it came from.
        frmImageView.ImageView.Image = AccImage.Image
        frmImageView.tmpImagePath = AccImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub
    Private Sub ItemImage_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ItemImage.DoubleClick
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    ''' <summary>
    ''' Right-click picks a picture for the current row's item and keeps it as ImgItmFolder\item
    ''' name.jpg, the file the voucher loaders show in ItemImage.
    ''' </summary>
    Private Sub ItemImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemImage.MouseClick
        If e.Button <> Windows.Forms.MouseButtons.Right OrElse KpGridW1.Grid.CurrentRow Is Nothing Then Exit Sub
        ' Appending "" turns a Nothing cell value into "", so the next check exits on an empty
        ' item cell.
        Dim ItemName As String = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ItmName).Value & ""
        If ItemName = "" Then Exit Sub
        Dim Dlg As New OpenFileDialog()
        Dlg.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
        If Dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        ' The bytes are copied unchanged, so a PNG or BMP is still stored under the .jpg name the
        ' loaders look for.
        FileCopy(Dlg.FileName, GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemName & ".jpg")
        ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & ItemName & ".jpg"
    End Sub


    ''' <summary>
    ''' Called with one header index at a time. Each If compares that index with one header
    ''' constant, so normally a single vchData field is refreshed per call. Any runtime error, such
    ''' as CDbl on a non-numeric label, jumps to the label and exits silently, keeping whatever was
    ''' assigned before the error.
    ''' </summary>
    Private Sub loadChanges(HeaderIndex As Integer)
        On Error GoTo loadChanges
        vchData.VchType = InventryVchtype
        vchData.VchWiseMC = txtMatCent.Visible

        If HeaderIndex = HeaderSeries_ChangeIndex Then

            vchData.SeriesCode = tmpSeriescode
        End If
        If HeaderIndex = HeaderDate_ChangeIndex Then
            vchData.VchDate = txtDateNepali.TextDateBefore
            ' A date change also resets the dual date to the same value. A dual-date change copies
            ' tmpDualDate over it afterwards.
            vchData.VchDualDate = vchData.VchDate
        End If
        If HeaderIndex = HeaderJobWorkDate_ChangeIndex Then
            vchData.JobworkDate = txtJobDueDate2.TextDateBefore
        End If
        If HeaderIndex = HeaderDualDate_ChangeIndex Then
            vchData.VchDualDate = tmpDualDate
        End If

        If HeaderIndex = HeaderVchNo_ChangeIndex Then
            vchData.Vchno = txtVchNo.TextBox1.Text
            ' Right-aligns the number in a 20-character field: "123" becomes 17 spaces followed by
            ' "123". Longer text is left as is.
            vchData.Vchno = vchData.Vchno.PadLeft(20, Chr(32))

        End If

        If HeaderIndex = HeaderNarration1_ChangeIndex Then
            vchData.Narr1 = txtNarration1.TextBox1.Text

        End If
        If HeaderIndex = HeaderNarration2_ChangeIndex Then
            vchData.Narr2 = txtNarration2.TextBox1.Text

        End If

        If HeaderIndex = HeaderVchAmount_ChangeIndex Then
            vchData.VchAmt = CDbl(lblAmt.Text)

        End If
        If HeaderIndex = HeaderVchNetAmount_ChangeIndex Then
            vchData.VchNetAmt = CDbl(lblNetTotal.Text)

        End If
        If HeaderIndex = HeaderParty_ChangeIndex Then
            ' Name-to-code lookups use the second argument to choose the master kind: 2 for the
            ' party and 11 for the material centre.
            vchData.Party = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
        End If

        If HeaderIndex = HeaderMatCentre_ChangeIndex Then
            vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
        End If

        ' Which voucher types appear in this list decides whether the sale/purchase type is looked
        ' up with kind 13 here or kind 14 in the ElseIf. Types in neither list leave SalePurType
        ' untouched.
        If InventryVchtype = 9 Or InventryVchtype = 11 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 40 Or InventryVchtype = 41 Or
            InventryVchtype = 31 Or InventryVchtype = 12 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Or InventryVchtype = 31 Or
            InventryVchtype = 26 Or InventryVchtype = 3 Then
            If HeaderIndex = HeaderSalePurType_ChangeIndex Then
                vchData.SalePurType = C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 13, 0)

            End If
        ElseIf InventryVchtype = 2 Or InventryVchtype = 32 Or InventryVchtype = 8 Or InventryVchtype = 4 Or InventryVchtype = 39 Or
            InventryVchtype = 13 Or InventryVchtype = 27 Or InventryVchtype = 10 Then

            If HeaderIndex = HeaderSalePurType_ChangeIndex Then
                vchData.SalePurType = C_MS.MasterName2Code(txtSaleType.TextBox1.Text, 14, 0)

            End If
        End If

        ' Runs on every call whatever the index, so an unset cash/credit option of -1 becomes 1.
        If vchData.CashCreditOption = -1 Then
            vchData.CashCreditOption = 1
        End If

        If HeaderIndex = HeaderRCM_ChangeIndex Then
            vchData.RCMUnreg = txtReverseCharge.TextBox1.Text
        End If
        If HeaderIndex = HeaderCurrencyCode_ChangeIndex Then
            vchData.CurrencyCode = tmpCurrencyCode
        End If
        If HeaderIndex = HeaderCurrencyRate_ChangeIndex Then
            vchData.CurrencyRate = tmpCurrencyConRate
        End If


        Exit Sub
loadChanges:
    End Sub

    Private Sub PrvBill()

        ' Does nothing unless the series enables the side-way preview. Otherwise it rebuilds the
        ' list from scratch.
        If VchSer.ShowSideWayPreBill = False Then Exit Sub
        ListPrvBill.Items.Clear()
        ListPrvBill.Columns.Clear()
        ListPrvBill.Refresh()

        ListPrvBill.Columns.Add("Particular", 100, HorizontalAlignment.Left)
        ListPrvBill.Columns.Add("Value", 400, HorizontalAlignment.Left)

        ListPrvBill.View = View.Details
        ListPrvBill.GridLines = True
        ListPrvBill.FullRowSelect = True

        Dim tmpArr(2) As String
        ' Selects side-way entries of type 0 for the current series in srno order. Each row
        ' becomes one list line, with its caption on the left and its looked-up value on the
        ' right.
        Dim tmpStr As String = "select particular,caption from seriessideways where code=" & tmpSeriescode & " and sidewaytype=0 order by srno "
        Dim newproccat As New ADODB.Recordset
        newproccat = C_EQ.RunSqlQueryReturn(tmpStr, 1)

        ' Computed once before the loop. Every item's Tag gets the same voucher code for the
        ' current series and date.
        Dim tmpVchErrCode As String = C_MissInfo.LoadMissInfo("Voucher_Code", 0, 0, 0, ModVchCode, tmpSeriescode, CDate(SetDateString_2_QryDDMM(txtDateNepali.TextBox1.Text)), "")
        While newproccat.EOF = False


            tmpArr(0) = ""
            tmpArr(1) = ""

            tmpArr(0) = newproccat.Fields("caption").Value
            tmpArr(1) = C_MissInfo.LoadMissInfo(newproccat.Fields("particular").Value, 0, 0, 0, ModVchCode, tmpSeriescode, CDate(SetDateString_2_QryDDMM(txtDateNepali.TextBox1.Text)), "")

            Dim itmX As New ListViewItem(tmpArr)
            itmX.Tag = tmpVchErrCode
            ListPrvBill.Items.Add(itmX)
            newproccat.MoveNext()
        End While
        newproccat.Close()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim i As Integer = 0
        ' Makes every column of the first grid visible at width 300. Rows 5 to 7 get each column's
        ' Tag, Name and index, so the grid must already have at least eight rows.
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            KpGridW1.Grid.Columns(i).Visible = True
            KpGridW1.Grid.Columns(i).Width = 300
            KpGridW1.Grid.Rows(5).Cells(i).Value = KpGridW1.Grid.Columns(i).Tag
            KpGridW1.Grid.Rows(6).Cells(i).Value = KpGridW1.Grid.Columns(i).Name
            KpGridW1.Grid.Rows(7).Cells(i).Value = i

        Next

        For i = 0 To KpGridW2.Grid.ColumnCount - 1
            KpGridW2.Grid.Columns(i).Visible = True
            ' Columns already 300 or wider keep their width. Narrower ones are set to 100.
            If KpGridW2.Grid.Columns(i).Width < 300 Then
                KpGridW2.Grid.Columns(i).Width = 100
            End If
        Next
    End Sub

End Class

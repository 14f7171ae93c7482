' Drives the grid and helper controls of a purchase parameter entry form. Whenever a parameter is
' validated or the cursor leaves a cell, the code rebuilds the current row's five parameter values
' and asks the master service for that combination's stock balance. On cell leave it also queries
' the item parameter details for the newest matching prices and swaps the picture box between a
' barcode or lot-number JPEG and the built-in placeholder. Every path encodes parameters the same
' way: a parameter flagged as predefined in the group's configuration is sent as "@#@#@#" followed
' by its master code, and the others are sent as the cell text. Number entry goes through a
' floating text box, which formats the value, recalculates the row and the grid, and moves the
' cursor on. ConfigParam, ItemGrpCode, ItemCode and the GrdTag_ column indexes are shared with the
' rest of the partial class, and ConfigParam is reloaded before each use so it matches the current
' group.
Imports GALRAZO

Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Serves the Validated event of both parameter boxes and reads the grid's current row. If the
    ''' grid has no current row, CurrentRow.Index throws before any work is done.
    ''' </summary>
    Private Sub txtParaOpen_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Validated, txtParaPredifine.Validated
        Dim vrow = KpGridW1.Grid.CurrentRow.Index
        Dim udtStk As GALRAZO.MasterService.udtParameterStkBalance

        ' Six slots, indexes 0 to 5, of which only 0 to 4 are passed on. Slots beyond
        ' ConfigParam.SrNo stay Nothing.
        Dim vPara(5) As String

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

        ' Runs SrNo times. For example, SrNo = 3 with only Predefine2 = 1 gives {text1, "@#@#@#" &
        ' code of text2, text3, Nothing, Nothing}. An index past 4 falls through every test and
        ' writes nothing.
        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                ' The second argument is the parameter's position, which is i + 1. The marker
                ' prefix tells the stock lookup that the value is a code rather than free text.
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                If i = 0 Then
                    vPara(i) = KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param1).Value
                End If
                If i = 1 Then
                    vPara(i) = KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param2).Value
                End If
                If i = 2 Then
                    vPara(i) = KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param3).Value
                End If
                If i = 3 Then
                    vPara(i) = KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param4).Value
                End If
                If i = 4 Then
                    vPara(i) = KpGridW1.Grid.Rows(vrow).Cells(GrdTag_Param5).Value
                End If
            End If
        Next

        ' ItemCode, MCCode, BinCode, Dated and Vchcode come from the form's shared state. The
        ' label shows only the StkBalanceString of the result.
        udtStk = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, vPara(0), vPara(1), vPara(2), vPara(3), vPara(4), "", "", Vchcode, "")

        lblStk.Text = udtStk.StkBalanceString

        lblStk.Visible = True
    End Sub

    Private Sub ItemImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemImage.Click
    End Sub
    ''' <summary>
    ''' Hands the viewer both the current Image and its ImageLocation path. ShowDialog blocks until
    ''' the viewer closes, and Dispose releases it, so the next double click works on a freshly
    ''' created default instance.
    ''' </summary>
    Private Sub ItemImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemImage.DoubleClick
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    Private Sub ItemImage_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles ItemImage.LoadCompleted
    End Sub
    ''' <summary>
    ''' Acts only when barcode images are maintained; otherwise the picture is left as it is. Uses
    ''' the barcode cell if it is visible, else the manual barcode cell, and loads
    ''' "&lt;BarcodeImagePath&gt;\&lt;value&gt;.jpg". For example, path Img and value 123 load
    ''' Img\123.jpg. An empty value, or any failure to load the file, shows the Itm_Image resource.
    ''' </summary>
    Private Sub LoadBCNImage()
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ' Image.FromFile keeps the file open for as long as the image is held by
                        ' the picture box.
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only a right click opens the picker. Setting ImageLocation rather than Image makes the
    ''' picture box load from the path and keeps that path available to the viewer on double click.
    ''' </summary>
    Private Sub ItemImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemImage.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ItemImage.Focus()
            Dim ibrowse As New OpenFileDialog
            ibrowse.Title = "Choose a Profile Photo"
            ibrowse.InitialDirectory = Environment.ExpandEnvironmentVariables("%USERPROFILE%\My Documents\Downloads")
            ibrowse.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            ibrowse.FilterIndex = 2
            ibrowse.RestoreDirectory = True
            If ibrowse.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ItemImage.ImageLocation = ibrowse.FileName
            End If
        End If
        ' Focus goes back to the grid for every button, whether or not a file was chosen.
        KpGridW1.Focus()
    End Sub
    ''' <summary>
    ''' Chooses the image on a grid click in the same way as LoadBCNImage. The exception is the
    ''' hidden-barcode case: there the empty test reads column 0, while the file name comes from the
    ''' manual barcode cell.
    ''' </summary>
    Private Sub KpGridW1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KpGridW1.MouseClick
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' Refreshes, for the row being entered, the quantity labels, the stock label, the last-price
    ''' label and the image.
    ''' </summary>
    Private Sub KpGridW1_RowCol_CellLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.RowCol_CellLeave
        ' Any read of CurrentRow.Index throws when there is no current row, and the handler then
        ' leaves before touching anything.
        Dim vrow As Integer = -11
        Try
            vrow = KpGridW1.Grid.CurrentRow.Index
        Catch ex As Exception
            Exit Sub
        End Try

        ' SetQtyLabels runs ahead of the firstActive guard, so the quantity labels update even
        ' while the rest is skipped.
        Call SetQtyLabels()

        ' Nothing below runs until firstActive is True, nor for a grid with no rows or only one
        ' column.
        If firstActive = False Then Exit Sub
        If KpGridW1.Grid.RowCount = 0 Or KpGridW1.Grid.ColumnCount = 1 Then Exit Sub
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Param1).Visible) = 0 Then Exit Sub
        If firstActive = False Then Exit Sub
        If KpGridW1.Grid.RowCount = 0 Or KpGridW1.Grid.ColumnCount = 1 Then Exit Sub
        Try
            ' Leaving the lot number column scrolls the grid so that main quantity becomes the
            ' first displayed scrolling column. Any scrolling error is ignored.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNumber Then
                KpGridW1.Grid.FirstDisplayedScrollingColumnIndex = GrdTag_MainQty
            End If
        Catch
        End Try
        ' Updates the stock label and moves focus to the grid before the price lookup.
        Call lblCurrentStk()


        Dim vPara(5) As String
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' With no Param1 value the handler ends here, so the price label keeps its previous text
        ' and the image is not reloaded.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing Then Exit Sub

        ' Same encoding as txtParaOpen_Validated: predefined positions get the marker and code,
        ' the others get the cell text.
        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 And ConfigParam.Predefine1 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                vPara(i) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                If i = 0 Then
                    vPara(i) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value
                End If
                If i = 1 Then
                    vPara(i) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value
                End If
                If i = 2 Then
                    vPara(i) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value
                End If
                If i = 3 Then
                    vPara(i) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value
                End If
                If i = 4 Then
                    vPara(i) = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value
                End If
            End If
        Next

        ' Cleared first, so that when no record matches the label stays blank.
        lblLastMRP.Text = ""
        Dim rs As New ADODB.Recordset
        ' Takes the newest record for the item with vchtype 0 or 2 whose five para columns all
        ' equal the encoded values. Rows with the same date are ordered by the higher vchcode,
        ' then the higher srno. Single quotes are doubled, so it's becomes it''s. An unfilled slot
        ' concatenates as an empty string and compares against ''.
        Dim strSql As String = "select top 1 para1,para2,para3,para4,para5,saleprice1,saleprice2,saleprice3,v4 from itemparameterdetails where itemcode=" & ItemCode & " and vchtype in (0,2)  "
        strSql = strSql & " and para1='" & Replace(vPara(0), "'", "''") & "' "
        strSql = strSql & " and para2='" & Replace(vPara(1), "'", "''") & "' "
        strSql = strSql & " and para3='" & Replace(vPara(2), "'", "''") & "' "
        strSql = strSql & " and para4='" & Replace(vPara(3), "'", "''") & "' "
        strSql = strSql & " and para5='" & Replace(vPara(4), "'", "''") & "' "
        strSql = strSql & " order by dated desc,vchcode  desc,srno  desc"
        rs = C_EQ.RunSqlQueryReturn(strSql, 1)
        If rs.RecordCount > 0 Then
            ' Sale prices appear only when MaintainSalesPrice is on. NumberofPriceFld decides how
            ' many of them: 1, 2 or 3 prices, and none for any other value. For example, 2 gives
            ' "Sale Price 1 : x ; Sale Price 2 : y", each formatted to 2 places.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSalesPrice = True Then
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 1 Then
                    lblLastMRP.Text = "Sale Price 1 : " & GlobalConstant.KPCurrencyFormat(rs.Fields("saleprice1").Value, 2)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 2 Then
                    lblLastMRP.Text = "Sale Price 1 : " & GlobalConstant.KPCurrencyFormat(rs.Fields("saleprice1").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 2 : " & GlobalConstant.KPCurrencyFormat(rs.Fields("saleprice2").Value, 2)
                ElseIf GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofPriceFld = 3 Then
                    lblLastMRP.Text = "Sale Price 1 : " & GlobalConstant.KPCurrencyFormat(rs.Fields("saleprice1").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 2 : " & GlobalConstant.KPCurrencyFormat(rs.Fields("saleprice2").Value, 2)
                    lblLastMRP.Text = lblLastMRP.Text & " ; Sale Price 3 : " & GlobalConstant.KPCurrencyFormat(rs.Fields("saleprice3").Value, 2)
                End If
            End If
            ' Appends the purchase price from v4, and shows a null v4 as 0 formatted to 2 places.
            ' When sale prices are off, the label begins with " ; Purchase Price".
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainRowWisePriceAmt = True Then
                If Not IsDBNull(rs.Fields("v4").Value) Then
                    lblLastMRP.Text = lblLastMRP.Text & " ; Purchase Price : " & GlobalConstant.KPCurrencyFormat(rs.Fields("v4").Value, 2)
                Else
                    lblLastMRP.Text = lblLastMRP.Text & " ; Purchase Price : " & GlobalConstant.KPCurrencyFormat(0, 2)
                End If
            End If
        End If


        ' Same barcode image choice as LoadBCNImage, run after the price lookup for the new
        ' current row.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If


    End Sub
    ''' <summary>
    ''' vvalidDate becomes True only when the date box reports an invalid entry with "Error_1",
    ''' after the message has been shown. Every other result sets it back to False.
    ''' </summary>
    Private Sub txtDate_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDate.Text_Validvij
        If InValidEntry = True And errString = "Error_1" Then
            ' Resets the shared YesNoClick value before the OK-only message box opens.
            CompInfo.YesNoClick = 0
            vvalidDate = True
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            ' The limit date in the message is TextDateEnd, formatted as dd-MM-yyyy.
            frmMsgOk.lblMsg.Text = "Manufacturing date can't be greater than first date of current fy. " & Format(txtDate.TextDateEnd, "dd-MM-yyyy")
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        Else
            vvalidDate = False
        End If
    End Sub
    ''' <summary>
    ''' Hiding on lost focus drops whatever was typed. Only Enter in txtNumber_Text_KeyDown writes a
    ''' value into the cell.
    ''' </summary>
    Private Sub txtNumber_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumber.Text_LostFocus
        txtNumber.Visible = False
    End Sub
    ''' <summary>
    ''' On each tick, tries to show "&lt;LotNoImagePath&gt;\&lt;lot number&gt;.jpg" for the current
    ''' row. Any failure, including no current row or a missing file, puts back the placeholder and
    ''' clears ImageLocation, so the viewer then gets no path.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNumber).Value & ".jpg"
            ItemImage.Image = Image.FromFile(ItemImage.ImageLocation)

        Catch ex As Exception
            ItemImage.Image = My.Resources.Itm_Image
            ItemImage.ImageLocation = Nothing
        End Try
    End Sub

    ' A predefined value shows the same stock balance as an open one (txtParaOpen_Validated).
    Private Sub txtParaPredifine_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Text_Validate
        txtParaOpen_Text_Validate(sender)
    End Sub

    ' Removing or inserting a row recomputes the whole grid, as on the purchase parameter screen.
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow, KpGridW1.Row_InsertRow
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a predefined value through the picker. Enter takes the chosen name (as the
    ''' master spells it) and commits it the way the open-entry box commits typed text.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        ' Srno is read from the ListLoadType name starting at its tenth character. Val takes the
        ' leading digits, so a nine-character prefix followed by 3 gives 3, and a name with no
        ' digits there gives 0.
        Dim Srno As Integer = Val(Mid(txtParaPredifine.ListLoadType.ToString, 10))
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Reads the ParaMaxChr property for this position by name. Math.Max keeps the suffix
            ' at least 1, so Srno 0 reads ParaMaxChr1.
            frmParameterPreDefine.ParaMaxWidthChr = CallByName(ConfigParam, "ParaMaxChr" & Math.Max(Srno, 1), CallType.Get)
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = Srno
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' The picker returns its choice through the global Master_F3. Empty means nothing was
            ' picked and the list is left untouched. The global is cleared after use, so a later
            ' call does not reuse the value.
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
        ElseIf e.KeyCode = Keys.Enter Then
            ' Converting name to code and back replaces the typed or listed text with the master's
            ' own spelling. The Enter is then passed on to the open-entry handler, which commits
            ' it.
            txtParaOpen.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, Srno, 0, ItemGrpCode))
            txtParaPredifine.Visible = False
            txtParaOpen_Text_KeyDown(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Enter writes the number into the current cell: blank is 0, quantities may stay negative
    ''' only where the voucher allows returns, prices never; quantities take their unit's
    ''' decimals and everything else 2. The row is recalculated and the cursor moves on.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        ' Any key other than Enter is left alone. SuppressKeyPress stops the Enter from also
        ' reaching the control.
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        EnterKey_NotValid = True
        Dim Col As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim IsQty As Boolean = (Col = GrdTag_MainQty Or Col = GrdTag_AltQty Or Col = GrdTag_SubQty)
        ' Only the three quantity columns can stay negative, and only on voucher type 9 or 2 with
        ' the matching return option on. For example, on type 2 with AllowPurcRetInPurVch set, -5
        ' stays -5 in MainQty but becomes 5 in a price column.
        Dim Neg As Boolean = IsQty And ((Vchtype = 9 And GlobalConstant.ConfInventoryVij.AllowSaleRetInSalesVch) Or (Vchtype = 2 And GlobalConstant.ConfInventoryVij.AllowPurcRetInPurVch))
        ' Commas are removed because Val stops at the first one. "1,250.5" becomes 1250.5 rather
        ' than 1, and blank text gives 0.
        Dim V As Double = Val(Replace(txtNumber.TextBox1.Text, ",", ""))
        If V < 0 And Not Neg Then V = -V
        If Col = GrdTag_MainQty Then
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(V, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ElseIf Col = GrdTag_AltQty Then
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(V, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
        ElseIf Col = GrdTag_SubQty Then
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(V, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
        Else
            KpGridW1.Grid.CurrentCell.Value = KPCurrencyFormat(V, 2)
        End If
        txtNumber.Visible = False
        ' The edited cell's own calculation runs before the whole-grid recalculation, so the
        ' totals see the new row values.
        Call GridCellEditCalculate(Col, KpGridW1.Grid.CurrentRow.Index)
        Call RecalculateGrid()
        ' The next visible column of the row, else the first of the next row, else Save.
        For c As Integer = Col + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(c).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(c)
                KpGridW1.Focus()
                Exit Sub
            End If
        Next
        ' On the last row with no visible column to the right, focus goes to Save.
        If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            cmdSave.Focus()
            Exit Sub
        End If
        ' Moves to the first visible cell of the next row. If none is visible there, the current
        ' cell does not change.
        For c As Integer = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(c).Visible = True Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(c)
                Exit For
            End If
        Next
        KpGridW1.Focus()
    End Sub

    ' Shows the stock of the current row's parameter combination (as frmItemPurchaseParameter does): predefined
    ' parameters are passed by code ("@#@#@#" & code), the others by their text.
    Private Sub lblCurrentStk()
        ' Focus moves to the grid first. The method exits when there is no current cell or when
        ' row 0, rather than the current row, has an empty Param1.
        KpGridW1.Focus()
        If IsNothing(KpGridW1.Grid.CurrentCell) Then Exit Sub
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Param1).Value) = 0 Then Exit Sub
        Dim xRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim ParaCols() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
        Dim ParaList(5) As String
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' The five Predefine flags are gathered into an array so one loop can test each position
        ' against 1.
        Dim Predefine() As Double = {ConfigParam.Predefine1, ConfigParam.Predefine2, ConfigParam.Predefine3, ConfigParam.Predefine4, ConfigParam.Predefine5}
        ' Math.Min caps the loop at five, which keeps k inside ParaCols and Predefine. SrNo 7, for
        ' example, runs positions 0 to 4.
        For k As Integer = 0 To Math.Min(ConfigParam.SrNo, 5) - 1
            If Predefine(k) = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(ParaCols(k)).Value, k + 1, 0, ItemGrpCode)
            Else
                ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(ParaCols(k)).Value
            End If
        Next
        lblStk.Text = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, ParaList(0), ParaList(1), ParaList(2), ParaList(3), ParaList(4), "", "", Vchcode, "").StkBalanceString
        lblStk.Visible = True
    End Sub

    ' In the columnar layout (one parameter's values as columns GrdColumnerParam+1 to +15, with their alternate and
    ' sub quantities in AltQty1..15 and SubQty1..15) the row's quantities are the sums of its value columns.
    Private Sub CalRowWise(ByVal RowIndex As Integer)
        ' A GrdColumnerParam of 0 means the columnar layout is not in use, and the row's
        ' quantities are left as typed.
        If GrdColumnerParam = 0 Then Exit Sub
        Dim M, A, S As Double
        With KpGridW1.Grid.Rows(RowIndex)
            For k As Integer = 1 To 15
                ' Appending "" turns an empty cell into text, so Val gives 0. Commas are removed
                ' first. Cells holding "1,000" and "250" add up to M = 1250.
                M += Val(Replace(.Cells(GrdColumnerParam + k).Value & "", ",", ""))
                A += Val(Replace(.Cells(GrdTag_AltQty1 + k - 1).Value & "", ",", ""))
                S += Val(Replace(.Cells(GrdTag_SubQty1 + k - 1).Value & "", ",", ""))
            Next
            ' The three summed quantities overwrite the row's main, alternate and sub quantity
            ' cells, each with its own unit's decimals.
            .Cells(GrdTag_MainQty).Value = KPQuantityFormat(M, ConfInventoryVij.QtyDecimal)
            .Cells(GrdTag_AltQty).Value = KPQuantityFormat(A, ConfInventoryVij.AltQtyDecimal)
            .Cells(GrdTag_SubQty).Value = KPQuantityFormat(S, ConfInventoryVij.SubUnitDecimal)
        End With
    End Sub

    ' A new line takes its quantities from the line above it.
    Private Sub PickLastLineQty(ByVal RowIndex As Integer)
        ' The first row has no line above it, so nothing is copied.
        If RowIndex < 1 Then Exit Sub
        ' Cell values are copied as they stand, including their formatting, with no recalculation.
        For Each Col As Integer In New Integer() {GrdTag_MainQty, GrdTag_AltQty, GrdTag_SubQty}
            KpGridW1.Grid.Rows(RowIndex).Cells(Col).Value = KpGridW1.Grid.Rows(RowIndex - 1).Cells(Col).Value
        Next
    End Sub
End Class

' Shows the picture and the parameter stock balance for the current row of the item purchase
' parameter grid. Pictures are read from the configured barcode image folder as "<cell
' value>.jpg", named either by a barcode column or by the parameter column that PNoImage selects,
' and a missing or unreadable file falls back to the Itm_Image resource. A right-click picks a new
' picture; once that load completes, the picture is copied into the same folder under those names,
' and a double-click opens it in frmImageView. The stock balance goes to lblStk after the row's
' parameter cells are turned into arguments for C_MS.GetParameterStk_Balance, with the shared
' ConfigParam reloaded for ItemGrpCode on each call.
Imports GALRAZO

Partial Public Class frmItemPurchaseParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refreshes lblStk for the current grid row after the parameter text box validates. It repeats
    ''' the body of lblCurrentStk without that method's guards, so it expects the grid to have a
    ''' current row.
    ''' </summary>
    Private Sub txtParaOpen_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Validated
        Dim xRow As Integer = KpGridW1.Grid.CurrentRow.Index
        Dim m As GALRAZO.MasterService.udtParameterStkBalance
        ' Slots 0 to 4 feed the service call, and any slot the loop below does not reach is passed
        ' as Nothing.
        Dim ParaList(5) As String
        ' Reloaded on every call so the form-level ConfigParam matches the current ItemGrpCode
        ' before SrNo and the Predefine flags are read.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' SrNo sets how many slots are filled. Example: SrNo = 3, Predefine1 = 1, Predefine2 = 0,
        ' Predefine3 = 1 gives slot 0 = marker plus the master code for Param1's name, slot 1 =
        ' Param2's text as typed, slot 2 = marker plus the code for Param3, and leaves slots 3 and
        ' 4 as Nothing.
        For k As Integer = 0 To ConfigParam.SrNo - 1
            ' A predefined parameter is converted from the name shown in the grid to its master
            ' code via MasterParaName2Code (passing the parameter number 1 to 5 and the item
            ' group), then prefixed with a fixed marker string.
            If k = 0 And ConfigParam.Predefine1 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf k = 1 And ConfigParam.Predefine2 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf k = 2 And ConfigParam.Predefine3 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf k = 3 And ConfigParam.Predefine4 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf k = 4 And ConfigParam.Predefine5 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                ' A parameter that is not predefined is passed exactly as the cell holds it.
                If k = 0 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param1).Value
                ElseIf k = 1 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param2).Value
                ElseIf k = 2 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param3).Value
                ElseIf k = 3 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param4).Value
                ElseIf k = 4 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param5).Value
                End If
            End If
        Next
        ' Only slots 0 to 4 are sent, so ParaList(5) never reaches the service.
        m = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, ParaList(0), ParaList(1), ParaList(2), ParaList(3), ParaList(4), "", "", Vchcode, "")
        lblStk.Text = m.StkBalanceString
        lblStk.Visible = True
    End Sub

    ''' <summary>
    ''' Hands the current picture and its file path to the modal viewer. Disposing after ShowDialog
    ''' means the next use of the default frmImageView instance gets a freshly created form.
    ''' </summary>
    Private Sub ItemImage_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemImage.DoubleClick
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()
    End Sub

    ''' <summary>
    ''' Runs when the PictureBox finishes an asynchronous load, such as the one started when the
    ''' right-click picker sets ImageLocation. A failed load exits before any file is written.
    ''' </summary>
    Private Sub ItemImage_LoadCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles ItemImage.LoadCompleted
        If e.Error IsNot Nothing Then Exit Sub
        ' The barcode copy is named after the first of these cells that is visible: BCN, then
        ' Batch_Manual, then BCN_Manual. The BCN and BCN_Manual names are the same ones
        ' LoadBCNImage and KpGridW1_MouseClick read back.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible = True Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Visible = True Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Batch_Manual).Value & ".jpg")
            Else
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
            End If
        End If
        ' This block is independent of the barcode block, so one load can write two files. A
        ' PNoImage outside 1 to 5 writes nothing here.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage Then
            If PNoImage = 1 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
            ElseIf PNoImage = 2 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
            ElseIf PNoImage = 3 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
            ElseIf PNoImage = 4 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
            ElseIf PNoImage = 5 Then
                ItemImage.Image.Save(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the stored picture for the current row's barcode, but only when barcode images are
    ''' maintained; otherwise ItemImage is left as it is.
    ''' </summary>
    Private Sub LoadBCNImage()
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            ' When the BCN column is visible, its value names the file; otherwise BCN_Manual does.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible Then
                ' An empty barcode shows the placeholder without touching the disk.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    ' Image.FromFile throws when the file is missing or not a readable image, and
                    ' the catch turns that into the placeholder rather than an error.
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only a right-click opens the picker, but every click ends by returning focus to the grid.
    ''' </summary>
    Private Sub ItemImage_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ItemImage.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ItemImage.Focus()
            Dim p As New OpenFileDialog
            p.Title = "Choose a Profile Photo"
            ' The dialog starts in a folder built from the user's profile environment variable,
            ' and RestoreDirectory puts the process's current directory back after the dialog
            ' closes.
            p.InitialDirectory = Environment.ExpandEnvironmentVariables("%USERPROFILE%\My Documents\Downloads")
            p.Filter = "Picture Files(*.jpg;*.jpeg;*.png;*.bmp;*.gif)|*.jpg;*.jpeg;*.png;*.bmp;*.gif"
            p.FilterIndex = 2
            p.RestoreDirectory = True
            If p.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Assigning ImageLocation starts the load handled by ItemImage_LoadCompleted. The
                ' chosen file is copied into the barcode image folder only after that load
                ' succeeds.
                ItemImage.ImageLocation = p.FileName
            End If
        End If
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Refreshes the picture each time the grid is clicked, using the same barcode lookup as
    ''' LoadBCNImage.
    ''' </summary>
    Private Sub KpGridW1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles KpGridW1.MouseClick
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeMaintainImage = True Then
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Visible Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            Else
                ' In this branch, the emptiness test reads column 0, while the file name comes
                ' from the BCN_Manual cell.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_BCN_Manual).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
        ' This runs after the barcode block, so when parameter images are enabled, the parameter
        ' picture (or the placeholder) replaces whatever the barcode lookup showed.
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.EnableParamterImage Then
            If PNoImage = 1 Then
                ' The parameter value in column PNoImage names the file, using the same empty and
                ' missing-file fallbacks as the barcode lookup.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 2 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 3 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 4 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            ElseIf PNoImage = 5 Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" Then
                    ItemImage.Image = My.Resources.Itm_Image
                Else
                    Try
                        ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterUBCDet.BarcodeImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value & ".jpg")
                    Catch ex1 As Exception
                        ItemImage.Image = My.Resources.Itm_Image
                    End Try
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this is a routine that recomputes the stock balance for the current row
    ''' and shows it in lblStk. Its conversion of parameters matches txtParaOpen_Validated.
    ''' </summary>
    Private Sub lblCurrentStk()
        Dim xRow As Integer
        Dim m As GALRAZO.MasterService.udtParameterStkBalance
        ' The grid takes focus before its current cell is inspected.
        KpGridW1.Focus()
        ' With no current cell there is no usable CurrentRow, so the method returns and leaves
        ' lblStk unchanged.
        If IsNothing(KpGridW1.Grid.CurrentCell) Then
            Exit Sub
        End If
        ' The test reads row 0's first parameter, not the current row's. If that cell is empty or
        ' Nothing, Len gives 0 and no balance is fetched.
        If Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_Param1).Value) = 0 Then
            Exit Sub
        End If
        xRow = KpGridW1.Grid.CurrentRow.Index
        Dim ParaList(5) As String
        ' The form-level ConfigParam is reloaded here as well, for the current ItemGrpCode.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' The slots are filled exactly as in txtParaOpen_Validated: a marker plus the master code
        ' for predefined parameters, and raw cell text for the others.
        For k As Integer = 0 To ConfigParam.SrNo - 1
            If k = 0 And ConfigParam.Predefine1 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
            ElseIf k = 1 And ConfigParam.Predefine2 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
            ElseIf k = 2 And ConfigParam.Predefine3 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
            ElseIf k = 3 And ConfigParam.Predefine4 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
            ElseIf k = 4 And ConfigParam.Predefine5 = 1 Then
                ParaList(k) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
            Else
                If k = 0 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param1).Value
                ElseIf k = 1 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param2).Value
                ElseIf k = 2 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param3).Value
                ElseIf k = 3 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param4).Value
                ElseIf k = 4 Then
                    ParaList(k) = KpGridW1.Grid.Rows(xRow).Cells(GrdTag_Param5).Value
                End If
            End If
        Next
        ' This makes the same service call with the same fixed empty strings and Vchcode as
        ' txtParaOpen_Validated.
        m = C_MS.GetParameterStk_Balance(ItemCode, MCCode, BinCode, Dated, ParaList(0), ParaList(1), ParaList(2), ParaList(3), ParaList(4), "", "", Vchcode, "")
        lblStk.Text = m.StkBalanceString
        lblStk.Visible = True
    End Sub
End Class

' Handles a newly chosen item in the voucher grid. It fills the unit list from the current row,
' shows the item's stock balance and moves the grid cursor to the next editable cell. NewItemEntry
' is the entry point: it styles the grid, runs GridColEnter_Item and then
' LoadNewItem_Grid_CrossThread, and afterwards refreshes totals and GST. Both routines read the
' item in Itm and the header in vchData through shared form state. The balance is written into the
' shared getBal, and grdTypes decides which columns can take the cursor.
Imports System.Math
Imports GALRAZO.InventryVoucherUDT
Imports GALRAZO.MasterService
Imports GALRAZO.MasterUDT
Imports GALRAZO.NewMasterService
Imports GALRAZO.AccountsUDT
Imports PdfSharp.Drawing
Imports System.Drawing.Imaging
Imports ThoughtWorks.QRCode.Codec
Imports GALRAZO.CodeGen
Imports System.Drawing
Imports BarcodeLib

Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    Private Sub LoadNewItem_Grid_CrossThread()
        ListPriceOn.ListBox1.Items.Clear()
        ' The list always starts with the current row's main unit, so it has at least one entry.
        ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainUnit).Value)
        Dim i, NextCol As Integer
        Dim LastCol As Integer
        ' Each further unit is added only if it differs from the unit before it. If main equals
        ' alt but alt differs from sub, the list holds main and sub.
        If Itm.MainUnit <> Itm.AltUnit Then ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltUnit).Value)
        If Itm.AltUnit <> Itm.SubUnit Then ListPriceOn.ListBox1.Items.Add(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubUnit).Value)
        If ItemImage.Enabled And Not ItemImage.Enabled Then
            If Itm.Name = "" Then
                ItemImage.Image = My.Resources.NoImage
                PictureBox1.Image = My.Resources.NoImage
            Else
                Try
                    ItemImage.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & Itm.Name & ".jpg")
                    ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & Itm.Name & ".jpg"
                    PictureBox1.Image = Image.FromFile(GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & Itm.Name & ".jpg")
                    PictureBox1.ImageLocation = GlobalConstant.ConfInventoryVij.ImgItmFolder & "\" & Itm.Name & ".jpg"
                Catch ex As Exception
                    ItemImage.Image = My.Resources.NoImage
                    PictureBox1.Image = My.Resources.NoImage
                End Try
            End If
        End If
        ' For voucher types 31, 40, 41 and 5, the balance call passes True together with the
        ' party. Every other type passes False and 0.
        If InventryVchtype = 31 Or InventryVchtype = 40 Or InventryVchtype = 41 Or InventryVchtype = 5 Then
            ' The visible material-centre box decides the location: the voucher's centre,
            ' otherwise the item's own MCName.
            If txtMatCent.TextBox1.Visible Then
                getBal = GlobalConstant.C_MS.GetStk_Balance(Itm.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, True, vchData.Party)
            Else
                getBal = GlobalConstant.C_MS.GetStk_Balance(Itm.MasterCode, Itm.MCName, vchData.VchDate, ModVchCode, 0, 0, True, vchData.Party)
            End If
            If GlobalConstant.ConfInventoryVij.MRPWiseDetails And Itm.MRPWise Then
                ' The MRP text is fetched with the row index plus one and appended after the
                ' balance string.
                lblStk.Text = getBal.StkBalanceString & "  " & GlobalConstant.GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
            Else
                lblStk.Text = getBal.StkBalanceString & "  "
            End If
        Else
            ' Types 8 and 6 take their location from the party field whenever txtMatCent2 is
            ' shown.
            If InventryVchtype <> 8 And InventryVchtype <> 6 Then
                If txtMatCent.TextBox1.Visible Then
                    getBal = GlobalConstant.C_MS.GetStk_Balance(Itm.MasterCode, vchData.MatCent, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                Else
                    getBal = GlobalConstant.C_MS.GetStk_Balance(Itm.MasterCode, Itm.MCName, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                End If
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails And Itm.MRPWise Then
                    lblStk.Text = getBal.StkBalanceString & "  " & GlobalConstant.GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = getBal.StkBalanceString & "  "
                End If
            Else
                If txtMatCent2.TextBox1.Visible Then
                    getBal = GlobalConstant.C_MS.GetStk_Balance(Itm.MasterCode, vchData.Party, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                Else
                    getBal = GlobalConstant.C_MS.GetStk_Balance(Itm.MasterCode, Itm.MCName, vchData.VchDate, ModVchCode, 0, 0, False, 0)
                End If
                If GlobalConstant.ConfInventoryVij.MRPWiseDetails And Itm.MRPWise Then
                    lblStk.Text = getBal.StkBalanceString & "  " & GlobalConstant.GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)
                Else
                    lblStk.Text = getBal.StkBalanceString & "  "
                End If
            End If
        End If
        ' Nothing here hides the label again, so it stays visible once a qualifying item has been
        ' shown.
        If Itm.MaintainStk And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry Then lblStk.Visible = True
        i = 0
        ' NextCol starts at the current column. If no later column is both visible and typed 1 in
        ' grdTypes, it stays there.
        NextCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        LastCol = KpGridW1.Grid.ColumnCount - 1
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To LastCol
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible And grdTypes(i) = 1 Then
                NextCol = i
                Exit For
            End If
        Next
        ' And binds before Or, so the cursor moves across when a later column was found and the
        ' current column is not 85, or when NextCol exceeds 85. For example, at column 85 with
        ' NextCol 87 the cursor goes to 87. At column 10 with no later column, NextCol stays 10
        ' and the cursor drops to cell 0 of the next row.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> NextCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or NextCol > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(NextCol)
        Else
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
        End If
        KpGridW1.Focus()
        ' Hides the master picklist and clears its search text once the item is placed.
        ListMasters.Visible = False
        ListMasters.TextBox1.Text = ""
    End Sub

    Private Sub NewItemEntry()
        KpGridW1.Focus()
        ' The selection colour is white while the item loads, then set to silver after the cursor
        ' has moved.
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.White
#If False Then ' staged loader of another version (frmInventryVch_ReStr.170.vb, left out)
        LoadNewItem_Grid()
#End If
        GridColEnter_Item()
#If False Then
        LoadNewItem_Grid_HI()
#End If
        LoadNewItem_Grid_CrossThread()
        KpGridW1.BackColor = Color.Transparent
        KpGridW1.Grid.DefaultCellStyle.SelectionBackColor = Color.Silver
        ' Totals, GST settings with tmpR1 and recbillsun run last, so they see the row as filled
        ' in above.
        UpdateFormTotalLabel(True)
        UpdateGSTSetting(tmpR1, 0, False)
        recbillsun(0, 0)
    End Sub

    Private Sub txtParty_Load(sender As Object, e As EventArgs) Handles txtParty.Load

    End Sub
End Class

' Handles events for the work order form. The main handler runs when Enter is pressed in the BOM
' quantity box. It loads the process BOM named in txtProcessBom and the item it produces. If that
' item keeps parameter details, it opens one of two parameter dialogs, chosen by ParamWindowType.
' It passes the dialog the grid rows whose quantity cell is marked red, then calls ListNotNo and
' moves focus on.
Imports System.Data.SqlClient
Imports BarcodeLib
Imports GALRAZO

Partial Public Class FrmWorkOrder
    Inherits System.Windows.Forms.Form

    Private Sub txtType_Load(sender As System.Object, e As System.EventArgs) Handles txtType.Load
    End Sub

    Private Sub txtType_Text_GotFocus(sender As Object, e As System.EventArgs) Handles txtType.Text_GotFocus
        ' Brings the type control to the top of the z-order when it gains focus. DoEvents then
        ' lets pending paint messages run, so it is redrawn above overlapping controls before
        ' other handlers continue.
        txtType.BringToFront()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    #Region "Grid Related Code "
    Private Sub txtGridQty_Load(sender As System.Object, e As System.EventArgs) Handles txtGridQty.Load

    End Sub
    Private Sub txtBomQty_Load(sender As Object, e As EventArgs) Handles txtBomQty.Load

    End Sub
    ''' <summary>
    ''' Returns 1 or 2 to pick the parameter dialog, or 0 when the item group's ParameterConfigType
    ''' is neither 0 nor 1. Type 0 uses the global inventory MaintainParaGridSetting, and type 1
    ''' uses the group's own setting. In both cases a setting of 2 gives 2 and any other value gives
    ''' 1. For example, type 1 with a group setting of 5 returns 1.
    ''' </summary>
    Private Function ParamWindowType(ByVal P_ItemName As String) As Integer
        Dim l_ItemgrpMstr As MasterStuctures.udtMasterItemGrp
        ' Resolves the item name to its master code, then to its parent group code, which selects
        ' the group master loaded below.
        Dim l_ItemgrpCode As Long = GlobalConstant.C_MS.MasterCode2ParGrpCode(GlobalConstant.C_MS.MasterName2Code(P_ItemName, 6, 0))
        ParamWindowType = 0
        l_ItemgrpMstr = MasterStuctures.LoadItemGrpMaster(l_ItemgrpCode)
        If l_ItemgrpMstr.ParameterConfigType = 0 Then
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting = 2 Then
                ParamWindowType = 2
            Else
                ParamWindowType = 1
            End If
        ElseIf l_ItemgrpMstr.ParameterConfigType = 1 Then
            If l_ItemgrpMstr.MaintainParaGridSetting = 2 Then
                ParamWindowType = 2
            Else
                ParamWindowType = 1
            End If
        End If

    End Function


    Private Sub txtBomQty_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBomQty.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            Dim l_processBom As MasterStuctures.udtMasterProcessBOM

            Dim l_ItemInfo As GALRAZO.NewMasterService.udtMasterItem
            l_processBom = MasterStuctures.LoadProcessBOMMaster(GlobalConstant.C_MS.MasterName2Code(txtProcessBom.TextBox1.Text, 208, 0), FormID)

            l_ItemInfo = GALRAZO.NewMasterService.LoadItemInfo_Vch(l_processBom.ItemProduce)

            ' The record type stays 0 in direct MRP mode or when the work type text matches
            ' neither case. It is 3 against a sales order and 39 against a production order.
            Dim l_WorkOrderRecType As Integer = 0
            l_WorkOrderRecType = 0
            If Not MRP_Type_Direct Then
                If txtWType.TextControl = "Against Sales Order" Then
                    l_WorkOrderRecType = 3
                ElseIf txtWType.TextControl = "Against Production Order" Then
                    l_WorkOrderRecType = 39
                End If
            End If
            If l_ItemInfo.ParameterDet = True Then
                Dim l_GridSrNo As Integer = 0
                ' The list starts with a fixed leading value. Each grid row whose quantity cell is
                ' red is appended by its 1-based number. For example, red rows at indexes 0 and 2
                ' add ",1,3".
                Dim l_AdjustedSerialNumbers As String = "-1100"
                For l_GridSrNo = 0 To 999
                    ' The scan stops at the first row with no item, so rows after a gap are never
                    ' checked.
                    If KpGridW1.Grid.Rows(l_GridSrNo).Cells(GrdTag_Item).Value = Nothing Then
                        Exit For
                    End If
                    If KpGridW1.Grid.Rows(l_GridSrNo).Cells(GrdTag_Qty).Style.BackColor = Color.Red Then
                        l_AdjustedSerialNumbers = l_AdjustedSerialNumbers & "," & (l_GridSrNo + 1)
                    End If
                Next

                Dim ParamWindowOptionValue As Integer
                ParamWindowOptionValue = 0
                ' ParamWindowType takes a name, so the produced item's code is turned back into a
                ' name here.
                ParamWindowOptionValue = ParamWindowType(GlobalConstant.C_MS.MasterCode2Name(l_processBom.ItemProduce))

                ' Only the value 1 opens frmWorkorderBomParam. The values 2 and 0 both fall
                ' through to frmWorkorderBomParam2.
                If ParamWindowOptionValue = 1 Then
                    frmWorkorderBomParam.AdjustedSerialNumbers = l_AdjustedSerialNumbers
                    frmWorkorderBomParam.WORecType = l_WorkOrderRecType
                    frmWorkorderBomParam.ModVchcode = ModVchCode
                    frmWorkorderBomParam.MainQty = txtBomQty.TextBox1.Text
                    frmWorkorderBomParam.ItemMasterCode = l_processBom.ItemProduce
                    frmWorkorderBomParam.ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(l_processBom.ItemProduce)
                    frmWorkorderBomParam.ModifyCode = l_processBom.MasterCode
                    frmWorkorderBomParam.BinCode = 0
                    frmWorkorderBomParam.VchNo = txtVchNo.TextBox1.Text
                    frmWorkorderBomParam.MCCode = 0
                    frmWorkorderBomParam.ProcessCode = 0
                    ' BinCode, MCCode and ProcessCode are set to zero, their names to empty
                    ' strings, and GridNo to -1. The dialog is thus opened for the BOM's produced
                    ' item as a whole, not for one grid row.
                    frmWorkorderBomParam.GridNo = -1
                    frmWorkorderBomParam.ItemName = GlobalConstant.C_MS.MasterCode2Name(l_processBom.ItemProduce)
                    frmWorkorderBomParam.ProcessName = ""
                    frmWorkorderBomParam.MCName = ""
                    frmWorkorderBomParam.BINName = ""
                    frmWorkorderBomParam.FormID = FormID
                    ' ShowDialog is modal, so Dispose runs only after the user closes the dialog.
                    frmWorkorderBomParam.ShowDialog(Me)
                    frmWorkorderBomParam.Dispose()
                Else
                    frmWorkorderBomParam2.AdjustedSerialNumbers = l_AdjustedSerialNumbers
                    frmWorkorderBomParam2.WORecType = l_WorkOrderRecType
                    frmWorkorderBomParam2.ModVchcode = ModVchCode
                    frmWorkorderBomParam2.MainQty = txtBomQty.TextBox1.Text
                    frmWorkorderBomParam2.ItemMasterCode = l_processBom.ItemProduce
                    frmWorkorderBomParam2.ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(l_processBom.ItemProduce)
                    frmWorkorderBomParam2.ModifyCode = l_processBom.MasterCode
                    frmWorkorderBomParam2.BinCode = 0
                    frmWorkorderBomParam2.MCCode = 0
                    frmWorkorderBomParam2.ProcessCode = 0
                    frmWorkorderBomParam2.GridNo = -1
                    frmWorkorderBomParam2.ItemName = GlobalConstant.C_MS.MasterCode2Name(l_processBom.ItemProduce)
                    frmWorkorderBomParam2.ProcessName = ""
                    frmWorkorderBomParam2.MCName = ""
                    frmWorkorderBomParam2.BINName = ""
                    frmWorkorderBomParam2.VchNo = txtVchNo.TextBox1.Text
                    frmWorkorderBomParam2.FormID = FormID

                    frmWorkorderBomParam2.ShowDialog(Me)
                    frmWorkorderBomParam2.Dispose()
                End If
                ' Runs only when the item has parameter details, after whichever dialog was shown
                ' has closed.
                Call ListNotNo(l_processBom.MasterCode)
            End If

            ' Focus moves on whether or not a parameter dialog was shown. It goes to the party box
            ' when that box is visible, and to the narration box otherwise.
            If txtParty.Visible Then
                txtParty.Focus()
            Else
                txtNarration1.Focus()
            End If
        End If
    End Sub


#End Region

End Class

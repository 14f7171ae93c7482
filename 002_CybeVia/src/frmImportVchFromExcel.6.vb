' Registers the parameter values of one imported spreadsheet row against the item on a voucher
' grid row. The item is loaded and flagged in the master table. Its group decides which parameter
' configuration applies. Track ID, lot number, HSN and supplier cells are read into form-level
' fields. Then, for each of the five predefined parameter slots the configuration enables, any
' name not yet in the master list is added under that slot and the chosen group code.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Public Class frmImportVchFromExcel
    Inherits System.Windows.Forms.Form
#Region "Variable for Item Master Parameter"

#End Region
#Region "Item Predefine Parameter Field"
    ''' <summary>
    ''' gridRow picks the item from vchData.GridInfo and excelRow picks the wshTest row, so the two
    ''' must refer to the same voucher line.
    ''' </summary>
    Private Sub parameterDetails(ByRef gridRow As Integer, ByVal excelRow As Integer)
        With Me
            Dim tmpItemCode As Long = vchData.GridInfo(gridRow).ItemCode
            Dim mItmDetail As GALRAZO.ConfigurationInfo.udtInvParameterSetting
            Dim mItmCode As Long
            Dim mItmGrpCode As Long
            Dim mItmGrpDetail As MasterStuctures.udtMasterItemGrp


            ' Fills the form-level Itm, whose MasterCode and UnderGrp drive the steps that follow.
            .Itm = GALRAZO.NewMasterService.LoadItemInfo_Vch(tmpItemCode)
            ' Sets column B6 to True in master1 for this item code, using text concatenation,
            ' before any cell is validated.
            GlobalConstant.C_EQ.RunSqlQueryExecute("update master1 set B6=" & True & " where code=" & vchData.GridInfo(gridRow).ItemCode & "")

            mItmGrpCode = -1
            mItmCode = .Itm.MasterCode
            mItmGrpDetail = MasterStuctures.LoadItemGrpMaster(.Itm.UnderGrp)

            ' A group whose ParameterConfigType is 0 uses the configuration stored under -1; any
            ' other value uses the group's own code, so parameters are kept per group.
            If mItmGrpDetail.ParameterConfigType = 0 Then
                mItmGrpCode = -1
            Else
                mItmGrpCode = .Itm.UnderGrp
            End If
            ' The loaded settings give, for each slot, a Predefine flag and SrNo, the number of
            ' slots in use.
            mItmDetail = GlobalConstant.C_Config.LoadConfigParameter(mItmGrpCode)


            ' Each column field holds a column letter, and the cell address is that letter plus
            ' the row, e.g. "D" and row 7 give "D7". An empty field skips the read, and the target
            ' field keeps its earlier value.
            If Len(Item_Param_TrackID_Field) > 0 Then
                tmpParameterTrackID = wshTest.Range(Item_Param_TrackID_Field & CStr(excelRow)).Value
            End If
            If Len(Item_Param_LotNo_Field) > 0 Then
                tmpParameterLotNo = wshTest.Range(Item_Param_LotNo_Field & CStr(excelRow)).Value
            End If
            If Len(Item_Param_HSNNo_Field) > 0 Then
                tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & CStr(excelRow)).Value
            End If
            If Len(Item_ParameterSupplier_Field) > 0 Then

                tmpParameterSupplier = wshTest.Range(Item_ParameterSupplier_Field & CStr(excelRow)).Value

                ' The supplier name is looked up with type argument 2; a result of 0 means no
                ' match.
                tmpParameterSupplier_Code = GlobalConstant.C_MS.MasterName2Code(tmpParameterSupplier, 2)
                If tmpParameterSupplier_Code = 0 Then
                    createErrorFile("Invalid Supplier Name ; Row No." & CStr(excelRow))
                    ' Leaving here means an unknown supplier stops the row before any predefined
                    ' parameter is added.
                    Exit Sub
                End If
            End If


            ' Slot n is handled only when its flag is 1 and SrNo exceeds n-1. With SrNo 3, slots 1
            ' to 3 can run and slots 4 and 5 are skipped even if flagged.
            If mItmDetail.Predefine1 = 1 And mItmDetail.SrNo > 0 Then
                If Len(Item_Parameter1_Field) > 0 Then
                    tmpParameterName = wshTest.Range(Item_Parameter1_Field & CStr(excelRow)).Value
                End If
                If Len(Item_Param_HSNNo_Field) > 0 Then
                    tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & CStr(excelRow)).Value
                End If
                ' Adds the name only when it is non-empty and has no code yet under this slot and
                ' group, so a name already on file is not added twice.
                If GlobalConstant.C_MS.MasterParaName2Code(tmpParameterName, 1, 0, mItmGrpCode) = 0 And Len(tmpParameterName) > 0 Then
                    Call AddPredefineParameter(tmpParameterName, 1, tmpParameterHSN, mItmGrpCode)
                End If
                ' Clearing the name stops this slot's value from reaching the next slot when that
                ' slot's column is not configured.
                tmpParameterName = ""
            End If
            If mItmDetail.Predefine2 = 1 And mItmDetail.SrNo > 1 Then
                If Len(Item_Parameter2_Field) > 0 Then
                    tmpParameterName = wshTest.Range(Item_Parameter2_Field & CStr(excelRow)).Value
                End If
                If Len(Item_Param_HSNNo_Field) > 0 Then
                    tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & CStr(excelRow)).Value
                End If
                If GlobalConstant.C_MS.MasterParaName2Code(tmpParameterName, 2, 0, mItmGrpCode) = 0 And Len(tmpParameterName) > 0 Then
                    Call AddPredefineParameter(tmpParameterName, 2, tmpParameterHSN, mItmGrpCode)
                End If
                tmpParameterName = ""
            End If
            If mItmDetail.Predefine3 = 1 And mItmDetail.SrNo > 2 Then
                If Len(Item_Parameter3_Field) > 0 Then
                    tmpParameterName = wshTest.Range(Item_Parameter3_Field & CStr(excelRow)).Value
                End If
                If Len(Item_Param_HSNNo_Field) > 0 Then
                    tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & CStr(excelRow)).Value
                End If
                If GlobalConstant.C_MS.MasterParaName2Code(tmpParameterName, 3, 0, mItmGrpCode) = 0 And Len(tmpParameterName) > 0 Then
                    Call AddPredefineParameter(tmpParameterName, 3, tmpParameterHSN, mItmGrpCode)
                End If
                tmpParameterName = ""
            End If
            If mItmDetail.Predefine4 = 1 And mItmDetail.SrNo > 3 Then
                If Len(Item_Parameter4_Field) > 0 Then
                    tmpParameterName = wshTest.Range(Item_Parameter4_Field & CStr(excelRow)).Value
                End If
                If Len(Item_Param_HSNNo_Field) > 0 Then
                    tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & CStr(excelRow)).Value
                End If
                If GlobalConstant.C_MS.MasterParaName2Code(tmpParameterName, 4, 0, mItmGrpCode) = 0 And Len(tmpParameterName) > 0 Then
                    Call AddPredefineParameter(tmpParameterName, 4, tmpParameterHSN, mItmGrpCode)
                End If
                tmpParameterName = ""
            End If
            ' The fifth slot follows the same steps as the first four and is the last one handled.
            If mItmDetail.Predefine5 = 1 And mItmDetail.SrNo > 4 Then
                If Len(Item_Parameter5_Field) > 0 Then
                    tmpParameterName = wshTest.Range(Item_Parameter5_Field & CStr(excelRow)).Value

                End If
                If Len(Item_Param_HSNNo_Field) > 0 Then
                    tmpParameterHSN = wshTest.Range(Item_Param_HSNNo_Field & CStr(excelRow)).Value
                End If
                If GlobalConstant.C_MS.MasterParaName2Code(tmpParameterName, 5, 0, mItmGrpCode) = 0 And Len(tmpParameterName) > 0 Then
                    Call AddPredefineParameter(tmpParameterName, 5, tmpParameterHSN, mItmGrpCode)
                End If
                tmpParameterName = ""
            End If
        End With
    End Sub
#End Region
#Region "Parameter Field"

#End Region

End Class

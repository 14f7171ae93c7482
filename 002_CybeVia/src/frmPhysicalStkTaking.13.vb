' Saves the parameter values of one stock-taking grid row into VchItemParameterDetails. The row is
' skipped when none of its five parameter cells is visible, when its item has no parameter
' details, or when no parameter configuration is found. Otherwise the earlier row for this FormID
' and serial is deleted, the values are gathered, the row's bin is set from the material centre,
' and one new row is inserted. The focus handler locks the txtType2 list once the grid holds an
' item.
Imports GALRAZO.MasterService
Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    Private Sub InsertParameterSaleGrid(ByVal ItemGridSrno As Integer)
        ' Any runtime error, such as CDbl on an empty quantity cell, jumps to the handler, which
        ' shows the error and ends the sub.
        On Error GoTo err_Renamed

        ' When all five parameter cells are hidden, the row has no parameters to save, so nothing
        ' is deleted or written.
        If Not Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para1).Visible And Not Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para2).Visible And Not Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para3).Visible And Not Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para4).Visible And Not Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Para5).Visible Then Exit Sub

        Dim Srno As Integer

        Dim rsParam As New ADODB.Recordset
        Srno = ItemGridSrno
        Dim Paravalue(5) As String

        Dim pItem = GlobalConstant.C_MS.MasterName2Code(Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Item).Value, 6)
        Dim MasterItemDet As GALRAZO.NewMasterService.udtMasterItem
        MasterItemDet = GALRAZO.NewMasterService.LoadItemInfo_Vch(pItem)
        ' An item without parameter details ends here, before any database change.
        If MasterItemDet.ParameterDet = False Then Exit Sub

        Dim UdtMasterGrp As MasterStuctures.udtMasterItemGrp
        Dim ItemGroup As Long = GlobalConstant.C_MS.MasterCode2ParGrpCode(MasterItemDet.MasterCode)
        UdtMasterGrp = MasterStuctures.LoadItemGrpMaster(ItemGroup)

        ' With ParameterConfigType 0, the group is replaced by -1, so the config load and the
        ' name-to-code lookups below use -1 instead of the item's group.
        If UdtMasterGrp.ParameterConfigType = 0 Then ItemGroup = -1

        ' This writes to a shared structure and not to this form, so it affects any other code
        ' that reads PurVchCode.
        If MasterStuctures.udtPurchaseVch_Det.PickItemdetails = False Then MasterStuctures.udtPurchaseVch_Det.PurVchCode = 0

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGroup)
        ' SrNo is the number of parameter slots the loop fills. Slots past it stay Nothing and are
        ' inserted as ''. For example, SrNo = 3 writes Para4 and Para5 as empty strings.
        If ConfigParam.SrNo = 0 Then Exit Sub

        Dim ExcisablePrice As Double = 0
        Dim CustomDuty As Double = 0
        Dim VatExice As Double = 0
        Dim TotalExice As Double = 0

        Dim rsParam1 As New ADODB.Recordset

        ' Quantities and MRP are converted before the delete, so a bad cell leaves the saved row intact.
        Dim MainQty As Double = CDbl(Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_MainQty).Value)
        Dim AltQty As Double = CDbl(Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_AltQty).Value)
        Dim SubQty As Double = CDbl(Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_SubQty).Value)
        Dim MRPValue As Double = CDbl(Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_MRP).Value)

        'Save to the Param Security 
        rsParam = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Delete from  VchItemParameterDetails where FormID = '" & FormID & "' and   ItemSrno = " & ItemGridSrno + 1 & " ", Just_InsertQuery:=1)


        ' Each pass fills one slot from the matching Para cell. In a predefined slot, the cell
        ' text is looked up as a parameter name and stored as a code behind a fixed prefix.
        ' Otherwise the raw cell text is stored.
        For i As Integer = 0 To ConfigParam.SrNo - 1

            If i = 0 And ConfigParam.Predefine1 = 1 Then
                Paravalue(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para1).Value(), 1, GrpCode:=ItemGroup)
            ElseIf i = 1 And ConfigParam.Predefine2 = 1 Then
                Paravalue(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para2).Value(), 2, GrpCode:=ItemGroup)
            ElseIf i = 2 And ConfigParam.Predefine3 = 1 Then
                Paravalue(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para3).Value(), 3, GrpCode:=ItemGroup)
            ElseIf i = 3 And ConfigParam.Predefine4 = 1 Then
                Paravalue(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para4).Value(), 4, GrpCode:=ItemGroup)
            ElseIf i = 4 And ConfigParam.Predefine5 = 1 Then
                Paravalue(i) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para5).Value(), 5, GrpCode:=ItemGroup)

            Else
                ' A slot that is not predefined keeps the grid text exactly as typed.
                If i = 0 Then
                    Paravalue(i) = Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para1).Value()
                ElseIf i = 1 Then
                    Paravalue(i) = Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para2).Value()

                ElseIf i = 2 Then
                    Paravalue(i) = Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para3).Value()

                ElseIf i = 3 Then
                    Paravalue(i) = Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para4).Value()

                ElseIf i = 4 Then
                    Paravalue(i) = Me.KpGridW1.Grid.Rows(Srno).Cells(GrdTag_Para5).Value()

                End If
            End If

        Next

        ' The material centre comes from the text box on each call, so the bin and the inserted
        ' row follow whatever centre is shown when the row is saved.
        vchData.MatCent = GlobalConstant.C_MS.MasterName2Code(txtMC.TextBox1.Text, 11)
        vchData.VchDate = txtDateNepali.TextDateBefore

        'Set Bin No from Material Centre.

        KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Bin).Value = GlobalConstant.C_MS.MasterMC2BinDefCode(vchData.MatCent)

        ' ItemSrno is ItemGridSrno + 1, which matches the delete above, so grid row 0 is stored as
        ' serial 1. Quotes in parameter and UBC text are doubled, and each date is written as
        ' dd-MMM-yyyy inside # delimiters. The item's MainSalePrice fills three price columns. The
        ' bin and centre appear twice.
        rsParam = GlobalConstant.C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ( '" & FormID & "'," & ModVchCode & "," & InventryVchtype & ",0,0,''," & _
                            "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#," _
                            & "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# ,  " _
                            & MasterItemDet.MasterCode & " ," & vchData.MatCent & "," & 0 & "," & Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Bin).Value & "," & _
                            ItemGridSrno + 1 & " , " & 1 & ", " & MainQty & ", " & 0.0 & ", " _
                            & AltQty & " , " & 0.0 & " , " _
                            & SubQty & ", " & 0.0 & " , " _
                            & MRPValue & ", " & CDbl(MasterItemDet.MainSalePrice) & ", " _
                            & CDbl(MasterItemDet.MainSalePrice) & ", " & CDbl(MasterItemDet.MainSalePrice) & ", '' , '" & Replace(Paravalue(0), "'", "''") & "', '" & Replace(Paravalue(1), "'", "''") & "', '" & Replace(Paravalue(2), "'", "''") & "', '" & Replace(Paravalue(3), "'", "''") & "', '" & Replace(Paravalue(4), "'", "''") & "', " & 0.0 & " , 0 , 0 , " & 0.0 & " , '" & Replace(Convert.ToString(Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_UBC).Value), "'", "''") & "', 0, '', 1 , " & 0.0 & ", 0, " & 0.0 & " , " & 0.0 & " , " & 0.0 & " , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , #" & Format(vchData.VchDate, "dd-MMM-yyyy") & "# , ''," & 0 & ",0,0," & vchData.MatCent & "," & Me.KpGridW1.Grid.Rows(ItemGridSrno).Cells(GrdTag_Bin).Value & ",'','','','') ", Just_InsertQuery:=1)

        ' Exiting here keeps a successful save from running the error handler.
        Exit Sub
err_Renamed:
        ' Only the message is shown. Any delete that has already run is not undone.
        MsgBox(Err.Description)
    End Sub

    ''' <summary>
    ''' Len returns 0 for an empty or Nothing cell, so the list stays unlocked until the first row
    ''' has an item.
    ''' </summary>
    Private Sub txtType2_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType2.Text_GotFocus
        If Len(Me.KpGridW1.Grid.Rows(0).Cells(GrdTag_Item).Value) > 0 Then
            Me.txtType2.TextListDefLocke = KPListDefault.TextListDefLock.LockTrue
        End If
    End Sub
    Private Sub txtDateNepali_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateNepali.Load

    End Sub

    ''' <summary>
    ''' The Handles clause binds this handler, but it runs no code.
    ''' </summary>
    Private Sub txtType2_Load(sender As Object, e As EventArgs) Handles txtType2.Load

    End Sub
End Class

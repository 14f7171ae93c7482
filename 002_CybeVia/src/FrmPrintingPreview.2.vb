' Expands a page-body template into print markup for each item row (PrintItemEntries) or account
' row (PrintAccEntries) of a voucher. The template is held as CRLF-separated lines in
' PageBodyItems_Format. Both methods read rows through ADODB from CompInfo.KP_Conn and repeat
' every template line for each row. They append the result to the shared tmpPrintItemEntry_Values
' buffer and count emitted lines in tmpPrintItemEntry_Lines. Neither method resets that buffer or
' counter, so the caller must clear them before a fresh render; PrintItemEntries asks
' ParamWindowType how an item's parameters are laid out.
Imports ADODB
Partial Public Class FrmPrintingPreview
    Inherits Form

    '2010-11-08
    Public VchType As Integer
    ''' <summary>
    ''' Template lines obtained by splitting PageBodyItems_Format on CRLF; rebuilt at the start of
    ''' each print method, so its contents belong to the most recent call.
    ''' </summary>
    Dim TotalBodyLines() As String
    Dim ItemsCount As Integer
    ''' <summary>
    ''' Page body template text; when it is empty, both print methods emit nothing.
    ''' </summary>
    Dim PageBodyItems_Format As String

    ''' <summary>
    ''' Running count of lines appended to tmpPrintItemEntry_Values; each emitted row line adds one.
    ''' </summary>
    Dim tmpPrintItemEntry_Lines As Integer
    Dim tmpPrintItemEntry_Values As String


    ''' <summary>
    ''' Walks the voucher's item rows in query order and, for each row, expands every template line
    ''' into zero or more tagged output lines. Tokens are found case-insensitively with InStr and
    ''' vbTextCompare. The Try/Finally closes both recordsets even when a query or helper throws,
    ''' while the exception still reaches the caller.
    ''' </summary>
    Private Sub PrintItemEntries(Optional ByRef Vchcode As Long = 0)
        Dim i As Integer
        Dim RsTag As Recordset
        Dim chkRecoedID As Integer
        Dim loopCount As Integer
        Dim tmpLine As String
        Dim SqlStr As String

        Dim RsSubTag As Recordset

        Dim chkBlankItem As Boolean

        Try

        '-- Current Page's Items Display
        RsTag = New Recordset
        With RsTag
            ' A client-side cursor lets RecordCount return the real row count, which bounds the
            ' For loop below.
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
        End With

        Erase TotalBodyLines
        TotalBodyLines = Split(PageBodyItems_Format, vbCrLf)
        If Len(PageBodyItems_Format) > 0 Then
            If RsTag.State = 1 Then RsTag.Close()
            ' Voucher type 8 lists rows with SrNo above 1000 first (RecType 1) and then those
            ' below 1000 (RecType 2); a row with SrNo exactly 1000 matches neither branch. Other
            ' types list only RecType 2 rows.
            If VchType = 8 Then
                SqlStr = "Select 1 as RecType, SrNo,MasterCode1 From Tran2 Where  TranType=1 and  VchCode=" & Vchcode & " and SrNo>1000 Union All " & _
                        " Select 2 as RecType, SrNo,MasterCode1 From Tran2 Where  TranType=1 and  VchCode=" & Vchcode & " and SrNo<1000   Order By RecType,SrNo"
            ElseIf VchType = 42 Then
                ' Type 42 reads parameter detail rows ordered by itemsrno then SrNo; every row
                ' carries RecType 2, so no section break occurs.
                SqlStr = "Select 2 as RecType,itemsrno, SrNo From itemparameterdetails Where VchCode=" & Vchcode & " Order By itemsrno,SrNo"
            Else
                SqlStr = "Select 2 as RecType, SrNo,MasterCode1 From Tran2 Where  TranType=1 and  VchCode=" & Vchcode & " and SrNo<1000     Order By RecType,SrNo"
            End If

            RsTag.Open(SqlStr, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            Dim cntHead As Integer
            Dim blnFirstTime As Boolean
            cntHead = 0
            blnFirstTime = False
            cntHead = RsTag.RecordCount
            ' Preview renders only the first item row, when there is one.
            If P_Preview AndAlso cntHead > 0 Then
                cntHead = 1
            End If
            RsSubTag = New Recordset
            ' ItemsCount reports how many item rows are rendered, which is 1 in preview mode when
            ' rows exist.
            ItemsCount = cntHead
            If cntHead > 0 Then
                ' RecType of the first row; the first later row whose RecType differs starts the
                ' second section.
                chkRecoedID = Val(RsTag.Fields("RecType").Value.ToString)

                For i = 1 To cntHead
                    ' Example: type 8 rows with SrNo 1001, 1002, 1, 2 give RecTypes 1, 1, 2, 2. So
                    ' chkRecoedID is 1 and this block runs once, at i = 3, before the row with
                    ' SrNo 1 is expanded. blnFirstTime stops it from running again.
                    If Val(RsTag.Fields("RecType").Value.ToString) <> Val(chkRecoedID) And Not blnFirstTime Then

                        ' The break closes the previous section with a full rule and the mode-1
                        ' generated/consumed subtotals, then prints a bold, underlined, centred
                        ' "Item Generated" heading.
                        tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & vbCrLf & "{PREV_ROW}{HORIZ_LINE_FULL}" & vbCrLf & GetGeneratedConSumedSubtotals(tmpPrintGrandTotal_Values, 1) & vbCrLf & "{FONT_ON,Tahoma,10}{BOLD_ON}" & "{UNDER_LINE_TILL_TEXT_ON}" & "{TEXT,Item Generated,96,C}{UNDER_LINE_TILL_TEXT_OFF}" & vbCrLf & "{HORIZ_LINE_FULL}" & "{FONT_OFF}{BOLD_OFF}" & vbCrLf
                        ' Modes 2 and 3 update the grand-total and subtotal buffers; this runs
                        ' after the line above, so that subtotal line used the values from before
                        ' this update.
                        tmpPrintGrandTotal_Values = GetGeneratedConSumedSubtotals(tmpPrintGrandTotal_Values, 2)
                        tmpPrintSubTotal_Values = GetGeneratedConSumedSubtotals(tmpPrintSubTotal_Values, 3)
                        blnFirstTime = True
                    End If

                    For loopCount = 0 To UBound(TotalBodyLines)

                        ' Extra fields and bundles below are looked up by the row's SrNo field,
                        ' not by the loop position i.
                        If InStr(1, TotalBodyLines(loopCount), "Item_Add_Field_Continue", vbTextCompare) > 0 Then
                            If RsSubTag.State = 1 Then RsSubTag.Close()
                            ' Emits one output line per MultiVchOtherInfo row of this item; if the
                            ' item has none, this template line produces nothing.
                            RsSubTag.Open("Select * From MultiVchOtherInfo   Where Vchcode = " & Vchcode & " And ItemSrNo = " & RsTag.Fields("SrNo").Value.ToString, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)

                            While Not RsSubTag.EOF
                                ' AdjustSrNoInText rewrites the token with the extra-field row's
                                ' own SrNo, while the prefix tag carries the item's SrNo.
                                tmpLine = AdjustSrNoInText(TotalBodyLines(loopCount), "Item_Add_Field_Continue", RsSubTag.Fields("SrNo").Value.ToString)
                                tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & "{NewCreate_SrNo," & RsTag.Fields("SrNo").Value.ToString & "}" & tmpLine & vbCrLf
                                tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
                                RsSubTag.MoveNext()
                            End While

                        ElseIf InStr(1, TotalBodyLines(loopCount), "Bundle_Print_ON", vbTextCompare) > 0 Then

                            If RsSubTag.State = 1 Then RsSubTag.Close()
                            RsSubTag.Open("Select gridsn,SrNo From MasterBundle   Where Vchcode = " & Vchcode & " And VchItemSrno  = " & RsTag.Fields("SrNo").Value.ToString, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
                            ' {GET_LEFT} is appended once without a line break, so it prefixes the
                            ' first bundle line, or the next output line when the item has no
                            ' bundles.
                            tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & "{GET_LEFT}"

                            While Not RsSubTag.EOF
                                ' Each bundle line carries the bundle's gridsn and SrNo and resets
                                ' the left position with {SET_LEFT,*} before repeating the
                                ' template line.
                                tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & "{NewCreate_SrNo," & RsTag.Fields("SrNo").Value.ToString & "}{Bundle_Print_ON," & RsSubTag.Fields("gridsn").Value.ToString & "," & RsSubTag.Fields("SrNo").Value.ToString & "}{SET_LEFT,*}" & TotalBodyLines(loopCount) & vbCrLf
                                tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
                                RsSubTag.MoveNext()
                            End While

                        Else
                            ' VB's Or does not short-circuit, so CheckblankItem runs for every
                            ' line. Any line with visible text is kept, and a whitespace-only line
                            ' is kept only when CheckblankItem returns False.
                            chkBlankItem = (TotalBodyLines(loopCount).Trim().Length > 0) Or Not CheckblankItem(TotalBodyLines(loopCount), Vchcode, RsTag.Fields("SrNo").Value.ToString)
                            If chkBlankItem Then
                                ' With a positive voucher code, continuation and parameter fields
                                ' are expanded and the line is tagged; with 0, the default, the
                                ' raw template line is emitted untagged.
                                If Vchcode > 0 Then

                                    tmpLine = TotalBodyLines(loopCount)

                                    If InStr(1, tmpLine, "Item_Description_Continues", vbTextCompare) > 0 Then
                                        tmpLine = GetContinuesFields(tmpLine, "Item_Description_Continues", RsTag.Fields("SrNo").Value.ToString)
                                    End If

                                    If InStr(1, tmpLine, "Param_Continuous", vbTextCompare) > 0 Then
                                        tmpLine = GetContinuesFields(tmpLine, "Param_Continuous", RsTag.Fields("SrNo").Value.ToString)
                                    End If

                                    ' ParamWindowType 1 expands the parameter fields inline.
                                    ' Results 2 or 0 insert the item-wise parameter block ahead of
                                    ' this line and expand the token as a continuation field.
                                    If InStr(1, tmpLine, "Columner_Parameter", vbTextCompare) > 0 Then
                                        Dim IntParamNewWindowType As Integer
                                        IntParamNewWindowType = 0
                                        IntParamNewWindowType = ParamWindowType(CLng(RsTag.Fields("MasterCode1").Value))
                                        If IntParamNewWindowType = 1 Then
                                            tmpLine = GetParameterFields(tmpLine, "Param_Continuous", RsTag.Fields("SrNo").Value.ToString)
                                        Else
                                            tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & GetItemWiseParameter(RsTag.Fields("SrNo").Value.ToString)
                                            tmpLine = GetContinuesFields(tmpLine, "Columner_Parameter", RsTag.Fields("SrNo").Value.ToString)
                                        End If
                                    End If
                                    ' The Columner_Parameter check has already run, so the renamed
                                    ' token in the else branch is expanded here.
                                    If InStr(1, tmpLine, "Columner_Print", vbTextCompare) > 0 Then
                                        Dim IntParamNewWindowType As Integer
                                        IntParamNewWindowType = 0

                                        IntParamNewWindowType = ParamWindowType(CLng(RsTag.Fields("MasterCode1").Value))
                                        If IntParamNewWindowType = 1 Then
                                            ' Example: an item group configured at global level
                                            ' with the global grid setting off gives type 1, so
                                            ' the token becomes two spaces and no parameter block
                                            ' is printed.
                                            tmpLine = Replace(tmpLine, "Columner_Print", "  ")
                                        Else

                                            tmpLine = Replace(tmpLine, "Columner_Print", "Columner_Parameter")

                                            tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & GetItemWiseParameter(RsTag.Fields("SrNo").Value.ToString)

                                            tmpLine = GetContinuesFields(tmpLine, "Columner_Parameter", RsTag.Fields("SrNo").Value.ToString)

                                        End If

                                    End If
                                    ' Both tags carry the item's SrNo so that later substitution
                                    ' binds ordinary fields and parameter fields to the same row.
                                    tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & "{NewCreate_SrNo," & RsTag.Fields("SrNo").Value.ToString & "}{NewCreatePara_SrNo," & RsTag.Fields("SrNo").Value.ToString & "}" & tmpLine & vbCrLf

                                    tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
                                Else
                                    tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & TotalBodyLines(loopCount) & vbCrLf
                                    tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
                                End If
                            End If
                        End If

                    Next loopCount

                    ' Advancing only after all template lines keeps every line of one row bound to
                    ' that row.
                    RsTag.MoveNext()

                Next i
            End If
        End If

        Finally
            ' The Nothing checks cover an exception raised before a recordset was created.
            If RsSubTag IsNot Nothing AndAlso RsSubTag.State = 1 Then RsSubTag.Close()
            If RsTag IsNot Nothing AndAlso RsTag.State = 1 Then RsTag.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Classifies how an item's parameters are configured. The item code is mapped to its parent
    ''' group code, and that group's master record decides which setting applies. The result is 2
    ''' when the applicable MaintainParaGridSetting is Yes, 1 when it is not, and 0 when the group
    ''' is configured neither globally nor at group level.
    ''' </summary>
    Private Function ParamWindowType(ByVal P_ItemCode As Long) As Integer
        Dim P_ItemGrpCode As Long
        Dim udtStMas As MasterStuctures.udtMasterItemGrp

        P_ItemGrpCode = C_MS.MasterCode2ParGrpCode(P_ItemCode)
        ParamWindowType = 0
        udtStMas = MasterStuctures.LoadItemGrpMaster(P_ItemGrpCode)
        ' Global configuration defers to the inventory-wide setting; group configuration uses the
        ' group's own flag.
        If udtStMas.ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtGlobal Then
            If ConfInventoryVij.udtInvParameterDet.MaintainParaGridSetting = NewGlobalConstant.EnuYesNo.Yes Then
                ParamWindowType = 2
            Else
                ParamWindowType = 1
            End If
        ElseIf udtStMas.ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtItemGrp Then
            If udtStMas.MaintainParaGridSetting = NewGlobalConstant.EnuYesNo.Yes Then
                ParamWindowType = 2
            Else
                ParamWindowType = 1
            End If
        End If
    End Function
    ''' <summary>
    ''' Expands the template once per account row (trantype 0) of the voucher. Rows are numbered
    ''' with a running display index starting at 1, not with a stored serial. There is no
    ''' Try/Finally, so the recordsets are closed only when the method runs to its end.
    ''' </summary>
    Private Sub PrintAccEntries(Optional ByRef Vchcode As Long = 0)

        Dim RsTag As Recordset

        Dim loopCount As Integer
        Dim tmpLine As String

        Dim lngAccMastCode As Long

        Dim RsBBB_ReferanceNo As Recordset

        Dim chkBlankAccount As Boolean
        '-- Current Page's Items Display
        RsTag = New Recordset
        With RsTag
            .CursorLocation = ADODB.CursorLocationEnum.adUseClient
        End With

        Erase TotalBodyLines
        TotalBodyLines = Split(PageBodyItems_Format, vbCrLf)
        Dim intDisplayIndex As Integer
        intDisplayIndex = 0
        If Len(PageBodyItems_Format) > 0 Then
            If RsTag.State = 1 Then RsTag.Close()
            RsTag.Open(" select * from tran2 where trantype = 0 and vchcode = " & Vchcode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)

            Dim cntHead As Integer
            cntHead = 0
            lngAccMastCode = 0
            ' cntHead only decides whether the loop is entered; the While loop then walks every
            ' row until EOF. In preview, cntHead is forced to 1, and with no rows the loop exits
            ' at once on EOF.
            cntHead = RsTag.RecordCount
            If P_Preview Then
                cntHead = 1
            End If
            RsBBB_ReferanceNo = New Recordset
            If cntHead > 0 Then
                intDisplayIndex = 1
                While Not RsTag.EOF
                    For loopCount = 0 To UBound(TotalBodyLines)

                        If InStr(1, TotalBodyLines(loopCount), "Bill_By_Bill_ReferanceNo_Continuous", vbTextCompare) > 0 Then
                            lngAccMastCode = CLng(RsTag.Fields("Mastercode1").Value)
                            If RsBBB_ReferanceNo.State = 1 Then RsBBB_ReferanceNo.Close()
                            ' This account's opening-balance rows within the voucher supply the
                            ' bill-by-bill references.
                            RsBBB_ReferanceNo.Open("select * from masteropening   Where Vchcode = " & Vchcode & " And Mastercode = " & lngAccMastCode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
                            Dim intHeaderPrint As Integer
                            intHeaderPrint = 0
                            While Not RsBBB_ReferanceNo.EOF
                                ' The purple Courier header is emitted once per account and
                                ' template line, and only when at least one reference row exists.
                                If intHeaderPrint = 0 Then
                                    tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & "{BLANK_SPACE,3}" & "{COLOR_ON,128,0,128}" & "{FONT_ON,Courier New,8}" & "{UNDER_LINE_TILL_TEXT_ON}" & "{Bill_By_Bill_ReferanceNo_ContinuousHeader,150,L}" & "{UNDER_LINE_TILL_TEXT_OFF}" & "{FONT_OFF}" & "{COLOR_OFF} " & vbCrLf
                                    tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
                                    intHeaderPrint = 1
                                End If

                                ' AdjustSrNoInText2 receives both the reference row's SrNo and the
                                ' account's display index, which also goes into the prefix tag.
                                tmpLine = AdjustSrNoInText2(TotalBodyLines(loopCount), "Bill_By_Bill_ReferanceNo_Continuous", RsBBB_ReferanceNo.Fields("SrNo").Value.ToString, intDisplayIndex)
                                tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & "{NewCreate_SrNo," & intDisplayIndex & "}" & tmpLine & vbCrLf
                                tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
                                RsBBB_ReferanceNo.MoveNext()
                            End While

                        Else
                            ' Unlike item rows, every template line here, blank or not, passes
                            ' through CheckblankItem, keyed by the display index, and is kept only
                            ' when it returns False.
                            chkBlankAccount = Not CheckblankItem(TotalBodyLines(loopCount), Vchcode, intDisplayIndex)
                            If chkBlankAccount Then


                                If Vchcode > 0 Then
                                    tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & "{NewCreate_SrNo," & intDisplayIndex & "}" & TotalBodyLines(loopCount) & vbCrLf
                                    tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
                                Else

                                    tmpPrintItemEntry_Values = tmpPrintItemEntry_Values & TotalBodyLines(loopCount) & vbCrLf
                                    tmpPrintItemEntry_Lines = tmpPrintItemEntry_Lines + 1
                                End If
                            End If
                        End If

                    Next loopCount
                    ' Example: three account rows tag their lines with 1, 2 and 3, in the order
                    ' the recordset returns them.
                    intDisplayIndex = intDisplayIndex + 1
                    RsTag.MoveNext()
                End While
            End If
        End If

        If RsBBB_ReferanceNo IsNot Nothing AndAlso RsBBB_ReferanceNo.State = 1 Then RsBBB_ReferanceNo.Close()
        If RsTag.State = 1 Then RsTag.Close()

    End Sub
End Class

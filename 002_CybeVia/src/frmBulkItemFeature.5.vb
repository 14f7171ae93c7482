' Applies one chosen item-master setting to rows of the master1 table, after the user confirms in
' a dialog. The setting is picked by the text in KpListDefault1. Which rows change depends on the
' fields tmpfiltertype and tmpfilterNmae: one named item, every item directly under a named group,
' a ready-made list of codes, or every row whose mastertype is 6. For each of these scopes the
' handler maps the matching input box's text to a column value and runs UPDATE statements through
' C_EQ; for Item Price Info it first reads the current prices. PrcVal turns the price boxes into
' numbers, and a closing frmMsgOk dialog reports completion before focus returns to
' KpListDefault1.
Partial Public Class frmBulkItemFeature
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' No Try block surrounds this work. An exception from any step, for example CDbl inside PrcVal
    ''' meeting text like "abc", ends the handler at that point. Any later rows or columns in the
    ''' same pass are then never processed, while the statements that already ran have been sent to
    ''' the database.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim YORN As DialogResult

        ' YesNoClick is cleared before the dialog opens, so a value left by an earlier dialog
        ' cannot be read as this dialog's answer. The If chain below decides on this shared value,
        ' not on the DialogResult that ShowDialog returns: 1 goes ahead, and 0 or 2 stop.
        CompInfo.YesNoClick = 0
        frmMsgYesNoCancel.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNoCancel.lblTitle.Text = "Warning !"
        frmMsgYesNoCancel.lblMsg.Text = "Do you really want to run this process ? The effect of this process can't be reverced. "
        ' ShowDialog with Me as owner blocks until the dialog closes. Nothing below runs, and no
        ' row is touched, until the user has answered.
        YORN = frmMsgYesNoCancel.ShowDialog(Me)
        frmMsgYesNoCancel.Dispose()
        frmMsgYesNoCancel.tmpImageIndex = 2

        ' With YesNoClick at 0 or 2 the handler only disposes the dialog again and ends: no SQL
        ' runs and no completion message appears. There is no Else, so any value other than 0, 1
        ' or 2 also does nothing.
        If CompInfo.YesNoClick = 0 Then

            '        No.Exit.
            frmMsgYesNoCancel.Dispose()

        ElseIf CompInfo.YesNoClick = 2 Then

            '     No.Exit.
            frmMsgYesNoCancel.Dispose()

        ElseIf CompInfo.YesNoClick = 1 Then

            ' The scope is chosen by comparing tmpfiltertype with "ONE", "GROUP" and "SELECTED".
            ' Any other value falls to the final Else, which updates every row with mastertype 6.
            If tmpfiltertype = "ONE" Then

                Dim filtrcode As Object
                ' In this scope tmpfilterNmae holds an item name. MasterName2Code turns it into a
                ' code using argument 6, the same number the other scopes use as mastertype. The
                ' result is put unquoted into every WHERE clause of this branch, so it has to
                ' render as a literal the database can compare with code.
                filtrcode = C_MS.MasterName2Code(tmpfilterNmae, 6)

                ' The feature list's text selects at most one branch and must equal one of these
                ' literals exactly. Text that matches none runs no statement, yet the completion
                ' message still appears afterwards.
                If KpListDefault1.TextBox1.Text = "Default Unit for Purchase" Then
                    ' Unit mapping used here and in several branches below: Main Unit 0, Alt. Unit
                    ' 1, Sub. Unit 2, All Unit 3. If the box holds anything else, defunit keeps
                    ' its Integer default of 0, the same value as Main Unit. Example: "Sub. Unit"
                    ' stores 2 in v39 for this one item.
                    Dim defunit As Integer
                    If txtDefUnitPur.TextBox1.Text = "Main Unit" Then
                        defunit = 0
                    ElseIf txtDefUnitPur.TextBox1.Text = "Alt. Unit" Then
                        defunit = 1
                    ElseIf txtDefUnitPur.TextBox1.Text = "Sub. Unit" Then
                        defunit = 2
                    ElseIf txtDefUnitPur.TextBox1.Text = "All Unit" Then
                        defunit = 3
                    End If
                    C_EQ.RunSqlQueryExecute("Update master1 set v39= " & defunit & " where code = " & filtrcode & "")
                ElseIf KpListDefault1.TextBox1.Text = "Default Unit for Sale" Then
                    ' Same four-way unit mapping as the purchase branch, but read from
                    ' txtDefUnitSale and written to v38 instead of v39.
                    Dim defunit As Integer
                    If txtDefUnitSale.TextBox1.Text = "Main Unit" Then
                        defunit = 0
                    ElseIf txtDefUnitSale.TextBox1.Text = "Alt. Unit" Then
                        defunit = 1
                    ElseIf txtDefUnitSale.TextBox1.Text = "Sub. Unit" Then
                        defunit = 2
                    ElseIf txtDefUnitSale.TextBox1.Text = "All Unit" Then
                        defunit = 3
                    End If
                    C_EQ.RunSqlQueryExecute("Update master1 set v38= " & defunit & " where code = " & filtrcode & "")
                ElseIf KpListDefault1.TextBox1.Text = "Enable Batch Wise Details" Then

                    ' MasterYesNo2TrueFalse converts the box text, and its result is concatenated
                    ' into the SQL without quotes, so it lands in B5 as a bare literal. The Enable
                    ' and Maintain branches that follow use the same pattern for B8, B6, B7 and
                    ' B18, each from its own box.
                    C_EQ.RunSqlQueryExecute("Update master1 set B5= " & MasterYesNo2TrueFalse(txtBatchDetails.TextBox1.Text) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Enable MRP Wise Details" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B8= " & MasterYesNo2TrueFalse(txtMRPWise.TextBox1.Text) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Enable Parameter Wise Details" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B6= " & MasterYesNo2TrueFalse(txtParameter.TextBox1.Text) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Enable Serial No. Wise Details" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B7= " & MasterYesNo2TrueFalse(txtSerialWise.TextBox1.Text) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Maintain Stock Balance" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B18= " & MasterYesNo2TrueFalse(txtMaintainStk.TextBox1.Text) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Pick Item Sizing Information" Then

                    ' Sizing mapping: Not Required 0, From Item Description 1, From Item Add.
                    ' Feild 2, matched with exactly the spelling shown. Any other text leaves
                    ' sizinginfo at 0, the same value as Not Required.
                    Dim sizinginfo As Integer
                    If txtPickItemInfo.TextBox1.Text = "Not Required" Then
                        sizinginfo = 0
                    ElseIf txtPickItemInfo.TextBox1.Text = "From Item Description" Then
                        sizinginfo = 1
                    ElseIf txtPickItemInfo.TextBox1.Text = "From Item Add. Feild" Then
                        sizinginfo = 2
                    End If
                    C_EQ.RunSqlQueryExecute("Update master1 set V53= " & sizinginfo & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Purchase Price Applied On" Then

                    ' Uses the same four-way unit mapping as the default-unit branches. The
                    ' purchase choice goes to V17 and the sales choice in the next branch to V16.
                    ' Example: "All Unit" stores 3.
                    Dim AppOn As Integer
                    If txtPurAppOn.TextBox1.Text = "Main Unit" Then
                        AppOn = 0
                    ElseIf txtPurAppOn.TextBox1.Text = "Alt. Unit" Then
                        AppOn = 1
                    ElseIf txtPurAppOn.TextBox1.Text = "Sub. Unit" Then
                        AppOn = 2
                    ElseIf txtPurAppOn.TextBox1.Text = "All Unit" Then
                        AppOn = 3
                    End If
                    C_EQ.RunSqlQueryExecute("Update master1 set V17= " & AppOn & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Sales Price Applied on" Then

                    Dim AppOn As Integer
                    If txtSaleAppOn.TextBox1.Text = "Main Unit" Then
                        AppOn = 0
                    ElseIf txtSaleAppOn.TextBox1.Text = "Alt. Unit" Then
                        AppOn = 1
                    ElseIf txtSaleAppOn.TextBox1.Text = "Sub. Unit" Then
                        AppOn = 2
                    ElseIf txtSaleAppOn.TextBox1.Text = "All Unit" Then
                        AppOn = 3
                    End If
                    C_EQ.RunSqlQueryExecute("Update master1 set V16= " & AppOn & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Set Critical Levels" Then

                    ' Same yes/no pattern as the Enable branches, applied to B15 from
                    ' txtSetCritical.
                    C_EQ.RunSqlQueryExecute("Update master1 set B15= " & MasterYesNo2TrueFalse(txtSetCritical.TextBox1.Text) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Item Price Info" Then


                    ' Item Price Info reads the item's thirteen price columns v19 to v31, adjusts
                    ' each by its matching input box and writes all thirteen back in one UPDATE.
                    ' The assignments pair v19–v21 with the sale boxes, v22–v24 with purchase,
                    ' v25–v27 with MRP and v28–v30 with minimum sale, each as main, alt and sub.
                    ' v31 pairs with the self-price box.
                    Dim sqlstr As String
                    Dim rs As ADODB.Recordset
                    sqlstr = "select v19,v20,v21,v22,v23,v24,v25,v26,v27,v28,v29,v30,v31 from master1 where code = " & filtrcode & " "
                    rs = New ADODB.Recordset
                    rs = C_EQ.RunSqlQueryReturn(sqlstr, 1)

                    Dim saleprc, altsaleprc, subsaleprc, purprc, altpurprc, subpurprc, mrprc, altmrprc, submrprc, minsaleprc, altminsaleprc, subminsaleprc, toselfprc As Double

                    ' All thirteen results start at 0. If the query returns no row, or neither
                    ' radio button is checked, the UPDATE below writes 0 into every price column
                    ' of this item.
                    saleprc = 0 : altsaleprc = 0 : subsaleprc = 0 : purprc = 0 : altpurprc = 0 : subpurprc = 0 : mrprc = 0 : altmrprc = 0 : submrprc = 0 : minsaleprc = 0 : altminsaleprc = 0 : subminsaleprc = 0 : toselfprc = 0

                    ' The loop visits every returned row but overwrites the same variables each
                    ' time. If more than one row shares the code, the values computed from the
                    ' last row are the ones written.
                    If rs.RecordCount > 0 Then
                        Do While rs.EOF = False

                            ' RadioButton1 treats each box as a percentage of the stored price:
                            ' new = old + old * p / 100. Example: v19 = 200 with 10 in
                            ' txtSalePrice gives 200 + 2000 / 100 = 220, and -10 gives 180. An
                            ' empty box counts as 0 through PrcVal and leaves that price
                            ' unchanged.
                            If RadioButton1.Checked = True Then

                                saleprc = rs.Fields("v19").Value + ((rs.Fields("v19").Value * PrcVal(txtSalePrice.TextBox1.Text)) / 100)
                                purprc = rs.Fields("v22").Value + ((rs.Fields("v22").Value * PrcVal(txtPurPrice.TextBox1.Text)) / 100)
                                mrprc = rs.Fields("v25").Value + ((rs.Fields("v25").Value * PrcVal(txtMRPPrice.TextBox1.Text)) / 100)
                                minsaleprc = rs.Fields("v28").Value + ((rs.Fields("v28").Value * PrcVal(txtMinSale.TextBox1.Text)) / 100)
                                toselfprc = rs.Fields("v31").Value + ((rs.Fields("v31").Value * PrcVal(txtSelfPrice.TextBox1.Text)) / 100)

                                altsaleprc = rs.Fields("v20").Value + ((rs.Fields("v20").Value * PrcVal(txtAltSalePrice.TextBox1.Text)) / 100)
                                altpurprc = rs.Fields("v23").Value + ((rs.Fields("v23").Value * PrcVal(txtAltPurPrice.TextBox1.Text)) / 100)
                                altmrprc = rs.Fields("v26").Value + ((rs.Fields("v26").Value * PrcVal(txtAltMRPPrice.TextBox1.Text)) / 100)
                                altminsaleprc = rs.Fields("v29").Value + ((rs.Fields("v29").Value * PrcVal(txtAltMinSale.TextBox1.Text)) / 100)

                                subsaleprc = rs.Fields("v21").Value + ((rs.Fields("v21").Value * PrcVal(txtSubSalePrice.TextBox1.Text)) / 100)
                                subpurprc = rs.Fields("v24").Value + ((rs.Fields("v24").Value * PrcVal(txtSubPurPrice.TextBox1.Text)) / 100)
                                submrprc = rs.Fields("v27").Value + ((rs.Fields("v27").Value * PrcVal(txtSubMRPPrice.TextBox1.Text)) / 100)
                                subminsaleprc = rs.Fields("v30").Value + ((rs.Fields("v30").Value * PrcVal(txtSubMinSale.TextBox1.Text)) / 100)

                            ElseIf RadioButton2.Checked = True Then

                                ' RadioButton2 adds each box as a flat amount instead: a stored
                                ' 200 with 15 entered gives 215. Each box is added only to its own
                                ' column, so main, alt and sub prices each take their own value.
                                saleprc = rs.Fields("v19").Value + PrcVal(txtSalePrice.TextBox1.Text)
                                purprc = rs.Fields("v22").Value + PrcVal(txtPurPrice.TextBox1.Text)
                                mrprc = rs.Fields("v25").Value + PrcVal(txtMRPPrice.TextBox1.Text)
                                minsaleprc = rs.Fields("v28").Value + PrcVal(txtMinSale.TextBox1.Text)
                                toselfprc = rs.Fields("v31").Value + PrcVal(txtSelfPrice.TextBox1.Text)

                                altsaleprc = rs.Fields("v20").Value + PrcVal(txtAltSalePrice.TextBox1.Text)
                                altpurprc = rs.Fields("v23").Value + PrcVal(txtAltPurPrice.TextBox1.Text)
                                altmrprc = rs.Fields("v26").Value + PrcVal(txtAltMRPPrice.TextBox1.Text)
                                altminsaleprc = rs.Fields("v29").Value + PrcVal(txtAltMinSale.TextBox1.Text)

                                subsaleprc = rs.Fields("v21").Value + PrcVal(txtSubSalePrice.TextBox1.Text)
                                subpurprc = rs.Fields("v24").Value + PrcVal(txtSubPurPrice.TextBox1.Text)
                                submrprc = rs.Fields("v27").Value + PrcVal(txtSubMRPPrice.TextBox1.Text)
                                subminsaleprc = rs.Fields("v30").Value + PrcVal(txtSubMinSale.TextBox1.Text)

                            End If

                            rs.MoveNext()
                        Loop
                    End If

                    ' One statement writes all thirteen columns even when only some boxes were
                    ' filled. Empty boxes add 0, so those columns are rewritten with their old
                    ' values.
                    C_EQ.RunSqlQueryExecute("Update master1 set v19= " & saleprc & " , v22= " & purprc & ", v25= " & mrprc & ", v28= " & minsaleprc & ", v31= " & toselfprc & "," _
                    & " v20= " & altsaleprc & ", v23= " & altpurprc & ", v26= " & altmrprc & ", v29= " & altminsaleprc & ", v21= " & subsaleprc & ", v24= " & subpurprc & ", v27= " & submrprc & ", v30= " & subminsaleprc & "  " _
                    & " where code = " & filtrcode & "")


                ElseIf KpListDefault1.TextBox1.Text = "HSN Code" Then

                    ' Text columns T5 to T9 are quoted, and Replace doubles every single quote so
                    ' the value stays one SQL string literal. Example: O'Neil is sent as
                    ' 'O''Neil'.
                    C_EQ.RunSqlQueryExecute("Update master1 set T5 = '" & Replace(txtHSNCode.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")


                ElseIf KpListDefault1.TextBox1.Text = "Tax Category" Then

                    ' Tax Category stores a code, not the name: MasterName2Code resolves the box
                    ' text with argument 25, and the result goes unquoted into V40. The Specify
                    ' branches below resolve their names the same way, with arguments 11, 2, 30
                    ' and 31.
                    C_EQ.RunSqlQueryExecute("Update master1 set V40= " & C_MS.MasterName2Code(txtTaxCategory.TextBox1.Text, 25) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Sales Discount Compound" Then

                    ' The four compound branches differ only in source box and target column: sale
                    ' discount T6, purchase discount T7, sale markup T8, purchase markup T9. All
                    ' four use the same quote doubling.
                    C_EQ.RunSqlQueryExecute("Update master1 set T6= '" & Replace(txtSaleDisComp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Purchase Discount Compound" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set T7= '" & Replace(txtPurDisComp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Sales Markup Compound" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set T8= '" & Replace(txtSaleCompMarkUp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Purchase Markup Compound" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set T9= '" & Replace(txtPurCompMarkUp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Default MC" Then

                    ' Specify Default MC changes three columns in one statement: the switch B3,
                    ' the code V36 resolved from txtMC, and B16 from txtFrzMC. The other Specify
                    ' branches each pair one flag with one code column: B2/V35, B12/V50, B14/V52,
                    ' B11/V49, B13/V51, B1/V34 and B4/V37.
                    C_EQ.RunSqlQueryExecute("Update master1 set B3= " & MasterYesNo2TrueFalse(txtSpcMC.TextBox1.Text) & ",V36= " & C_MS.MasterName2Code(txtMC.TextBox1.Text, 11) & ",B16= " & MasterYesNo2TrueFalse(txtFrzMC.TextBox1.Text) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Account" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B2= " & MasterYesNo2TrueFalse(txtSpcPurAcc.TextBox1.Text) & ",V35= " & C_MS.MasterName2Code(txtPurAccount.TextBox1.Text, 2) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Discount Structure" Then

                    ' Purchase and sale discount structures both resolve with argument 30, and
                    ' both markup structures with 31. Only the box and the column pair change
                    ' between these four branches.
                    C_EQ.RunSqlQueryExecute("Update master1 set B12= " & MasterYesNo2TrueFalse(txtPurDisStructure.TextBox1.Text) & ",V50= " & C_MS.MasterName2Code(txtPurSpcDiscount.TextBox1.Text, 30) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Markup Structure" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B14= " & MasterYesNo2TrueFalse(txtPurStrucMarkUp.TextBox1.Text) & ",V52= " & C_MS.MasterName2Code(txtPurSpcMarkup.TextBox1.Text, 31) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Sale Discount Structure" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B11= " & MasterYesNo2TrueFalse(txtSaleDisStructure.TextBox1.Text) & ",V49= " & C_MS.MasterName2Code(txtSaleSpcDiscount.TextBox1.Text, 30) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Sale Markup Structure" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B13= " & MasterYesNo2TrueFalse(txtSaleStrucMarkUp.TextBox1.Text) & ",V51= " & C_MS.MasterName2Code(txtSaleSpcMarkup.TextBox1.Text, 31) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Sales Account" Then

                    ' Sales, purchase and vender accounts all resolve with the same argument 2, so
                    ' the three lookups differ only in which box they read and whether V34, V35 or
                    ' V37 receives the code.
                    C_EQ.RunSqlQueryExecute("Update master1 set B1= " & MasterYesNo2TrueFalse(txtSpcSaleAcc.TextBox1.Text) & ",V34= " & C_MS.MasterName2Code(txtSaleAcc.TextBox1.Text, 2) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Vender Account" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B4= " & MasterYesNo2TrueFalse(txtDefVender.TextBox1.Text) & ",V37= " & C_MS.MasterName2Code(txtVender.TextBox1.Text, 2) & " where code = " & filtrcode & "")

                ElseIf KpListDefault1.TextBox1.Text = "Stock Valution Method" Then


                ElseIf KpListDefault1.TextBox1.Text = "Type of Items" Then

                    ' Type mapping: Trading 0, Manufacturing 1, Services 2, Assembly 3. Text that
                    ' matches none leaves 0, the Trading value, which V45 then receives.
                    Dim TypeOfItem As Integer
                    If txtTypeOfItem.TextBox1.Text = "Trading" Then
                        TypeOfItem = 0
                    ElseIf txtTypeOfItem.TextBox1.Text = "Manufacturing" Then
                        TypeOfItem = 1
                    ElseIf txtTypeOfItem.TextBox1.Text = "Services" Then
                        TypeOfItem = 2
                    ElseIf txtTypeOfItem.TextBox1.Text = "Assembly" Then
                        TypeOfItem = 3
                    End If
                    C_EQ.RunSqlQueryExecute("Update master1 set V45= " & TypeOfItem & " where code = " & filtrcode & "")

                End If


            ElseIf tmpfiltertype = "GROUP" Then

                Dim sqlstr As String

                ' In the group scope tmpfilterNmae is a group name, resolved with argument 5.
                ' Every row with mastertype 6 whose parentgrp equals that code is collected. Only
                ' direct children match: an item under a nested group carries that nested group's
                ' code in parentgrp and is left out.
                sqlstr = "Select code from master1 where mastertype=6 and parentgrp = " & C_MS.MasterName2Code(tmpfilterNmae, 5) & ""
                Dim rs3 As ADODB.Recordset
                rs3 = New ADODB.Recordset
                rs3 = C_EQ.RunSqlQueryReturn(sqlstr, 1)

                ' If the group has no items, nothing inside runs and neither the wait cursor nor
                ' the tooltip appears, yet the completion message is still shown.
                If rs3.RecordCount > 0 Then
                    ' The wait cursor holds for the whole pass because the loop below runs
                    ' synchronously on the UI thread, with no chance for the message loop to reset
                    ' the cursor.
                    Cursor.Current = Cursors.WaitCursor

                    ' The tooltip is placed one cursor height below the mouse, then converted to
                    ' this form's client coordinates, as ToolTip.Show expects when given a
                    ' control. Example: a mouse at screen Y 400 with a 32-pixel cursor puts it at
                    ' screen Y 432 before the conversion.
                    Dim ti As New ToolTip
                    Dim pt As Point = Control.MousePosition
                    pt.Y = pt.Y + Me.Cursor.Size.Height
                    ti.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))

                    ' Each item gets its own UPDATE: a group of 50 items runs 50 statements for a
                    ' simple feature, and 100 for Item Price Info, which also reads each item
                    ' first. The feature text is tested again on every row but does not change
                    ' during the loop.
                    Do While rs3.EOF = False

                        Dim filtrcode1 As Object
                        ' The raw code field value goes straight into each WHERE clause built in
                        ' this iteration.
                        filtrcode1 = rs3.Fields("code").Value

                        If KpListDefault1.TextBox1.Text = "Default Unit for Purchase" Then
                            ' In VB, a Dim without an initializer inside a loop does not reset the
                            ' variable on each pass, so defunit can carry the previous item's
                            ' value. Because the box text does not change across rows, every item
                            ' receives the same mapped number.
                            Dim defunit As Integer
                            If txtDefUnitPur.TextBox1.Text = "Main Unit" Then
                                defunit = 0
                            ElseIf txtDefUnitPur.TextBox1.Text = "Alt. Unit" Then
                                defunit = 1
                            ElseIf txtDefUnitPur.TextBox1.Text = "Sub. Unit" Then
                                defunit = 2
                            ElseIf txtDefUnitPur.TextBox1.Text = "All Unit" Then
                                defunit = 3
                            End If
                            C_EQ.RunSqlQueryExecute("Update master1 set v39= " & defunit & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Item Price Info" Then


                            ' Uses the same percent or amount adjustment as the single-item scope,
                            ' but with its own rs1 and sqlstr1, so the outer rs3 cursor over the
                            ' group keeps its position. rs1 is closed after its UPDATE, before rs3
                            ' moves on.
                            Dim sqlstr1 As String
                            Dim rs1 As ADODB.Recordset
                            sqlstr1 = "select v19,v20,v21,v22,v23,v24,v25,v26,v27,v28,v29,v30,v31 from master1 where code = " & filtrcode1 & " "
                            rs1 = New ADODB.Recordset
                            rs1 = C_EQ.RunSqlQueryReturn(sqlstr1, 1)

                            Dim saleprc, altsaleprc, subsaleprc, purprc, altpurprc, subpurprc, mrprc, altmrprc, submrprc, minsaleprc, altminsaleprc, subminsaleprc, toselfprc As Double

                            ' The explicit reset matters inside this loop. Without it, an item
                            ' whose row was not returned would receive the previous item's prices,
                            ' because the Dim alone does not clear them between passes.
                            saleprc = 0 : altsaleprc = 0 : subsaleprc = 0 : purprc = 0 : altpurprc = 0 : subpurprc = 0 : mrprc = 0 : altmrprc = 0 : submrprc = 0 : minsaleprc = 0 : altminsaleprc = 0 : subminsaleprc = 0 : toselfprc = 0

                            If rs1.RecordCount > 0 Then
                                Do While rs1.EOF = False

                                    If RadioButton1.Checked = True Then

                                        saleprc = rs1.Fields("v19").Value + ((rs1.Fields("v19").Value * PrcVal(txtSalePrice.TextBox1.Text)) / 100)
                                        purprc = rs1.Fields("v22").Value + ((rs1.Fields("v22").Value * PrcVal(txtPurPrice.TextBox1.Text)) / 100)
                                        mrprc = rs1.Fields("v25").Value + ((rs1.Fields("v25").Value * PrcVal(txtMRPPrice.TextBox1.Text)) / 100)
                                        minsaleprc = rs1.Fields("v28").Value + ((rs1.Fields("v28").Value * PrcVal(txtMinSale.TextBox1.Text)) / 100)
                                        toselfprc = rs1.Fields("v31").Value + ((rs1.Fields("v31").Value * PrcVal(txtSelfPrice.TextBox1.Text)) / 100)

                                        altsaleprc = rs1.Fields("v20").Value + ((rs1.Fields("v20").Value * PrcVal(txtAltSalePrice.TextBox1.Text)) / 100)
                                        altpurprc = rs1.Fields("v23").Value + ((rs1.Fields("v23").Value * PrcVal(txtAltPurPrice.TextBox1.Text)) / 100)
                                        altmrprc = rs1.Fields("v26").Value + ((rs1.Fields("v26").Value * PrcVal(txtAltMRPPrice.TextBox1.Text)) / 100)
                                        altminsaleprc = rs1.Fields("v29").Value + ((rs1.Fields("v29").Value * PrcVal(txtAltMinSale.TextBox1.Text)) / 100)

                                        subsaleprc = rs1.Fields("v21").Value + ((rs1.Fields("v21").Value * PrcVal(txtSubSalePrice.TextBox1.Text)) / 100)
                                        subpurprc = rs1.Fields("v24").Value + ((rs1.Fields("v24").Value * PrcVal(txtSubPurPrice.TextBox1.Text)) / 100)
                                        submrprc = rs1.Fields("v27").Value + ((rs1.Fields("v27").Value * PrcVal(txtSubMRPPrice.TextBox1.Text)) / 100)
                                        subminsaleprc = rs1.Fields("v30").Value + ((rs1.Fields("v30").Value * PrcVal(txtSubMinSale.TextBox1.Text)) / 100)

                                    ElseIf RadioButton2.Checked = True Then

                                        saleprc = rs1.Fields("v19").Value + PrcVal(txtSalePrice.TextBox1.Text)
                                        purprc = rs1.Fields("v22").Value + PrcVal(txtPurPrice.TextBox1.Text)
                                        mrprc = rs1.Fields("v25").Value + PrcVal(txtMRPPrice.TextBox1.Text)
                                        minsaleprc = rs1.Fields("v28").Value + PrcVal(txtMinSale.TextBox1.Text)
                                        toselfprc = rs1.Fields("v31").Value + PrcVal(txtSelfPrice.TextBox1.Text)

                                        altsaleprc = rs1.Fields("v20").Value + PrcVal(txtAltSalePrice.TextBox1.Text)
                                        altpurprc = rs1.Fields("v23").Value + PrcVal(txtAltPurPrice.TextBox1.Text)
                                        altmrprc = rs1.Fields("v26").Value + PrcVal(txtAltMRPPrice.TextBox1.Text)
                                        altminsaleprc = rs1.Fields("v29").Value + PrcVal(txtAltMinSale.TextBox1.Text)

                                        subsaleprc = rs1.Fields("v21").Value + PrcVal(txtSubSalePrice.TextBox1.Text)
                                        subpurprc = rs1.Fields("v24").Value + PrcVal(txtSubPurPrice.TextBox1.Text)
                                        submrprc = rs1.Fields("v27").Value + PrcVal(txtSubMRPPrice.TextBox1.Text)
                                        subminsaleprc = rs1.Fields("v30").Value + PrcVal(txtSubMinSale.TextBox1.Text)

                                    End If

                                    rs1.MoveNext()
                                Loop
                            End If

                            ' The adjusted values go back to the code that was read, so each item
                            ' changes from its own base. With 10 percent, items priced 100 and 250
                            ' become 110 and 275.
                            C_EQ.RunSqlQueryExecute("Update master1 set v19= " & saleprc & " , v22= " & purprc & ", v25= " & mrprc & ", v28= " & minsaleprc & ", v31= " & toselfprc & "," _
                            & " v20= " & altsaleprc & ", v23= " & altpurprc & ", v26= " & altmrprc & ", v29= " & altminsaleprc & ", v21= " & subsaleprc & ", v24= " & subpurprc & ", v27= " & submrprc & ", v30= " & subminsaleprc & "  " _
                            & " where code = " & filtrcode1 & "")
                            rs1.Close()


                        ElseIf KpListDefault1.TextBox1.Text = "HSN Code" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T5 = '" & Replace(txtHSNCode.TextBox1.Text, "'", "''") & "' where code = " & filtrcode1 & "")


                        ElseIf KpListDefault1.TextBox1.Text = "Tax Category" Then

                            ' MasterName2Code is called while each item's statement is built, so
                            ' the same tax category name is looked up once per item in the group.
                            C_EQ.RunSqlQueryExecute("Update master1 set V40= " & C_MS.MasterName2Code(txtTaxCategory.TextBox1.Text, 25) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Sales Discount Compound" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T6= '" & Replace(txtSaleDisComp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Purchase Discount Compound" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T7= '" & Replace(txtPurDisComp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Sales Markup Compound" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T8= '" & Replace(txtSaleCompMarkUp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Purchase Markup Compound" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T9= '" & Replace(txtPurCompMarkUp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode1 & "")


                        ElseIf KpListDefault1.TextBox1.Text = "Default Unit for Sale" Then
                            Dim defunit As Integer
                            If txtDefUnitSale.TextBox1.Text = "Main Unit" Then
                                defunit = 0
                            ElseIf txtDefUnitSale.TextBox1.Text = "Alt. Unit" Then
                                defunit = 1
                            ElseIf txtDefUnitSale.TextBox1.Text = "Sub. Unit" Then
                                defunit = 2
                            ElseIf txtDefUnitSale.TextBox1.Text = "All Unit" Then
                                defunit = 3
                            End If
                            C_EQ.RunSqlQueryExecute("Update master1 set v38= " & defunit & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Enable Batch Wise Details" Then

                            ' Each group member gets the same flag value from txtBatchDetails in
                            ' its own statement.
                            C_EQ.RunSqlQueryExecute("Update master1 set B5= " & MasterYesNo2TrueFalse(txtBatchDetails.TextBox1.Text) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Enable MRP Wise Details" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B8= " & MasterYesNo2TrueFalse(txtMRPWise.TextBox1.Text) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Enable Parameter Wise Details" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B6= " & MasterYesNo2TrueFalse(txtParameter.TextBox1.Text) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Enable Serial No. Wise Details" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B7= " & MasterYesNo2TrueFalse(txtSerialWise.TextBox1.Text) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Maintain Stock Balance" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B18= " & MasterYesNo2TrueFalse(txtMaintainStk.TextBox1.Text) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Pick Item Sizing Information" Then

                            Dim sizinginfo As Integer
                            If txtPickItemInfo.TextBox1.Text = "Not Required" Then
                                sizinginfo = 0
                            ElseIf txtPickItemInfo.TextBox1.Text = "From Item Description" Then
                                sizinginfo = 1
                            ElseIf txtPickItemInfo.TextBox1.Text = "From Item Add. Feild" Then
                                sizinginfo = 2
                            End If
                            ' Same sizing mapping as in the single-item scope; unmatched text
                            ' leaves 0, subject to the loop behaviour of Dim described above.
                            C_EQ.RunSqlQueryExecute("Update master1 set V53= " & sizinginfo & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Purchase Price Applied On" Then

                            Dim AppOn As Integer
                            If txtPurAppOn.TextBox1.Text = "Main Unit" Then
                                AppOn = 0
                            ElseIf txtPurAppOn.TextBox1.Text = "Alt. Unit" Then
                                AppOn = 1
                            ElseIf txtPurAppOn.TextBox1.Text = "Sub. Unit" Then
                                AppOn = 2
                            ElseIf txtPurAppOn.TextBox1.Text = "All Unit" Then
                                AppOn = 3
                            End If
                            ' The purchase applied-on value is computed anew for each item but
                            ' comes out the same every time, since txtPurAppOn does not change
                            ' during the loop.
                            C_EQ.RunSqlQueryExecute("Update master1 set V17= " & AppOn & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Sales Price Applied on" Then

                            Dim AppOn As Integer
                            If txtSaleAppOn.TextBox1.Text = "Main Unit" Then
                                AppOn = 0
                            ElseIf txtSaleAppOn.TextBox1.Text = "Alt. Unit" Then
                                AppOn = 1
                            ElseIf txtSaleAppOn.TextBox1.Text = "Sub. Unit" Then
                                AppOn = 2
                            ElseIf txtSaleAppOn.TextBox1.Text = "All Unit" Then
                                AppOn = 3
                            End If
                            C_EQ.RunSqlQueryExecute("Update master1 set V16= " & AppOn & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Set Critical Levels" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B15= " & MasterYesNo2TrueFalse(txtSetCritical.TextBox1.Text) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Default MC" Then

                            ' Three columns change together for each group item; txtMC is resolved
                            ' again on every pass.
                            C_EQ.RunSqlQueryExecute("Update master1 set B3= " & MasterYesNo2TrueFalse(txtSpcMC.TextBox1.Text) & ",V36= " & C_MS.MasterName2Code(txtMC.TextBox1.Text, 11) & ",B16= " & MasterYesNo2TrueFalse(txtFrzMC.TextBox1.Text) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Account" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B2= " & MasterYesNo2TrueFalse(txtSpcPurAcc.TextBox1.Text) & ",V35= " & C_MS.MasterName2Code(txtPurAccount.TextBox1.Text, 2) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Discount Structure" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B12= " & MasterYesNo2TrueFalse(txtPurDisStructure.TextBox1.Text) & ",V50= " & C_MS.MasterName2Code(txtPurSpcDiscount.TextBox1.Text, 30) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Markup Structure" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B14= " & MasterYesNo2TrueFalse(txtPurStrucMarkUp.TextBox1.Text) & ",V52= " & C_MS.MasterName2Code(txtPurSpcMarkup.TextBox1.Text, 31) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Sale Discount Structure" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B11= " & MasterYesNo2TrueFalse(txtSaleDisStructure.TextBox1.Text) & ",V49= " & C_MS.MasterName2Code(txtSaleSpcDiscount.TextBox1.Text, 30) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Sale Markup Structure" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B13= " & MasterYesNo2TrueFalse(txtSaleStrucMarkUp.TextBox1.Text) & ",V51= " & C_MS.MasterName2Code(txtSaleSpcMarkup.TextBox1.Text, 31) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Sales Account" Then

                            ' Accounts resolve with argument 2 here as well, once per group item.
                            C_EQ.RunSqlQueryExecute("Update master1 set B1= " & MasterYesNo2TrueFalse(txtSpcSaleAcc.TextBox1.Text) & ",V34= " & C_MS.MasterName2Code(txtSaleAcc.TextBox1.Text, 2) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Vender Account" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B4= " & MasterYesNo2TrueFalse(txtDefVender.TextBox1.Text) & ",V37= " & C_MS.MasterName2Code(txtVender.TextBox1.Text, 2) & " where code = " & filtrcode1 & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Stock Valution Method" Then

                        ElseIf KpListDefault1.TextBox1.Text = "Type of Items" Then

                            Dim TypeOfItem As Integer
                            If txtTypeOfItem.TextBox1.Text = "Trading" Then
                                TypeOfItem = 0
                            ElseIf txtTypeOfItem.TextBox1.Text = "Manufacturing" Then
                                TypeOfItem = 1
                            ElseIf txtTypeOfItem.TextBox1.Text = "Services" Then
                                TypeOfItem = 2
                            ElseIf txtTypeOfItem.TextBox1.Text = "Assembly" Then
                                TypeOfItem = 3
                            End If
                            ' After the last matching branch runs, control falls to MoveNext
                            ' below, which every feature, including an unmatched one, reaches.
                            C_EQ.RunSqlQueryExecute("Update master1 set V45= " & TypeOfItem & " where code = " & filtrcode1 & "")

                        End If

                        ' MoveNext must stay at the end of the loop body. Without it EOF never
                        ' becomes True and the same item would be updated endlessly.
                        rs3.MoveNext()
                    Loop

                    ' The tooltip is hidden and disposed only after the last item. It was created
                    ' inside the RecordCount check, so it exists only when there was something to
                    ' process.
                    ti.Hide(Me)
                    ti.Dispose()
                End If

                ' The arrow cursor is restored outside the RecordCount check, so it is reset
                ' whether or not any item was found.
                Cursor.Current = Cursors.Arrow

            ElseIf tmpfiltertype = "SELECTED" Then

                ' In this scope tmpfilterNmae already holds the codes and is placed verbatim
                ' inside "in ( ... )". It therefore has to be text that forms a valid IN list,
                ' such as 12,15,40. Each simple feature then runs as a single UPDATE over all
                ' listed rows instead of one statement per item.
                Dim filtrcode As String = tmpfilterNmae

                If KpListDefault1.TextBox1.Text = "Default Unit for Purchase" Then
                    Dim defunit As Integer
                    If txtDefUnitPur.TextBox1.Text = "Main Unit" Then
                        defunit = 0
                    ElseIf txtDefUnitPur.TextBox1.Text = "Alt. Unit" Then
                        defunit = 1
                    ElseIf txtDefUnitPur.TextBox1.Text = "Sub. Unit" Then
                        defunit = 2
                    ElseIf txtDefUnitPur.TextBox1.Text = "All Unit" Then
                        defunit = 3
                    End If
                    ' One statement covers every listed code. A listed code that matches no row is
                    ' simply not updated, and no error is raised here for it.
                    C_EQ.RunSqlQueryExecute("Update master1 set v39= " & defunit & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Default Unit for Sale" Then
                    Dim defunit As Integer
                    If txtDefUnitSale.TextBox1.Text = "Main Unit" Then
                        defunit = 0
                    ElseIf txtDefUnitSale.TextBox1.Text = "Alt. Unit" Then
                        defunit = 1
                    ElseIf txtDefUnitSale.TextBox1.Text = "Sub. Unit" Then
                        defunit = 2
                    ElseIf txtDefUnitSale.TextBox1.Text = "All Unit" Then
                        defunit = 3
                    End If
                    C_EQ.RunSqlQueryExecute("Update master1 set v38= " & defunit & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Enable Batch Wise Details" Then

                    ' All listed items receive the same B5 value in one statement.
                    C_EQ.RunSqlQueryExecute("Update master1 set B5= " & MasterYesNo2TrueFalse(txtBatchDetails.TextBox1.Text) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Enable MRP Wise Details" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B8= " & MasterYesNo2TrueFalse(txtMRPWise.TextBox1.Text) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Enable Parameter Wise Details" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B6= " & MasterYesNo2TrueFalse(txtParameter.TextBox1.Text) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Enable Serial No. Wise Details" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B7= " & MasterYesNo2TrueFalse(txtSerialWise.TextBox1.Text) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Maintain Stock Balance" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B18= " & MasterYesNo2TrueFalse(txtMaintainStk.TextBox1.Text) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Pick Item Sizing Information" Then

                    Dim sizinginfo As Integer
                    If txtPickItemInfo.TextBox1.Text = "Not Required" Then
                        sizinginfo = 0
                    ElseIf txtPickItemInfo.TextBox1.Text = "From Item Description" Then
                        sizinginfo = 1
                    ElseIf txtPickItemInfo.TextBox1.Text = "From Item Add. Feild" Then
                        sizinginfo = 2
                    End If
                    ' Same sizing mapping as in the other scopes, but with no loop: sizinginfo
                    ' starts at 0 here.
                    C_EQ.RunSqlQueryExecute("Update master1 set V53= " & sizinginfo & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Purchase Price Applied On" Then

                    Dim AppOn As Integer
                    If txtPurAppOn.TextBox1.Text = "Main Unit" Then
                        AppOn = 0
                    ElseIf txtPurAppOn.TextBox1.Text = "Alt. Unit" Then
                        AppOn = 1
                    ElseIf txtPurAppOn.TextBox1.Text = "Sub. Unit" Then
                        AppOn = 2
                    ElseIf txtPurAppOn.TextBox1.Text = "All Unit" Then
                        AppOn = 3
                    End If
                    C_EQ.RunSqlQueryExecute("Update master1 set V17= " & AppOn & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Sales Price Applied on" Then

                    Dim AppOn As Integer
                    If txtSaleAppOn.TextBox1.Text = "Main Unit" Then
                        AppOn = 0
                    ElseIf txtSaleAppOn.TextBox1.Text = "Alt. Unit" Then
                        AppOn = 1
                    ElseIf txtSaleAppOn.TextBox1.Text = "Sub. Unit" Then
                        AppOn = 2
                    ElseIf txtSaleAppOn.TextBox1.Text = "All Unit" Then
                        AppOn = 3
                    End If
                    ' One statement sets V16 for every listed code; "All Unit" gives 3 for all of
                    ' them.
                    C_EQ.RunSqlQueryExecute("Update master1 set V16= " & AppOn & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Set Critical Levels" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B15= " & MasterYesNo2TrueFalse(txtSetCritical.TextBox1.Text) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Item Price Info" Then


                    Dim sqlstr As String
                    Dim rs As ADODB.Recordset
                    ' Price info is the exception in this scope. The query also selects code,
                    ' because every listed row needs its own computed prices and its own UPDATE
                    ' keyed by that code.
                    sqlstr = "select code,v19,v20,v21,v22,v23,v24,v25,v26,v27,v28,v29,v30,v31 from master1 where code in ( " & filtrcode & ") "
                    rs = New ADODB.Recordset
                    rs = C_EQ.RunSqlQueryReturn(sqlstr, 1)

                    Dim saleprc, altsaleprc, subsaleprc, purprc, altpurprc, subpurprc, mrprc, altmrprc, submrprc, minsaleprc, altminsaleprc, subminsaleprc, toselfprc As Double

                    ' The results are reset only once, before the loop. Each row reassigns all
                    ' thirteen when a radio button is checked; with neither checked they stay 0,
                    ' and every listed item gets zeros.
                    saleprc = 0 : altsaleprc = 0 : subsaleprc = 0 : purprc = 0 : altpurprc = 0 : subpurprc = 0 : mrprc = 0 : altmrprc = 0 : submrprc = 0 : minsaleprc = 0 : altminsaleprc = 0 : subminsaleprc = 0 : toselfprc = 0

                    If rs.RecordCount > 0 Then
                        Do While rs.EOF = False

                            If RadioButton1.Checked = True Then

                                saleprc = rs.Fields("v19").Value + ((rs.Fields("v19").Value * PrcVal(txtSalePrice.TextBox1.Text)) / 100)
                                purprc = rs.Fields("v22").Value + ((rs.Fields("v22").Value * PrcVal(txtPurPrice.TextBox1.Text)) / 100)
                                mrprc = rs.Fields("v25").Value + ((rs.Fields("v25").Value * PrcVal(txtMRPPrice.TextBox1.Text)) / 100)
                                minsaleprc = rs.Fields("v28").Value + ((rs.Fields("v28").Value * PrcVal(txtMinSale.TextBox1.Text)) / 100)
                                toselfprc = rs.Fields("v31").Value + ((rs.Fields("v31").Value * PrcVal(txtSelfPrice.TextBox1.Text)) / 100)

                                altsaleprc = rs.Fields("v20").Value + ((rs.Fields("v20").Value * PrcVal(txtAltSalePrice.TextBox1.Text)) / 100)
                                altpurprc = rs.Fields("v23").Value + ((rs.Fields("v23").Value * PrcVal(txtAltPurPrice.TextBox1.Text)) / 100)
                                altmrprc = rs.Fields("v26").Value + ((rs.Fields("v26").Value * PrcVal(txtAltMRPPrice.TextBox1.Text)) / 100)
                                altminsaleprc = rs.Fields("v29").Value + ((rs.Fields("v29").Value * PrcVal(txtAltMinSale.TextBox1.Text)) / 100)

                                subsaleprc = rs.Fields("v21").Value + ((rs.Fields("v21").Value * PrcVal(txtSubSalePrice.TextBox1.Text)) / 100)
                                subpurprc = rs.Fields("v24").Value + ((rs.Fields("v24").Value * PrcVal(txtSubPurPrice.TextBox1.Text)) / 100)
                                submrprc = rs.Fields("v27").Value + ((rs.Fields("v27").Value * PrcVal(txtSubMRPPrice.TextBox1.Text)) / 100)
                                subminsaleprc = rs.Fields("v30").Value + ((rs.Fields("v30").Value * PrcVal(txtSubMinSale.TextBox1.Text)) / 100)

                            ElseIf RadioButton2.Checked = True Then

                                saleprc = rs.Fields("v19").Value + PrcVal(txtSalePrice.TextBox1.Text)
                                purprc = rs.Fields("v22").Value + PrcVal(txtPurPrice.TextBox1.Text)
                                mrprc = rs.Fields("v25").Value + PrcVal(txtMRPPrice.TextBox1.Text)
                                minsaleprc = rs.Fields("v28").Value + PrcVal(txtMinSale.TextBox1.Text)
                                toselfprc = rs.Fields("v31").Value + PrcVal(txtSelfPrice.TextBox1.Text)

                                altsaleprc = rs.Fields("v20").Value + PrcVal(txtAltSalePrice.TextBox1.Text)
                                altpurprc = rs.Fields("v23").Value + PrcVal(txtAltPurPrice.TextBox1.Text)
                                altmrprc = rs.Fields("v26").Value + PrcVal(txtAltMRPPrice.TextBox1.Text)
                                altminsaleprc = rs.Fields("v29").Value + PrcVal(txtAltMinSale.TextBox1.Text)

                                subsaleprc = rs.Fields("v21").Value + PrcVal(txtSubSalePrice.TextBox1.Text)
                                subpurprc = rs.Fields("v24").Value + PrcVal(txtSubPurPrice.TextBox1.Text)
                                submrprc = rs.Fields("v27").Value + PrcVal(txtSubMRPPrice.TextBox1.Text)
                                subminsaleprc = rs.Fields("v30").Value + PrcVal(txtSubMinSale.TextBox1.Text)

                            End If

                            ' This UPDATE sits inside the loop, before MoveNext, so it runs while
                            ' rs still points at the row whose code and prices were just used.
                            ' Example in amount mode with 5 in txtSalePrice: codes 12 and 15
                            ' priced 100 and 80 become 105 and 85.
                            C_EQ.RunSqlQueryExecute("Update master1 set v19= " & saleprc & " , v22= " & purprc & ", v25= " & mrprc & ", v28= " & minsaleprc & ", v31= " & toselfprc & "," _
                            & " v20= " & altsaleprc & ", v23= " & altpurprc & ", v26= " & altmrprc & ", v29= " & altminsaleprc & ", v21= " & subsaleprc & ", v24= " & subpurprc & ", v27= " & submrprc & ", v30= " & subminsaleprc & "  " _
                            & " where code = " & rs.Fields("code").Value & "")

                            rs.MoveNext()
                        Loop
                    End If


                ElseIf KpListDefault1.TextBox1.Text = "HSN Code" Then

                    ' Text features apply the same quote-doubled value to all listed codes in one
                    ' statement.
                    C_EQ.RunSqlQueryExecute("Update master1 set T5 = '" & Replace(txtHSNCode.TextBox1.Text, "'", "''") & "' where code in ( " & filtrcode & ")")


                ElseIf KpListDefault1.TextBox1.Text = "Tax Category" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set V40= " & C_MS.MasterName2Code(txtTaxCategory.TextBox1.Text, 25) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Sales Discount Compound" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set T6= '" & Replace(txtSaleDisComp.TextBox1.Text, "'", "''") & "' where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Purchase Discount Compound" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set T7= '" & Replace(txtPurDisComp.TextBox1.Text, "'", "''") & "' where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Sales Markup Compound" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set T8= '" & Replace(txtSaleCompMarkUp.TextBox1.Text, "'", "''") & "' where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Purchase Markup Compound" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set T9= '" & Replace(txtPurCompMarkUp.TextBox1.Text, "'", "''") & "' where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Default MC" Then

                    ' One statement sets B3, V36 and B16 on every listed item, with txtMC resolved
                    ' a single time.
                    C_EQ.RunSqlQueryExecute("Update master1 set B3= " & MasterYesNo2TrueFalse(txtSpcMC.TextBox1.Text) & ",V36= " & C_MS.MasterName2Code(txtMC.TextBox1.Text, 11) & ",B16= " & MasterYesNo2TrueFalse(txtFrzMC.TextBox1.Text) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Account" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B2= " & MasterYesNo2TrueFalse(txtSpcPurAcc.TextBox1.Text) & ",V35= " & C_MS.MasterName2Code(txtPurAccount.TextBox1.Text, 2) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Discount Structure" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B12= " & MasterYesNo2TrueFalse(txtPurDisStructure.TextBox1.Text) & ",V50= " & C_MS.MasterName2Code(txtPurSpcDiscount.TextBox1.Text, 30) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Markup Structure" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B14= " & MasterYesNo2TrueFalse(txtPurStrucMarkUp.TextBox1.Text) & ",V52= " & C_MS.MasterName2Code(txtPurSpcMarkup.TextBox1.Text, 31) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Sale Discount Structure" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B11= " & MasterYesNo2TrueFalse(txtSaleDisStructure.TextBox1.Text) & ",V49= " & C_MS.MasterName2Code(txtSaleSpcDiscount.TextBox1.Text, 30) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Sale Markup Structure" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B13= " & MasterYesNo2TrueFalse(txtSaleStrucMarkUp.TextBox1.Text) & ",V51= " & C_MS.MasterName2Code(txtSaleSpcMarkup.TextBox1.Text, 31) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Sales Account" Then

                    ' The account name is resolved once and applied to every listed code at the
                    ' same time.
                    C_EQ.RunSqlQueryExecute("Update master1 set B1= " & MasterYesNo2TrueFalse(txtSpcSaleAcc.TextBox1.Text) & ",V34= " & C_MS.MasterName2Code(txtSaleAcc.TextBox1.Text, 2) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Specify Vender Account" Then

                    C_EQ.RunSqlQueryExecute("Update master1 set B4= " & MasterYesNo2TrueFalse(txtDefVender.TextBox1.Text) & ",V37= " & C_MS.MasterName2Code(txtVender.TextBox1.Text, 2) & " where code in ( " & filtrcode & ")")

                ElseIf KpListDefault1.TextBox1.Text = "Stock Valution Method" Then


                ElseIf KpListDefault1.TextBox1.Text = "Type of Items" Then

                    Dim TypeOfItem As Integer
                    If txtTypeOfItem.TextBox1.Text = "Trading" Then
                        TypeOfItem = 0
                    ElseIf txtTypeOfItem.TextBox1.Text = "Manufacturing" Then
                        TypeOfItem = 1
                    ElseIf txtTypeOfItem.TextBox1.Text = "Services" Then
                        TypeOfItem = 2
                    ElseIf txtTypeOfItem.TextBox1.Text = "Assembly" Then
                        TypeOfItem = 3
                    End If
                    ' Same type mapping as elsewhere; with no loop around it, TypeOfItem starts at
                    ' 0 here.
                    C_EQ.RunSqlQueryExecute("Update master1 set V45= " & TypeOfItem & " where code in ( " & filtrcode & ")")

                End If

            Else

                Dim sqlstr As String
                Dim rs As ADODB.Recordset
                ' The all-items scope selects every row with mastertype 6, with no group or name
                ' filter, so the chosen feature reaches the whole item master in one pass.
                sqlstr = "Select code from master1 where mastertype=6 "
                rs = New ADODB.Recordset
                rs = C_EQ.RunSqlQueryReturn(sqlstr, 1)

                ' An empty item master skips the loop, the wait cursor and the progress tooltip.
                If rs.RecordCount > 0 Then

                    Cursor.Current = Cursors.WaitCursor

                    Dim ti As New ToolTip
                    Dim pt As Point = Control.MousePosition
                    pt.Y = pt.Y + Me.Cursor.Size.Height
                    ti.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))


                    ' This loop mirrors the group scope: one UPDATE per item code, and for price
                    ' info a separate read and close of rs1.
                    Do While rs.EOF = False
                        Dim filtrcode As Object
                        filtrcode = rs.Fields("code").Value

                        If KpListDefault1.TextBox1.Text = "Default Unit for Purchase" Then
                            Dim defunit As Integer
                            If txtDefUnitPur.TextBox1.Text = "Main Unit" Then
                                defunit = 0
                            ElseIf txtDefUnitPur.TextBox1.Text = "Alt. Unit" Then
                                defunit = 1
                            ElseIf txtDefUnitPur.TextBox1.Text = "Sub. Unit" Then
                                defunit = 2
                            ElseIf txtDefUnitPur.TextBox1.Text = "All Unit" Then
                                defunit = 3
                            End If
                            ' Each item's purchase default unit is set one row at a time, keyed by
                            ' the code just read from rs.
                            C_EQ.RunSqlQueryExecute("Update master1 set v39= " & defunit & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Default Unit for Sale" Then
                            Dim defunit As Integer
                            If txtDefUnitSale.TextBox1.Text = "Main Unit" Then
                                defunit = 0
                            ElseIf txtDefUnitSale.TextBox1.Text = "Alt. Unit" Then
                                defunit = 1
                            ElseIf txtDefUnitSale.TextBox1.Text = "Sub. Unit" Then
                                defunit = 2
                            ElseIf txtDefUnitSale.TextBox1.Text = "All Unit" Then
                                defunit = 3
                            End If
                            C_EQ.RunSqlQueryExecute("Update master1 set v38= " & defunit & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Enable Batch Wise Details" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B5= " & MasterYesNo2TrueFalse(txtBatchDetails.TextBox1.Text) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Enable MRP Wise Details" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B8= " & MasterYesNo2TrueFalse(txtMRPWise.TextBox1.Text) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Item Price Info" Then


                            Dim sqlstr1 As String
                            Dim rs1 As ADODB.Recordset
                            ' rs1 is kept apart from rs, the outer cursor over all items, so the
                            ' nested query does not disturb the iteration. It is closed after its
                            ' UPDATE on each pass.
                            sqlstr1 = "select v19,v20,v21,v22,v23,v24,v25,v26,v27,v28,v29,v30,v31 from master1 where code = " & filtrcode & " "
                            rs1 = New ADODB.Recordset
                            rs1 = C_EQ.RunSqlQueryReturn(sqlstr1, 1)

                            Dim saleprc, altsaleprc, subsaleprc, purprc, altpurprc, subpurprc, mrprc, altmrprc, submrprc, minsaleprc, altminsaleprc, subminsaleprc, toselfprc As Double

                            ' Cleared for every item, so an item whose row is not returned gets
                            ' zeros rather than the previous item's prices.
                            saleprc = 0 : altsaleprc = 0 : subsaleprc = 0 : purprc = 0 : altpurprc = 0 : subpurprc = 0 : mrprc = 0 : altmrprc = 0 : submrprc = 0 : minsaleprc = 0 : altminsaleprc = 0 : subminsaleprc = 0 : toselfprc = 0

                            If rs1.RecordCount > 0 Then
                                Do While rs1.EOF = False

                                    If RadioButton1.Checked = True Then

                                        saleprc = rs1.Fields("v19").Value + ((rs1.Fields("v19").Value * PrcVal(txtSalePrice.TextBox1.Text)) / 100)
                                        purprc = rs1.Fields("v22").Value + ((rs1.Fields("v22").Value * PrcVal(txtPurPrice.TextBox1.Text)) / 100)
                                        mrprc = rs1.Fields("v25").Value + ((rs1.Fields("v25").Value * PrcVal(txtMRPPrice.TextBox1.Text)) / 100)
                                        minsaleprc = rs1.Fields("v28").Value + ((rs1.Fields("v28").Value * PrcVal(txtMinSale.TextBox1.Text)) / 100)
                                        toselfprc = rs1.Fields("v31").Value + ((rs1.Fields("v31").Value * PrcVal(txtSelfPrice.TextBox1.Text)) / 100)

                                        altsaleprc = rs1.Fields("v20").Value + ((rs1.Fields("v20").Value * PrcVal(txtAltSalePrice.TextBox1.Text)) / 100)
                                        altpurprc = rs1.Fields("v23").Value + ((rs1.Fields("v23").Value * PrcVal(txtAltPurPrice.TextBox1.Text)) / 100)
                                        altmrprc = rs1.Fields("v26").Value + ((rs1.Fields("v26").Value * PrcVal(txtAltMRPPrice.TextBox1.Text)) / 100)
                                        altminsaleprc = rs1.Fields("v29").Value + ((rs1.Fields("v29").Value * PrcVal(txtAltMinSale.TextBox1.Text)) / 100)

                                        subsaleprc = rs1.Fields("v21").Value + ((rs1.Fields("v21").Value * PrcVal(txtSubSalePrice.TextBox1.Text)) / 100)
                                        subpurprc = rs1.Fields("v24").Value + ((rs1.Fields("v24").Value * PrcVal(txtSubPurPrice.TextBox1.Text)) / 100)
                                        submrprc = rs1.Fields("v27").Value + ((rs1.Fields("v27").Value * PrcVal(txtSubMRPPrice.TextBox1.Text)) / 100)
                                        subminsaleprc = rs1.Fields("v30").Value + ((rs1.Fields("v30").Value * PrcVal(txtSubMinSale.TextBox1.Text)) / 100)

                                    ElseIf RadioButton2.Checked = True Then

                                        saleprc = rs1.Fields("v19").Value + PrcVal(txtSalePrice.TextBox1.Text)
                                        purprc = rs1.Fields("v22").Value + PrcVal(txtPurPrice.TextBox1.Text)
                                        mrprc = rs1.Fields("v25").Value + PrcVal(txtMRPPrice.TextBox1.Text)
                                        minsaleprc = rs1.Fields("v28").Value + PrcVal(txtMinSale.TextBox1.Text)
                                        toselfprc = rs1.Fields("v31").Value + PrcVal(txtSelfPrice.TextBox1.Text)

                                        altsaleprc = rs1.Fields("v20").Value + PrcVal(txtAltSalePrice.TextBox1.Text)
                                        altpurprc = rs1.Fields("v23").Value + PrcVal(txtAltPurPrice.TextBox1.Text)
                                        altmrprc = rs1.Fields("v26").Value + PrcVal(txtAltMRPPrice.TextBox1.Text)
                                        altminsaleprc = rs1.Fields("v29").Value + PrcVal(txtAltMinSale.TextBox1.Text)

                                        subsaleprc = rs1.Fields("v21").Value + PrcVal(txtSubSalePrice.TextBox1.Text)
                                        subpurprc = rs1.Fields("v24").Value + PrcVal(txtSubPurPrice.TextBox1.Text)
                                        submrprc = rs1.Fields("v27").Value + PrcVal(txtSubMRPPrice.TextBox1.Text)
                                        subminsaleprc = rs1.Fields("v30").Value + PrcVal(txtSubMinSale.TextBox1.Text)

                                    End If

                                    rs1.MoveNext()
                                Loop
                            End If

                            ' Example in percent mode with 5 in txtMRPPrice and all other boxes
                            ' empty: an item with v25 = 300 gets 315, and its other twelve columns
                            ' are rewritten with their unchanged values.
                            C_EQ.RunSqlQueryExecute("Update master1 set v19= " & saleprc & " , v22= " & purprc & ", v25= " & mrprc & ", v28= " & minsaleprc & ", v31= " & toselfprc & "," _
                            & " v20= " & altsaleprc & ", v23= " & altpurprc & ", v26= " & altmrprc & ", v29= " & altminsaleprc & ", v21= " & subsaleprc & ", v24= " & subpurprc & ", v27= " & submrprc & ", v30= " & subminsaleprc & "  " _
                            & " where code = " & filtrcode & "")
                            rs1.Close()


                        ElseIf KpListDefault1.TextBox1.Text = "HSN Code" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T5 = '" & Replace(txtHSNCode.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")


                        ElseIf KpListDefault1.TextBox1.Text = "Tax Category" Then

                            ' Tax category is resolved with argument 25 on every pass, once per
                            ' item in the whole master.
                            C_EQ.RunSqlQueryExecute("Update master1 set V40= " & C_MS.MasterName2Code(txtTaxCategory.TextBox1.Text, 25) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Sales Discount Compound" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T6= '" & Replace(txtSaleDisComp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Purchase Discount Compound" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T7= '" & Replace(txtPurDisComp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Sales Markup Compound" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T8= '" & Replace(txtSaleCompMarkUp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Purchase Markup Compound" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set T9= '" & Replace(txtPurCompMarkUp.TextBox1.Text, "'", "''") & "' where code = " & filtrcode & "")


                        ElseIf KpListDefault1.TextBox1.Text = "Enable Parameter Wise Details" Then

                            ' Parameter-wise details follow the same bare-literal pattern as in
                            ' the other scopes, applied to B6 of each item in turn.
                            C_EQ.RunSqlQueryExecute("Update master1 set B6= " & MasterYesNo2TrueFalse(txtParameter.TextBox1.Text) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Enable Serial No. Wise Details" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B7= " & MasterYesNo2TrueFalse(txtSerialWise.TextBox1.Text) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Maintain Stock Balance" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B18= " & MasterYesNo2TrueFalse(txtMaintainStk.TextBox1.Text) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Pick Item Sizing Information" Then

                            Dim sizinginfo As Integer
                            If txtPickItemInfo.TextBox1.Text = "Not Required" Then
                                sizinginfo = 0
                            ElseIf txtPickItemInfo.TextBox1.Text = "From Item Description" Then
                                sizinginfo = 1
                            ElseIf txtPickItemInfo.TextBox1.Text = "From Item Add. Feild" Then
                                sizinginfo = 2
                            End If
                            C_EQ.RunSqlQueryExecute("Update master1 set V53= " & sizinginfo & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Purchase Price Applied On" Then

                            Dim AppOn As Integer
                            If txtPurAppOn.TextBox1.Text = "Main Unit" Then
                                AppOn = 0
                            ElseIf txtPurAppOn.TextBox1.Text = "Alt. Unit" Then
                                AppOn = 1
                            ElseIf txtPurAppOn.TextBox1.Text = "Sub. Unit" Then
                                AppOn = 2
                            ElseIf txtPurAppOn.TextBox1.Text = "All Unit" Then
                                AppOn = 3
                            End If
                            ' Same unit mapping, written to V17 of each item in turn.
                            C_EQ.RunSqlQueryExecute("Update master1 set V17= " & AppOn & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Sales Price Applied on" Then

                            Dim AppOn As Integer
                            If txtSaleAppOn.TextBox1.Text = "Main Unit" Then
                                AppOn = 0
                            ElseIf txtSaleAppOn.TextBox1.Text = "Alt. Unit" Then
                                AppOn = 1
                            ElseIf txtSaleAppOn.TextBox1.Text = "Sub. Unit" Then
                                AppOn = 2
                            ElseIf txtSaleAppOn.TextBox1.Text = "All Unit" Then
                                AppOn = 3
                            End If
                            C_EQ.RunSqlQueryExecute("Update master1 set V16= " & AppOn & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Set Critical Levels" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B15= " & MasterYesNo2TrueFalse(txtSetCritical.TextBox1.Text) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Default MC" Then

                            ' Three columns change per item, with txtMC resolved again on each
                            ' pass.
                            C_EQ.RunSqlQueryExecute("Update master1 set B3= " & MasterYesNo2TrueFalse(txtSpcMC.TextBox1.Text) & ",V36= " & C_MS.MasterName2Code(txtMC.TextBox1.Text, 11) & ",B16= " & MasterYesNo2TrueFalse(txtFrzMC.TextBox1.Text) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Account" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B2= " & MasterYesNo2TrueFalse(txtSpcPurAcc.TextBox1.Text) & ",V35= " & C_MS.MasterName2Code(txtPurAccount.TextBox1.Text, 2) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Discount Structure" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B12= " & MasterYesNo2TrueFalse(txtPurDisStructure.TextBox1.Text) & ",V50= " & C_MS.MasterName2Code(txtPurSpcDiscount.TextBox1.Text, 30) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Purchase Markup Structure" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B14= " & MasterYesNo2TrueFalse(txtPurStrucMarkUp.TextBox1.Text) & ",V52= " & C_MS.MasterName2Code(txtPurSpcMarkup.TextBox1.Text, 31) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Sale Discount Structure" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B11= " & MasterYesNo2TrueFalse(txtSaleDisStructure.TextBox1.Text) & ",V49= " & C_MS.MasterName2Code(txtSaleSpcDiscount.TextBox1.Text, 30) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Sale Markup Structure" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B13= " & MasterYesNo2TrueFalse(txtSaleStrucMarkUp.TextBox1.Text) & ",V51= " & C_MS.MasterName2Code(txtSaleSpcMarkup.TextBox1.Text, 31) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Sales Account" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B1= " & MasterYesNo2TrueFalse(txtSpcSaleAcc.TextBox1.Text) & ",V34= " & C_MS.MasterName2Code(txtSaleAcc.TextBox1.Text, 2) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Specify Vender Account" Then

                            C_EQ.RunSqlQueryExecute("Update master1 set B4= " & MasterYesNo2TrueFalse(txtDefVender.TextBox1.Text) & ",V37= " & C_MS.MasterName2Code(txtVender.TextBox1.Text, 2) & " where code = " & filtrcode & "")

                        ElseIf KpListDefault1.TextBox1.Text = "Stock Valution Method" Then

                        ElseIf KpListDefault1.TextBox1.Text = "Type of Items" Then

                            Dim TypeOfItem As Integer
                            If txtTypeOfItem.TextBox1.Text = "Trading" Then
                                TypeOfItem = 0
                            ElseIf txtTypeOfItem.TextBox1.Text = "Manufacturing" Then
                                TypeOfItem = 1
                            ElseIf txtTypeOfItem.TextBox1.Text = "Services" Then
                                TypeOfItem = 2
                            ElseIf txtTypeOfItem.TextBox1.Text = "Assembly" Then
                                TypeOfItem = 3
                            End If
                            ' Type of item is written per row; like the other values set in this
                            ' loop, it is the same for every item.
                            C_EQ.RunSqlQueryExecute("Update master1 set V45= " & TypeOfItem & " where code = " & filtrcode & "")

                        End If

                        ' Advancing rs is the only thing that ends this loop, and it runs after
                        ' every branch, including when the feature text matched none.
                        rs.MoveNext()
                    Loop

                    ' Hiding and disposing the tooltip here closes out the progress display before
                    ' the completion message opens.
                    ti.Hide(Me)
                    ti.Dispose()

                End If
                ' Restored unconditionally, as in the group scope.
                Cursor.Current = Cursors.Arrow

            End If


            ' YesNoClick is cleared again so the If below reads only what this completion dialog
            ' leaves in it.
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Message "
            frmMsgOk.lblMsg.Text = "Item Master Feature Succesfully Updated. "
            ' Shown after every scope, whether or not any row matched or was updated; ShowDialog
            ' blocks until the message is closed.
            YORN = frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()

            ' Both outcomes dispose the message form and return focus to the feature list, so the
            ' user can choose the next feature straight away. The split on YesNoClick changes
            ' nothing visible.
            If CompInfo.YesNoClick = 0 Then
                '        No.Exit.
                frmMsgOk.Dispose()

                KpListDefault1.Focus()
            Else
                '        Yes.Exit.
                frmMsgOk.Dispose()
                KpListDefault1.Focus()
            End If

        End If

    End Sub

    ''' <summary>
    ''' PrcVal turns a price box into a Double for the adjustments. Nothing, empty or all-space text
    ''' gives 0, which leaves a price unchanged in both percent and amount mode. Other text goes
    ''' through CDbl, which follows the current culture's number format and throws
    ''' InvalidCastException for text such as "abc", ending Button1_Click at that point.
    ''' </summary>
    Private Function PrcVal(ByVal s As String) As Double
        ' Trim is used only for the emptiness test; the original string, spaces included, is what
        ' CDbl receives.
        If s Is Nothing OrElse s.Trim() = "" Then Return 0
        Return CDbl(s)
    End Function

End Class

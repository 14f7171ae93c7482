' Merges one account or one item master into another by rewriting every stored reference from the
' source code to the target code across many tables, then adding the source's balance fields into
' the target and zeroing them on the source. MergeType, set by the caller before the form loads,
' picks account mode (1) or item mode (2). Load labels the screen and list boxes from it.
' Button1_Click, also reached by Alt+S or F2, checks the two picked names, asks for confirmation,
' turns the names into codes and calls MergeAccount or MergeItem. MergeItem first refuses items
' whose unit fields, feature flags or parameter group setup differ, while MergeAccount runs no
' such checks. The shared YesNoClick and Master_F3 values carry results back from the dialogs this
' form opens.
Imports ADODB
Imports System.Math

Public Class frmMergeItemAccount
    ''' <summary>
    ''' Mode switch read by Load, Button1_Click and both key handlers: 1 means account merge and 2
    ''' means item merge. It must be set before the form is shown, because Load builds the labels
    ''' and list types from it. Any other value leaves the default labels in place and makes
    ''' Button1_Click do nothing.
    ''' </summary>
    Public MergeType As Integer

#Region "Button Merge Account/Item"
    ''' <summary>
    ''' Runs the same checks for both modes, then hands codes to the matching merge routine. Each
    ''' failed check shows frmMsgOk, moves focus back to the box at fault and exits before any data
    ''' changes, so nothing is written until every check and the confirmation have passed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MergeType = 1 Then
            ' A box only counts as blank while it is visible, so a hidden box skips this check. VB
            ' `And` evaluates both sides, which is harmless here because both are plain property
            ' reads.
            If Len(txtSource.TextBox1.Text) <= 0 And txtSource.Visible = True Then
                YesNoClick = 0
                ' frmMsgOk is the VB default form instance; disposing it after ShowDialog makes
                ' the next reference create a fresh instance, so settings from one message do not
                ' carry into the next.
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert ! "
                frmMsgOk.lblMsg.Text = "Source Account Is Blank"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtSource.Focus()
                Exit Sub
            End If
            If Len(txtTarget.TextBox1.Text) <= 0 And txtTarget.Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert ! "
                frmMsgOk.lblMsg.Text = "Target Account Is Blank"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtTarget.Focus()
                Exit Sub
            End If
            ' Compares the displayed names before any lookup, so picking the same entry twice is
            ' stopped before codes are fetched or rows touched.
            If txtSource.TextBox1.Text = txtTarget.TextBox1.Text Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert ! "
                frmMsgOk.lblMsg.Text = "Source and Target Account Can't Be Same."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtSource.Focus()
                Exit Sub
            End If

            ' YesNoClick is reset before the dialog opens, so a dialog that closes without setting
            ' it is read as declined. Both 0 and 27 end the click with no change.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Start Merge Data"
            frmMsgYesNo.lblMsg.Text = "Do you want to Start Merging Data ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                txtSource.Focus()
                Exit Sub
            End If


            ' Names become codes through MasterName2Code with type 2 on this account path and 6 on
            ' the item path. These match the MasterType filters that MergeAccount and MergeItem
            ' use for their balance rows. MergeAccount returns no result, so the success message
            ' and Close follow whenever it returns.
            MergeAccount(GlobalConstant.C_MS.MasterName2Code(txtSource.TextBox1.Text, 2), GlobalConstant.C_MS.MasterName2Code(txtTarget.TextBox1.Text, 2))
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.smile
            frmMsgOk.lblTitle.Text = "Merge ! "
            frmMsgOk.lblMsg.Text = "Account Merge Sucessfully Done."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Me.Close()
        ElseIf MergeType = 2 Then

            ' Item mode repeats the account checks with item wording; only the final call and its
            ' success handling differ.
            If Len(txtSource.TextBox1.Text) <= 0 And txtSource.Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert ! "
                frmMsgOk.lblMsg.Text = "Source Item Is Blank"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtSource.Focus()
                Exit Sub
            End If
            If Len(txtTarget.TextBox1.Text) <= 0 And txtTarget.Visible = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert ! "
                frmMsgOk.lblMsg.Text = "Target Item Is Blank"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtTarget.Focus()
                Exit Sub
            End If
            If txtSource.TextBox1.Text = txtTarget.TextBox1.Text Then
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Alert ! "
                frmMsgOk.lblMsg.Text = "Source and Target Item Can't Be Same."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtSource.Focus()
                Exit Sub
            End If

            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.save
            frmMsgYesNo.lblTitle.Text = "Start Merge Data"
            frmMsgYesNo.lblMsg.Text = "Do you want to Start Merging Data ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 0 Or YesNoClick = 27 Then
                txtSource.Focus()
                Exit Sub
            End If


            ' Only a True result shows success and closes the form. On False, MergeItem has
            ' already shown its own reason, and the form stays open so the user can pick again.
            If MergeItem(GlobalConstant.C_MS.MasterName2Code(txtSource.TextBox1.Text, 6), GlobalConstant.C_MS.MasterName2Code(txtTarget.TextBox1.Text, 6)) = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Merge ! "
                frmMsgOk.lblMsg.Text = "Item Merge Sucessfully Done."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Me.Close()
            End If
        End If
    End Sub
#End Region

#Region "Merge Item ,Account Function"
    ''' <summary>
    ''' Returns True only when every check passes and all the reference updates and the balance fold
    ''' have run. Each refusal shows one message and returns False before any table is written, so a
    ''' refused merge leaves the data untouched.
    ''' </summary>
    Private Function MergeItem(ByVal Source As Long, ByVal Target As Long) As Boolean

        Dim Total1, Total2, DrValue1, DrValue2, CrValue1, CrValue2 As Double
        ' False is the default result, so any branch that never sets it reports failure.
        MergeItem = False
        Dim dr As New ADODB.Recordset
        ' Unit fields v1, v4, v8 and flags B1 to B8 are read for both items and compared one pair
        ' at a time below.
        Dim Query, V1Source, V1Target, V4Source, V4Target, V8Source, V8Target As String
        Dim B1Source, B2Source, B3Source, B4Source, B5Source, B6Source, B7Source, B8Source As Boolean
        Dim B1Target, B2Target, B3Target, B4Target, B5Target, B6Target, B7Target, B8Target As Boolean
        ' The item codes are joined straight into the SQL text, so Source and Target must be the
        ' numeric codes from MasterName2Code.
        Query = "select v1,v4,v8,B1,B2,B3,B4,B5,B6,B7,B8 from master1 where code=" & Source & ""
        dr = C_EQ.RunSqlQueryReturn(Query)
        ' When no row comes back, the values keep their defaults: Nothing for the strings and
        ' False for the flags. VB's = and <> treat a Nothing string as equal to "", so two missing
        ' rows compare as matching.
        If dr.RecordCount > 0 Then
            V1Source = dr.Fields("v1").Value
            V4Source = dr.Fields("v4").Value
            V8Source = dr.Fields("v8").Value
            B1Source = dr.Fields("B1").Value
            B2Source = dr.Fields("B2").Value
            B3Source = dr.Fields("B3").Value
            B4Source = dr.Fields("B4").Value
            B5Source = dr.Fields("B5").Value
            B6Source = dr.Fields("B6").Value
            B7Source = dr.Fields("B7").Value
            B8Source = dr.Fields("B8").Value
        End If

        ' The same columns are read for the target so each field can be paired with its source
        ' value.
        Query = "select v1,v4,v8,B1,B2,B3,B4,B5,B6,B7,B8 from master1 where code=" & Target & ""
        dr = C_EQ.RunSqlQueryReturn(Query)
        If dr.RecordCount > 0 Then
            V1Target = dr.Fields("v1").Value
            V4Target = dr.Fields("v4").Value
            V8Target = dr.Fields("v8").Value
            B1Target = dr.Fields("B1").Value
            B2Target = dr.Fields("B2").Value
            B3Target = dr.Fields("B3").Value
            B4Target = dr.Fields("B4").Value
            B5Target = dr.Fields("B5").Value
            B6Target = dr.Fields("B6").Value
            B7Target = dr.Fields("B7").Value
            B8Target = dr.Fields("B8").Value
        End If

        ' The three unit checks run in order v1, then v4, then v8. Each later branch repeats the
        ' earlier equalities, and any single mismatch gives the same "different units" message.
        If V1Source <> V1Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Can't merge the items as both has different units."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf V1Source = V1Target And V4Source <> V4Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Can't merge the items as both has different units."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf V1Source = V1Target And V4Source = V4Target And V8Source <> V8Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Can't merge the items as both has different units."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf B1Source <> B1Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Enable Sale Account Is Not Configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf B2Source <> B2Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Enable Purchase Account Is Not Configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf B4Source <> B4Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Enable Vendor Is Not Configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf B3Source <> B3Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Enable MC Is Not Configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf B6Source <> B6Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Enable Parameter Is Not Configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf B5Source <> B5Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Enable Batch Is Not Configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf B7Source <> B7Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Enable Serial No Is Not Configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        ElseIf B8Source <> B8Target Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.cry
            frmMsgOk.lblTitle.Text = "Invalid"
            frmMsgOk.lblMsg.Text = "Enable MRP Is Not Configured."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            MergeItem = False
        Else
            ' With units and flags matching, the parameter group of each item is looked up by code
            ' and loaded, and their ParameterConfigType values must also match.
            Dim ParameterSource, ParameterTarget As Long
            ParameterSource = GlobalConstant.C_MS.MasterCode2ParGrpCode(Source)
            ParameterTarget = GlobalConstant.C_MS.MasterCode2ParGrpCode(Target)
            Dim Source1, Target1 As udtMasterItemGrp
            Source1 = LoadItemGrpMaster(ParameterSource)
            Target1 = LoadItemGrpMaster(ParameterTarget)
            If Source1.ParameterConfigType <> Target1.ParameterConfigType Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Invalid"
                frmMsgOk.lblMsg.Text = "Parameter Congiguration Is Not Matched at Group Level."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                MergeItem = False
            Else

                ' The progress bar on KpBackScreen1 is shown while the updates run. Each
                ' Application.DoEvents call lets the form repaint between the bar steps, since all
                ' the work runs on the UI thread.
                KpBackScreen1.ProgBar.Visible = True
                KpBackScreen1.ProgBar.Value = 1
                Application.DoEvents()

                'batchdetatils itemcode
                C_EQ.RunSqlQueryExecute("Update BatchDetails set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
                ' Each update moves every row that points at the source code to the target code in
                ' one column. Tables with two code columns get one statement per column, so a row
                ' holding the source code in both columns ends up with the target code in both.
                C_EQ.RunSqlQueryExecute("Update BatchDetails set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")
                ' Tran2 references are moved in both Mastercode1 and mastercode2.
                C_EQ.RunSqlQueryExecute("Update Tran2 set Mastercode1=" & Target & " where Mastercode1=" & Source & " ")

                C_EQ.RunSqlQueryExecute("Update Tran2 set mastercode2=" & Target & " where mastercode2=" & Source & " ")

                'BOM
                C_EQ.RunSqlQueryExecute("Update BomMaster set ItemProduce=" & Target & " where ItemProduce=" & Source & " ")
                ' BomMaster is rewritten in both ItemProduce and MasterCode, so the item is moved
                ' both where it is the produced item and where it appears under MasterCode.
                C_EQ.RunSqlQueryExecute("Update BomMaster set MasterCode=" & Target & " where MasterCode=" & Source & " ")

                'BundleUID
                C_EQ.RunSqlQueryExecute("Update MasterOpnItem set Mastercode1=" & Target & " where Mastercode1=" & Source & " ")
                ' BundleUID, GSTSummary, ItemMRPWiseDetails, ItemParameterDetails and
                ' ItemSerialNumer are rewritten on their item columns only, not on party or
                ' supplier columns.
                C_EQ.RunSqlQueryExecute("Update BundleUID set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
                C_EQ.RunSqlQueryExecute("Update BundleUID set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")

                C_EQ.RunSqlQueryExecute("Update GSTSummary set ItemCode=" & Target & " where ItemCode=" & Source & " ")

                C_EQ.RunSqlQueryExecute("Update ItemMRPWiseDetails set ItemCode=" & Target & " where ItemCode=" & Source & " ")

                'ItemParameter
                C_EQ.RunSqlQueryExecute("Update ItemParameterDetails set ItemCode=" & Target & " where ItemCode=" & Source & " ")

                'ItemSerial Number
                C_EQ.RunSqlQueryExecute("Update ItemSerialNumer set ItemCode=" & Target & " where ItemCode=" & Source & " ")

                'ItemLabourCharges
                C_EQ.RunSqlQueryExecute("Update LabourCharges set MasterCode=" & Target & " where MasterCode=" & Source & " ")


                ' MasterBinItem is rewritten in all three of its code columns: MasterCode,
                ' MasterCode1 and MasterCode2.
                C_EQ.RunSqlQueryExecute("Update MasterBinItem set MasterCode=" & Target & " where MasterCode=" & Source & " ")
                KpBackScreen1.ProgBar.Value = 10
                Application.DoEvents()
                C_EQ.RunSqlQueryExecute("Update MasterBinItem set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
                C_EQ.RunSqlQueryExecute("Update MasterBinItem set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")

                'MasterOptional 
                C_EQ.RunSqlQueryExecute("Update MasterOptional set MasterCode=" & Target & " where MasterCode=" & Source & " ")
                'Project MaderOptional

                'TrackFinsh Item
                C_EQ.RunSqlQueryExecute("Update TrackFinishGoods set ItemCode=" & Target & " where ItemCode=" & Source & " ")


                ' TranCostCenter and VchItemRef get the same source-to-target move as the earlier
                ' tables.
                C_EQ.RunSqlQueryExecute("Update TranCostCenter set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
                C_EQ.RunSqlQueryExecute("Update TranCostCenter set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")


                C_EQ.RunSqlQueryExecute("Update VchItemRef set ItemCode=" & Target & " where ItemCode=" & Source & " ")


                KpBackScreen1.ProgBar.Value = 30
                Application.DoEvents()
                ' Balances are read only from rows whose MasterType is 6. If either code is not a
                ' type 6 row, its four values stay 0 and add nothing to the sum.
                dr = C_EQ.RunSqlQueryReturn("select V2,V3,V7,V11 from master1 where code = " & Source & " and  MasterType = 6 ")
                Dim V2 As Double = 0
                Dim V7 As Double = 0
                Dim V11 As Double = 0
                Dim V3 As Double = 0
                If dr.RecordCount > 0 Then
                    V2 = dr.Fields("V2").Value
                    V7 = dr.Fields("V7").Value
                    V11 = dr.Fields("V11").Value
                    V3 = dr.Fields("V3").Value
                End If

                KpBackScreen1.ProgBar.Value = 50
                Application.DoEvents()

                ' Both items' values are read before either is written, so the order of the two
                ' writes below cannot change the totals.
                dr = C_EQ.RunSqlQueryReturn("select V2,V3,V7,V11 from master1 where code = " & Target & " and  MasterType = 6 ")
                Dim V201 As Double = 0
                Dim V701 As Double = 0
                Dim V111 As Double = 0
                Dim V301 As Double = 0
                If dr.RecordCount > 0 Then
                    V201 = dr.Fields("V2").Value
                    V701 = dr.Fields("V7").Value
                    V111 = dr.Fields("V11").Value
                    V301 = dr.Fields("V3").Value
                End If

                KpBackScreen1.ProgBar.Value = 60
                Application.DoEvents()
                ' Each target field becomes the sum of the pair. For example, a source V2 of 5 and
                ' a target V2 of 12 give the target 17 and the source 0. Total1, Total2, DrValue1
                ' and CrValue1 are reused here for V2, V7, V11 and V3.
                Total1 = V2 + V201
                Total2 = V7 + V701
                DrValue1 = V11 + V111
                CrValue1 = V3 + V301

                ' Only type 6 rows are written, matching the read filter, so a code outside that
                ' type is neither read nor changed here.
                C_EQ.RunSqlQueryExecute("update master1 set V2=" & Total1 & ",V7=" & Total2 & ",V11=" & DrValue1 & ",V3=" & CrValue1 & " where code = " & Target & " and  MasterType = 6")

                C_EQ.RunSqlQueryExecute("update master1 set V2=" & 0 & ",V7=" & 0 & ",V11=" & 0 & ",V3=" & 0 & " where code = " & Source & " and  MasterType = 6")

                KpBackScreen1.ProgBar.Value = 70
                Application.DoEvents()
                ' True is set before the optional delete, so the delete's outcome does not affect
                ' the result Button1_Click sees.
                MergeItem = True
                ' The source item is deleted only when the delete box holds exactly "Y". Otherwise
                ' it stays with zeroed balances and no references pointing at it.
                If txtEnableDeleteAccount.TextBox1.Text = "Y" Then
                    Call DeleteMaster(Source)
                End If
                KpBackScreen1.ProgBar.Value = 100
                Application.DoEvents()
                KpBackScreen1.ProgBar.Visible = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs every account reference update, then adds the source's two balance pairs into the
    ''' target. It has no checks and no return value, so the caller always reports success once it
    ''' returns. A wider set of master and configuration columns is rewritten only when KpTextBox1
    ''' or the delete box holds "Y".
    ''' </summary>
    Private Sub MergeAccount(ByVal Source As Long, ByVal Target As Long)

        ' The bar is shown at 1 and advanced in fixed steps between groups of statements, without
        ' any measure of the rows changed.
        KpBackScreen1.ProgBar.Visible = True
        KpBackScreen1.ProgBar.Value = 1
        Application.DoEvents()

        'BankRCOpn 
        C_EQ.RunSqlQueryExecute("Update BankRCOpn set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
        ' Rows are moved column by column; a row holding the source code in both MasterCode1 and
        ' MasterCode2 has both columns moved.
        C_EQ.RunSqlQueryExecute("Update BankRCOpn set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")

        'batchdetatils partycode
        C_EQ.RunSqlQueryExecute("Update BatchDetails set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update BatchDetails set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")

        'BOM
        C_EQ.RunSqlQueryExecute("Update BomMaster set ItemProduce=" & Target & " where ItemProduce=" & Source & " ") 'Change in ItemProduce
        C_EQ.RunSqlQueryExecute("Update BomMaster set MasterCode=" & Target & " where MasterCode=" & Source & " ")

        'BundleUID
        C_EQ.RunSqlQueryExecute("Update BundleUID set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update BundleUID set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")

        'DISC/ VAT STRUCTURE
        C_EQ.RunSqlQueryExecute("Update DisStructure set AccPost=" & Target & " where AccPost=" & Source & " ")
        ' Both posting columns of DisStructure, AccPost and AccHeadPost, are rewritten.
        C_EQ.RunSqlQueryExecute("Update DisStructure set AccHeadPost=" & Target & " where AccHeadPost=" & Source & " ")

        KpBackScreen1.ProgBar.Value = 15
        Application.DoEvents()

        ' Party-side columns are rewritten here: GSTSummary.PartyCode,
        ' ItemMRPWiseDetails.MasterCode1 and three ItemParameterDetails columns including
        ' Supplier.
        C_EQ.RunSqlQueryExecute("Update GSTSummary set PartyCode=" & Target & " where PartyCode=" & Source & " ")

        C_EQ.RunSqlQueryExecute("Update ItemMRPWiseDetails set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")

        'ItemParameter
        C_EQ.RunSqlQueryExecute("Update ItemParameterDetails set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
        ' MasterCode2 and Supplier are moved as well, so the account is followed in every
        ' ItemParameterDetails column listed.
        C_EQ.RunSqlQueryExecute("Update ItemParameterDetails set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update ItemParameterDetails set Supplier=" & Target & " where Supplier=" & Source & " ")

        'ItemSerial Number
        C_EQ.RunSqlQueryExecute("Update ItemSerialNumer set MCCode=" & Target & " where MCCode=" & Source & " ")

        'ItemLabourCharges
        C_EQ.RunSqlQueryExecute("Update LabourCharges set MasterCode=" & Target & " where MasterCode=" & Source & " ")

        'MasterBinItem (ITEM BIN)
        C_EQ.RunSqlQueryExecute("Update MasterBinItem set MasterCode=" & Target & " where MasterCode=" & Source & " ")
        ' MasterBinItem is rewritten in all three code columns, the same set the item merge uses.
        C_EQ.RunSqlQueryExecute("Update MasterBinItem set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update MasterBinItem set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")

        KpBackScreen1.ProgBar.Value = 25
        Application.DoEvents()

        'MasterOpening 
        C_EQ.RunSqlQueryExecute("Update MasterOpening set MasterCode=" & Target & " where MasterCode=" & Source & " ")

        'MasterOptional 
        C_EQ.RunSqlQueryExecute("Update MasterOptional set MasterCode=" & Target & " where MasterCode=" & Source & " ")
        'Project MaderOptional

        'MasterSTPTMultiTax
        C_EQ.RunSqlQueryExecute("Update MasterSTPTMultiTax set SaleAcc=" & Target & " where SaleAcc=" & Source & " ")
        ' Each tax account column of MasterSTPTMultiTax (sale, CGST, SGST and IGST) is moved
        ' separately.
        C_EQ.RunSqlQueryExecute("Update MasterSTPTMultiTax set CGSTAcc=" & Target & " where CGSTAcc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update MasterSTPTMultiTax set SGSTAcc=" & Target & " where SGSTAcc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update MasterSTPTMultiTax set IGSTAcc=" & Target & " where IGSTAcc=" & Source & " ")

        'Account:

        'Settlement
        C_EQ.RunSqlQueryExecute("Update Settlement set CashAcc=" & Target & " where CashAcc=" & Source & " ")
        ' Every payment account column of Settlement is moved: cash, Card1Acc to Card10Acc, cheque
        ' and party.
        C_EQ.RunSqlQueryExecute("Update Settlement set Card1Acc=" & Target & " where Card1Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set Card2Acc=" & Target & " where Card2Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set Card3Acc=" & Target & " where Card3Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set Card4Acc=" & Target & " where Card4Acc=" & Source & " ")
        KpBackScreen1.ProgBar.Value = 45
        Application.DoEvents()
        C_EQ.RunSqlQueryExecute("Update Settlement set Card5Acc=" & Target & " where Card5Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set Card6Acc=" & Target & " where Card6Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set Card7Acc=" & Target & " where Card7Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set Card8Acc=" & Target & " where Card8Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set Card9Acc=" & Target & " where Card9Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set Card10Acc=" & Target & " where Card10Acc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set ChequeAcc=" & Target & " where ChequeAcc=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update Settlement set PartyAcc=" & Target & " where PartyAcc=" & Source & " ")


        'TCS
        KpBackScreen1.ProgBar.Value = 60
        Application.DoEvents()
        ' TCS and TDS are each rewritten in both MasterCode1 and MasterCode2.
        C_EQ.RunSqlQueryExecute("Update TCS set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update TCS set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")

        'TDS
        C_EQ.RunSqlQueryExecute("Update TDS set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update TDS set Mastercode2=" & Target & " where Mastercode2=" & Source & " ")

        'TrackFinsh goods
        C_EQ.RunSqlQueryExecute("Update TrackFinishGoods set PartyCode=" & Target & " where PartyCode=" & Source & " ")

        'TranCostCenter
        C_EQ.RunSqlQueryExecute("Update TranCostCenter set MasterCode1=" & Target & " where MasterCode1=" & Source & " ")
        C_EQ.RunSqlQueryExecute("Update TranCostCenter set MasterCode2=" & Target & " where MasterCode2=" & Source & " ")

        C_EQ.RunSqlQueryExecute("Update VchItemRef set PartyCode=" & Target & " where PartyCode=" & Source & " ")

        ' CostCenterDetails is moved only for rows whose MasterType is 4, so Mastercode2 values in
        ' other master types are left alone.
        C_EQ.RunSqlQueryExecute("Update CostCenterDetails set Mastercode2=" & Target & " where Mastercode2=" & Source & " and  MasterType = " & 4 & "")

        ' tran1 references the account through column v1.
        C_EQ.RunSqlQueryExecute("Update tran1 set v1=" & Target & " where v1=" & Source & " ")
        KpBackScreen1.ProgBar.Value = 80
        Application.DoEvents()

        ' Tran2 is moved in four columns: Mastercode1, mastercode2, v80 and v150.
        C_EQ.RunSqlQueryExecute("Update Tran2 set Mastercode1=" & Target & " where Mastercode1=" & Source & " ")

        C_EQ.RunSqlQueryExecute("Update Tran2 set mastercode2=" & Target & " where mastercode2=" & Source & " ")

        C_EQ.RunSqlQueryExecute("Update Tran2 set v80=" & Target & " where v80=" & Source & " ")

        C_EQ.RunSqlQueryExecute("Update Tran2 set v150=" & Target & " where v150=" & Source & " ")

        ' This block runs when either box holds "Y". Because setting the delete box to "Y" forces
        ' KpTextBox1 to "N", choosing delete alone is enough to run it.
        If KpTextBox1.TextBox1.Text = "Y" Or txtEnableDeleteAccount.TextBox1.Text = "Y" Then
            'For Transport Account
            C_EQ.RunSqlQueryExecute("Update BatchDetails set ManufactureName=" & Target & " where ManufactureName=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update BatchDetails set SupplierName=" & Target & " where SupplierName=" & Source & " ")

            'Master (AGENT) 
            C_EQ.RunSqlQueryExecute("Update Master1 set v4=" & Target & " where v4=" & Source & " and  MasterType = 9")
            ' Master1 columns are rewritten only inside the listed MasterType values, so the same
            ' column in other master types is untouched. For example, v4 is moved for types 9, 11
            ' and 206 but not for type 6.
            C_EQ.RunSqlQueryExecute("Update Master1 set v5=" & Target & " where v5=" & Source & " and  MasterType = 9")
            C_EQ.RunSqlQueryExecute("Update Master1 set v6=" & Target & " where v6=" & Source & " and  MasterType = 9")
            C_EQ.RunSqlQueryExecute("Update Master1 set v7=" & Target & " where v7=" & Source & " and  MasterType = 9")
            C_EQ.RunSqlQueryExecute("Update Master1 set v15=" & Target & " where v15=" & Source & " and  MasterType = 9")
            C_EQ.RunSqlQueryExecute("Update Master1 set v16=" & Target & " where v16=" & Source & " and  MasterType = 9")
            C_EQ.RunSqlQueryExecute("Update Master1 set v20=" & Target & " where v20=" & Source & " and  MasterType = 9")
            C_EQ.RunSqlQueryExecute("Update Master1 set v21=" & Target & " where v21=" & Source & " and  MasterType = 9")
            'Master (CITY)
            KpBackScreen1.ProgBar.Value = 85
            Application.DoEvents()
            C_EQ.RunSqlQueryExecute("Update Master1 set v24=" & Target & " where v24=" & Source & " and  MasterType = 9")
            C_EQ.RunSqlQueryExecute("Update Master1 set v25=" & Target & " where v25=" & Source & " and  MasterType = 9")
            ' Type 109 rows are moved in column v12 only.
            C_EQ.RunSqlQueryExecute("Update Master1 set v12=" & Target & " where v12=" & Source & " and  MasterType = 109")


            'MASTER BOM/JOB MACHINE
            C_EQ.RunSqlQueryExecute("Update Master1 set v34=" & Target & " where v34=" & Source & " and  MasterType = 6")
            C_EQ.RunSqlQueryExecute("Update Master1 set v35=" & Target & " where v35=" & Source & " and  MasterType = 6")
            C_EQ.RunSqlQueryExecute("Update Master1 set v37=" & Target & " where v37=" & Source & " and  MasterType = 6")

            C_EQ.RunSqlQueryExecute("Update Master1 set v1=" & Target & " where v1=" & Source & " and  MasterType = 11")
            C_EQ.RunSqlQueryExecute("Update Master1 set v3=" & Target & " where v3=" & Source & " and  MasterType = 11")
            C_EQ.RunSqlQueryExecute("Update Master1 set v4=" & Target & " where v4=" & Source & " and  MasterType = 11")
            C_EQ.RunSqlQueryExecute("Update Master1 set v5=" & Target & " where v5=" & Source & " and  MasterType = 11")

            ' Type 19 rows are moved in v3, v5, v7, v11 and v13, split across this step and the
            ' next progress step.
            C_EQ.RunSqlQueryExecute("Update Master1 set v3=" & Target & " where v3=" & Source & " and  MasterType = 19")
            C_EQ.RunSqlQueryExecute("Update Master1 set V7=" & Target & " where v7=" & Source & " and  MasterType = 19")

            KpBackScreen1.ProgBar.Value = 90
            Application.DoEvents()

            C_EQ.RunSqlQueryExecute("Update Master1 set V5=" & Target & " where v5=" & Source & " and  MasterType = 19")
            C_EQ.RunSqlQueryExecute("Update Master1 set v11=" & Target & " where v11=" & Source & " and  MasterType = 19")
            C_EQ.RunSqlQueryExecute("Update Master1 set v13=" & Target & " where v13=" & Source & " and  MasterType = 19")

            ' Types 13 and 14 share one set of columns, written with an IN filter.
            C_EQ.RunSqlQueryExecute("Update Master1 set v2=" & Target & " where v2=" & Source & " and  MasterType in (13,14)")
            C_EQ.RunSqlQueryExecute("Update Master1 set v3=" & Target & " where v3=" & Source & " and  MasterType in (13,14)")
            C_EQ.RunSqlQueryExecute("Update Master1 set v13=" & Target & " where v13=" & Source & " and  MasterType in (13,14)")
            C_EQ.RunSqlQueryExecute("Update Master1 set v16=" & Target & " where v16=" & Source & " and  MasterType in (13,14)")
            C_EQ.RunSqlQueryExecute("Update Master1 set v17=" & Target & " where v17=" & Source & " and  MasterType in (13,14)")
            C_EQ.RunSqlQueryExecute("Update Master1 set v18=" & Target & " where v18=" & Source & " and  MasterType in (13,14)")

            C_EQ.RunSqlQueryExecute("Update Master1 set v14=" & Target & " where v14=" & Source & " and  MasterType = 25")

            'VEICLE O/S Account
            C_EQ.RunSqlQueryExecute("Update Master1 set V1=" & Target & " where V1=" & Source & " and  MasterType = 210")

            'Courier Account
            C_EQ.RunSqlQueryExecute("Update Master1 set v4=" & Target & " where v4=" & Source & " and  MasterType = 206")

            'SeriesConfig
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V18=" & Target & " where V18=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V19=" & Target & " where V19=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V20=" & Target & " where V20=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V21=" & Target & " where V21=" & Source & " ")
            KpBackScreen1.ProgBar.Value = 95
            Application.DoEvents()
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V22=" & Target & " where V22=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V23=" & Target & " where V23=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V24=" & Target & " where V24=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V25=" & Target & " where V25=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V26=" & Target & " where V26=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V27=" & Target & " where V27=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V28=" & Target & " where V28=" & Source & " ")
            C_EQ.RunSqlQueryExecute("Update SeriesConfig set V29=" & Target & " where V29=" & Source & " ")

            'Transporter
            C_EQ.RunSqlQueryExecute("Update Master1 set V42=" & Target & " where V42=" & Source & " and  MasterType = 21")

        End If
        Dim dr As New ADODB.Recordset
        Dim Total1, Total2, DrValue1, DrValue2, CrValue1, CrValue2 As Double
        ' Balances come only from type 2 rows, the type passed to MasterName2Code on the account
        ' path. A code with no such row adds 0.
        dr = C_EQ.RunSqlQueryReturn("select V12,V13 from master1 where code = " & Source & " and  MasterType = 2 ")
        Dim V12 As Double = 0
        Dim V13 As Double = 0
        If dr.RecordCount > 0 Then
            V12 = dr.Fields("V12").Value
            V13 = dr.Fields("V13").Value
        End If
        dr = C_EQ.RunSqlQueryReturn("select V12,V13 from master1 where code = " & Target & " and  MasterType = 2 ")
        Dim V121 As Double = 0
        Dim V131 As Double = 0
        If dr.RecordCount > 0 Then
            V121 = dr.Fields("V12").Value
            V131 = dr.Fields("V13").Value
        End If
        ' Each sum is split into a flag and a magnitude. A sum of zero or below gives flag 1 and
        ' its negated value; a positive sum gives flag 2 and the sum itself. For example, V12
        ' values of -300 and 100 make Total1 -200, so DrValue1 is 1 and CrValue1 is 200.
        Total1 = V12 + V121
        Total2 = V13 + V131
        If Total1 <= 0 Then
            DrValue1 = 1
            CrValue1 = Total1 * (-1)
        Else
            DrValue1 = 2
            CrValue1 = Total1
        End If

        If Total2 <= 0 Then
            DrValue2 = 1
            CrValue2 = Total2 * (-1)
        Else
            DrValue2 = 2
            CrValue2 = Total2
        End If

        ' The target keeps the signed totals in V12 and V13, the magnitudes in V1 and V7, and the
        ' flags in V6 and V8.
        C_EQ.RunSqlQueryExecute("update master1 set V1=" & CrValue1 & ",V12=" & Total1 & ",V7=" & CrValue2 & ",V13=" & Total2 & ",V6=" & DrValue1 & ",V8=" & DrValue2 & " where code = " & Target & " and  MasterType = 2")


        ' The source's six balance fields are all set to 0 once the target holds the totals.
        C_EQ.RunSqlQueryExecute("update master1 set V1=" & 0 & ",V12=" & 0 & ",V7=" & 0 & ",V13=" & 0 & ",V6=" & 0 & ",V8=" & 0 & " where code = " & Source & " and  MasterType = 2")

        ' Only codes above 5000 can be deleted, and only when the delete box is "Y". For codes of
        ' 5000 or below the "predefined master" message appears whether or not delete was chosen,
        ' and the merge itself is not undone.
        If Source > 5000 Then
            If txtEnableDeleteAccount.TextBox1.Text = "Y" Then
                Call DeleteMaster(Source)
            End If
        Else
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.delete
            frmMsgOk.lblTitle.Text = "Delete Master ?"
            frmMsgOk.lblMsg.Text = "Can't Delete. It is predefined master."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End If

        ' The bar is hidden only on this path; MergeAccount has no early exit after the bar is
        ' shown.
        KpBackScreen1.ProgBar.Value = 100
        Application.DoEvents()
        KpBackScreen1.ProgBar.Visible = False
    End Sub
#End Region

    ''' <summary>
    ''' Escape closes the form. Alt+S and F2 run the same
    ''' checks as the OK button.
    ''' </summary>
    Private Sub frmMergeItemAccount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            ' Button1_Click ignores its sender and e arguments, so passing the key event's values
            ' is enough for it to run.
            Button1_Click(sender, e)
        Else

        End If
    End Sub

    ''' <summary>
    ''' Builds the screen from MergeType, so MergeType must already be set. The list type given to
    ''' both pickers decides whether accounts or items are offered.
    ''' </summary>
    Private Sub frmMergeItemAccount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KpBackScreen1.frm = Me


        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = Color.FromArgb(235, 235, 250)
        BackColor = Color.FromArgb(235, 235, 250)


        ' Mode 1 sets account wording and account lists; mode 2 sets the item equivalents. Any
        ' other value leaves the designer text in place.
        If MergeType = 1 Then
            KpBackScreen1.lblTitle.Text = "Merge Accounts"

            Me.Label1.Text = "You are going to merge the data of two Accounts. If you continue, " & _
                                "all the data of the Source Account will be merged into the data of the Target Account including opening balances. Please note that this operation can not be reversed back."
            Me.Label2.Text = "Select Source Account"
            Me.Label3.Text = "Select Target Account"
            Me.lblBillByBill.Text = "Delete Source Account After Merging Data "
            txtSource.ListLoadType = ListLoadType.Account
            txtTarget.ListLoadType = ListLoadType.Account

        ElseIf MergeType = 2 Then
            KpBackScreen1.lblTitle.Text = "Merge Items"
            Me.Label1.Text = "You are going to merge the data of two Items. If you continue, " & _
                           "all the data of the Source Item will be merged into the data of the Target Item including opening balances. Please note that this operation can not be reversed back."
            Me.Label2.Text = "Select Source Item"
            Me.Label3.Text = "Select Target Item"
            Me.lblBillByBill.Text = "Delete Source Item After Merging Data "
            txtSource.ListLoadType = ListLoadType.Item
            txtTarget.ListLoadType = ListLoadType.Item
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without changing any data.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' F3 or Alt+C opens the add-master form that matches the mode. The add form is opened only
    ''' when ConfUserControl grants the add right for that mode.
    ''' </summary>
    Private Sub txtSource_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSource.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If MergeType = 1 Then
                If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
                frmAccount.Master_F3New = True
                ' Master_F3 is cleared before the dialog opens, so only a value left by this
                ' dialog is used below.
                Master_F3 = ""
                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                frmAccount.ShowDialog()
                frmAccount.Dispose()
            ElseIf MergeType = 2 Then
                If Not ConfUserControl.MasterDetails.Item_Add Then Exit Sub
                frmItem.Master_F3New = True
                Master_F3 = ""
                frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
                frmItem.ShowDialog()
                frmItem.Dispose()
            End If
            ' If the dialog leaves Master_F3 empty, the box keeps its current content.
            If Master_F3 = "" Then Exit Sub
            ' The list is replaced with the single new name and that entry is selected, so the box
            ' shows exactly the master just added.
            txtSource.ListBox1.Items.Clear()
            txtSource.ListBox1.Items.Add(Master_F3)
            txtSource.ListBox1.SelectedIndex = 0
            txtSource.TextBox1.Text = Master_F3
            ' Master_F3 and Master_AltM are cleared once the name has been copied into the box.
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' Works the same as the source handler, but fills the target box.
    ''' </summary>
    Private Sub txtTarget_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTarget.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If MergeType = 1 Then
                If Not ConfUserControl.MasterDetails.Account_Add Then Exit Sub
                frmAccount.Master_F3New = True
                Master_F3 = ""
                frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
                frmAccount.ShowDialog()
                frmAccount.Dispose()
            ElseIf MergeType = 2 Then
                If Not ConfUserControl.MasterDetails.Item_Add Then Exit Sub
                frmItem.Master_F3New = True
                Master_F3 = ""
                frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"
                frmItem.ShowDialog()
                frmItem.Dispose()
            End If
            If Master_F3 = "" Then Exit Sub
            txtTarget.ListBox1.Items.Clear()
            txtTarget.ListBox1.Items.Add(Master_F3)
            txtTarget.ListBox1.SelectedIndex = 0
            txtTarget.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
    End Sub


    Private Sub txtEnableDeleteAccount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableDeleteAccount.Load

    End Sub

    ''' <summary>
    ''' Choosing delete ("Y") forces KpTextBox1 to "N" and disables it and Label4. Any other value
    ''' re-enables them but leaves KpTextBox1's text as it was. MergeAccount runs its extended
    ''' update block when either box is "Y".
    ''' </summary>
    Private Sub txtEnableDeleteAccount_Text_Change(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnableDeleteAccount.Text_Change
        If txtEnableDeleteAccount.TextBox1.Text = "Y" Then
            Label4.Enabled = False
            KpTextBox1.Enabled = False
            KpTextBox1.TextBox1.Text = "N"
        Else
            Label4.Enabled = True
            KpTextBox1.Enabled = True
        End If
    End Sub
End Class

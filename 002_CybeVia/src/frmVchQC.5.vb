' Saves the quality-check result of a voucher when Save is clicked. It first checks that the QC
' date is not earlier than the voucher date and asks the user to confirm, with a stronger warning
' if QC was already done. It then refuses to go on if any QC-derived voucher linked to ModVchCode
' has references adjusted elsewhere, and otherwise deletes those vouchers and the old VchQCItems
' and VchQCItems_Parameter rows. It writes one VchQCItems row per grid row and copies this form's
' parameter rows from a temporary table, then calls the four short and reject routines and closes
' the form. The dialogs report the user's answer through the shared YesNoClick value, and
' ModVchCode keys every delete and insert.
Partial Public Class frmVchQC
    Inherits System.Windows.Forms.Form


    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Both dates are formatted to day-month-year text and parsed back, so only the calendar
        ' day is compared and time of day is dropped. A QC date on the same day as the voucher
        ' date but at an earlier hour therefore still passes.
        If CDate(Format(txtDate.TextDateBefore, "dd-MMM-yyyy")) < CDate(Format(Me.Dated, "dd-MMM-yyyy")) Then
            ' YesNoClick is cleared before every dialog so that a value left by an earlier dialog
            ' cannot be read as this answer.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "QC Voucher date can't be old than Voucher date. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            ' After the warning, focus goes back to the first grid cell so the user can correct
            ' the entry, and the save stops before anything is changed.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(0)
            KpGridW1.Focus()
            Application.DoEvents()
            Exit Sub
        End If
        Dim I As Integer = 0
        Dim J As Integer
        ' Whether QC was already saved is taken only from the exact label text, so changing that
        ' caption elsewhere changes which prompt appears here.
        If lblQCDone.Text = "QC Status : Done" Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Question
            frmMsgYesNo.lblTitle.Text = "Save Voucher !"
            frmMsgYesNo.lblMsg.Text = "Resaving QC will overwrite your existing Shortage/Rejected Material Vouchers. Do you want to continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            ' Both 27 and the untouched 0 end the save. Closing the dialog without choosing leaves
            ' the reset 0 in place, so it counts as a refusal.
            If YesNoClick = 27 Or YesNoClick = 0 Then
                ' The form and Save are re-enabled on cancel so the user can edit and try again.
                Me.Enabled = True
                Me.cmdSave.Enabled = True
                Exit Sub
            End If
        Else
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Question
            frmMsgYesNo.lblTitle.Text = "Save Voucher !"
            frmMsgYesNo.lblMsg.Text = "Do you want to save the Voucher ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
                Me.Enabled = True
                Me.cmdSave.Enabled = True
                Exit Sub
            End If
        End If
        ' Save is disabled from here on, so a second click can't start another pass while this
        ' one runs.
        Me.cmdSave.Enabled = False
        Dim lcls As ADODB.Recordset, strsql As String = ""
        lcls = New ADODB.Recordset
        lcls.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' This first pass only checks. Every QC voucher (QCType > 0) linked through
        ' ExternalVchCode is tested before any is deleted, so a refusal leaves all of them in
        ' place.
        lcls = C_EQ.RunSqlQueryReturn("SELECT * FROM tran1 where ExternalVchCode = " & ModVchCode & " and QCType > 0 ", 1)
        While lcls.EOF = False
            ' A non-blank result from RistrictRefModify is read as "references adjusted with
            ' another voucher", and it aborts the whole save.
            If Len(Trim(C_MS.RistrictRefModify(lcls.Fields("Vchcode").Value, True))) > 0 Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.delete
                frmMsgOk.lblTitle.Text = "Delete Voucher ?"
                frmMsgOk.lblMsg.Text = "This voucher cannot be deleted as its Reference are adjusted with other voucher"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' Save is enabled again because the save stopped before any delete or insert.
                Me.cmdSave.Enabled = True
                Exit Sub
            End If
            lcls.MoveNext()
        End While

        ' The query runs again because the checking loop left the first recordset at EOF. This
        ' second pass deletes each linked QC voucher through DeleteInvTransaction.
        lcls = C_EQ.RunSqlQueryReturn("SELECT * FROM tran1 where ExternalVchCode = " & ModVchCode & " and QCType > 0 ", 1)
        While lcls.EOF = False
            DeleteInvTransaction(lcls.Fields("Vchcode").Value, True)
            lcls.MoveNext()
        End While

        ' The old item and parameter rows for this voucher are removed so that the inserts below
        ' replace them rather than add to them.
        C_EQ.RunSqlQueryExecute("delete from VchQCItems where vchcode = " & ModVchCode, 1, 0, "")
        C_EQ.RunSqlQueryExecute("delete  from VchQCItems_Parameter where Vchcode = " & ModVchCode, 1, 0, "")

        ' One VchQCItems row is written per grid row. SrNo is the 1-based row position, so grid
        ' row 0 is stored as SrNo 1 and the numbers follow the current grid order.
        For I = 0 To KpGridW1.Grid.RowCount - 1
            strsql = ""
            Dim CLS As New List(Of NewGlobalConstant.Galaxy)
            CLS.Add(New Galaxy("Vchcode", ModVchCode))
            CLS.Add(New Galaxy("SrNo", KP_LongValue(I + 1)))
            ' MCCode is looked up from the location label's name, so every row of this voucher
            ' gets the same value.
            CLS.Add(New Galaxy("MCCode", C_MS.MasterName2Code(lblLocation2.Text, 11, 0)))
            CLS.Add(New Galaxy("ItemCode", KP_LongValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_ItemCode).Value)))
            CLS.Add(New Galaxy("v1", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value, 0)))
            CLS.Add(New Galaxy("v2", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltQty).Value, 0)))
            CLS.Add(New Galaxy("v3", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubQty).Value, 0)))
            CLS.Add(New Galaxy("v4", KP_LongValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnitCode).Value)))
            CLS.Add(New Galaxy("v5", KP_LongValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnitCode).Value)))
            CLS.Add(New Galaxy("v6", KP_LongValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnitCode).Value)))
            CLS.Add(New Galaxy("v7", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFAU).Value, 0)))
            CLS.Add(New Galaxy("v8", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFSU).Value, 0)))
            ' v9 records which way the alt/main conversion factor reads. It is 0 when ConFTypeAU
            ' equals "Alt/Main" and 1 when it equals "Main/Alt". For example, with alt unit Box
            ' and main unit Pcs, "Box/Pcs" stores 0. If the text matches neither form, no v9
            ' column is added and the insert leaves it out.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value) Then
                CLS.Add(New Galaxy("v9", 0))
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeAU).Value = (KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value) Then
                CLS.Add(New Galaxy("v9", 1))
            End If
            ' v10 works the same way for the sub-unit factor, with four orientations: Sub/Alt=0,
            ' Alt/Sub=1, Sub/Main=2, Main/Sub=3. If none matches, v10 is left out of the insert.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value) Then
                CLS.Add(New Galaxy("v10", 0))
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(I).Cells(GrdTag_AltUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value) Then
                CLS.Add(New Galaxy("v10", 1))
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value) Then
                CLS.Add(New Galaxy("v10", 2))
            ElseIf KpGridW1.Grid.Rows(I).Cells(GrdTag_ConFTypeSU).Value = (KpGridW1.Grid.Rows(I).Cells(GrdTag_MainUnit).Value & "/" & KpGridW1.Grid.Rows(I).Cells(GrdTag_SubUnit).Value) Then
                CLS.Add(New Galaxy("v10", 3))
            End If

            CLS.Add(New Galaxy("v11", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainShort).Value, 0)))
            CLS.Add(New Galaxy("v12", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltShort).Value, 0)))
            CLS.Add(New Galaxy("v13", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubShort).Value, 0)))
            CLS.Add(New Galaxy("v14", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainRejected).Value, 0)))
            CLS.Add(New Galaxy("v15", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltRejected).Value, 0)))
            CLS.Add(New Galaxy("v16", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubRejected).Value, 0)))
            CLS.Add(New Galaxy("v17", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainAccepted).Value, 0)))
            CLS.Add(New Galaxy("v18", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltAccepted).Value, 0)))
            CLS.Add(New Galaxy("v19", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubAccepted).Value, 0)))
            CLS.Add(New Galaxy("v20", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainReWork).Value, 0)))
            CLS.Add(New Galaxy("v21", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_AltReWork).Value, 0)))
            CLS.Add(New Galaxy("v22", KP_DoubleValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_SubReWork).Value, 0)))


            ' The narrations come from the header text boxes, so the same two values are repeated
            ' on every item row.
            CLS.Add(New Galaxy("Narration1", KP_StringValue(txtNarration1.TextBox1.Text)))
            CLS.Add(New Galaxy("Narration2", KP_StringValue(txtNarration2.TextBox1.Text)))
            CLS.Add(New Galaxy("DesShort1", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_DesShort1).Value)))
            CLS.Add(New Galaxy("DesShort2", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_DesShort2).Value)))
            CLS.Add(New Galaxy("DesReject1", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_DesReject1).Value)))
            CLS.Add(New Galaxy("DesReject2", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_DesReject2).Value)))
            CLS.Add(New Galaxy("DesRework1", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_DesReWork1).Value)))
            CLS.Add(New Galaxy("DesRework2", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_DesReWork2).Value)))


            CLS.Add(New Galaxy("DesAccMat1", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_DesAccept1).Value)))
            CLS.Add(New Galaxy("DesAccMat2", KP_StringValue(KpGridW1.Grid.Rows(I).Cells(GrdTag_DesAccept2).Value)))

            ' The column list and the value list are built from the same list in the same order,
            ' so the Nth name pairs with the Nth value. Each ColumnValue is appended unchanged, so
            ' any quoting has to be in it already.
            strsql = ""
            strsql &= "Insert into VchQCItems  ("
            For J = 0 To CLS.Count - 1
                With CLS(J)
                    If J > 0 Then strsql &= ","
                    strsql &= .ColumnName
                End With
            Next
            strsql &= ") values ("
            J = 0
            For J = 0 To CLS.Count - 1
                With CLS(J)
                    If J > 0 Then strsql &= ","
                    strsql &= .ColumnValue
                End With
            Next
            strsql &= " )"
            C_EQ.RunSqlQueryExecute(strsql, 1, 0, "")
        Next

        ' The parameter rows for this voucher are cleared again right before they are rebuilt, so
        ' the copy below is the only set stored.
        C_EQ.RunSqlQueryExecute(" delete from VchQCItems_Parameter where vchcode = " & ModVchCode, 1, 0, "")
        ' Parameter rows are read from the temporary store and filtered by this form's FormID.
        ' Apostrophes in FormID are doubled so the quoted literal stays intact.
        lcls = C_EQ.RunTmpSqlQueryReturn("SELECT * FROM VchQCItems_Parameter where FormID = '" & Replace(FormID, "'", "''") & "' ", 1)
        I = 0
        While lcls.EOF = False
            strsql = ""
            Dim CLS As New List(Of NewGlobalConstant.Galaxy)
            CLS.Add(New Galaxy("Vchcode", ModVchCode))
            ' SrNo is copied as stored rather than renumbered, unlike the grid pass, so ItemSrno
            ' is what ties each parameter row to its item row.
            CLS.Add(New Galaxy("SrNo", lcls.Fields("srno").Value))
            CLS.Add(New Galaxy("ItemSrno", KP_LongValue(lcls.Fields("ItemSrno").Value)))
            CLS.Add(New Galaxy("MCCode", KP_LongValue(lcls.Fields("MCCode").Value)))
            CLS.Add(New Galaxy("ItemCode", KP_LongValue(lcls.Fields("ItemCode").Value)))
            CLS.Add(New Galaxy("v1", KP_DoubleValue(lcls.Fields("MainQty").Value, 0)))
            CLS.Add(New Galaxy("v2", KP_DoubleValue(lcls.Fields("AltQty").Value, 0)))
            CLS.Add(New Galaxy("v3", KP_DoubleValue(lcls.Fields("SubQty").Value, 0)))
            CLS.Add(New Galaxy("v4", KP_LongValue(lcls.Fields("MainUnit").Value)))
            CLS.Add(New Galaxy("v5", KP_LongValue(lcls.Fields("AltUnit").Value)))
            CLS.Add(New Galaxy("v6", KP_LongValue(lcls.Fields("SubUnit").Value)))
            CLS.Add(New Galaxy("v7", KP_DoubleValue(lcls.Fields("ConFAU").Value, 0)))
            CLS.Add(New Galaxy("v8", KP_DoubleValue(lcls.Fields("ConFSU").Value, 0)))
            ' In the temporary table the conversion types are already numbers, so they are copied
            ' directly instead of being worked out from unit text as in the grid pass.
            CLS.Add(New Galaxy("v9", KP_DoubleValue(lcls.Fields("ConFTypeAU").Value, 0)))
            CLS.Add(New Galaxy("v10", KP_DoubleValue(lcls.Fields("ConFTypeSU").Value, 0)))
            CLS.Add(New Galaxy("v11", KP_DoubleValue(lcls.Fields("MainShort").Value, 0)))
            CLS.Add(New Galaxy("v12", KP_DoubleValue(lcls.Fields("AltShort").Value, 0)))
            CLS.Add(New Galaxy("v13", KP_DoubleValue(lcls.Fields("SubShort").Value, 0)))
            CLS.Add(New Galaxy("v14", KP_DoubleValue(lcls.Fields("MainRejected").Value, 0)))
            CLS.Add(New Galaxy("v15", KP_DoubleValue(lcls.Fields("AltRejected").Value, 0)))
            CLS.Add(New Galaxy("v16", KP_DoubleValue(lcls.Fields("SubRejected").Value, 0)))
            ' Here v17 to v19 take the Received quantities, whereas in VchQCItems the same column
            ' names hold the Accepted quantities.
            CLS.Add(New Galaxy("v17", KP_DoubleValue(lcls.Fields("MainReceived").Value, 0)))
            CLS.Add(New Galaxy("v18", KP_DoubleValue(lcls.Fields("AltReceived").Value, 0)))
            CLS.Add(New Galaxy("v19", KP_DoubleValue(lcls.Fields("SubReceived").Value, 0)))

            CLS.Add(New Galaxy("BCN", KP_StringValue(lcls.Fields("BCN").Value)))
            CLS.Add(New Galaxy("Para1", KP_StringValue(lcls.Fields("Para1").Value)))
            CLS.Add(New Galaxy("Para2", KP_StringValue(lcls.Fields("Para2").Value)))
            CLS.Add(New Galaxy("Para3", KP_StringValue(lcls.Fields("Para3").Value)))
            CLS.Add(New Galaxy("Para4", KP_StringValue(lcls.Fields("Para4").Value)))
            CLS.Add(New Galaxy("Para5", KP_StringValue(lcls.Fields("Para5").Value)))

            strsql = ""
            strsql &= "Insert into VchQCItems_Parameter  ("
            For J = 0 To CLS.Count - 1
                With CLS(J)
                    If J > 0 Then strsql &= ","
                    strsql &= .ColumnName
                End With
            Next
            strsql &= ") values ("
            J = 0
            For J = 0 To CLS.Count - 1
                With CLS(J)
                    If J > 0 Then strsql &= ","
                    strsql &= .ColumnValue
                End With
            Next
            strsql &= " )"
            C_EQ.RunSqlQueryExecute(strsql, 1, 0, "")
            I = I + 1
            lcls.MoveNext()
        End While
        ' These four routines are called only after the old QC vouchers are deleted and both QC
        ' tables are rewritten. This matches the resave warning that existing Shortage and
        ' Rejected vouchers are overwritten.
        Call QC_To_Stock_Transfer_Short()
        Call QC_To_Delivery_Note_Short()
        Call QC_To_Stock_Transfer_Reject()
        Call QC_To_Delivery_Note_Reject()
        ' The label is hidden and DoEvents lets the form repaint before it closes. Save stays
        ' disabled because the form is closing.
        lblShortVch.Visible = False
        Application.DoEvents()
        Me.Close()


    End Sub

End Class

' Looks up a barcode or batch number in itemparameterdetails, shows the matching item's name, and
' lays out the parameter entry area (captions, predefined or open-entry boxes, grid columns) from
' the global inventory parameter settings. The LostFocus and Enter handlers run the same lookup
' and layout. The Enter handler first hides every parameter label and box, and it shows a "BCN Not
' Found" dialog when the item has no parameter details. A third handler opens the item master
' dialog for adding (F3 or Alt+C) or modifying (Alt+M or Ctrl+M) and puts the returned name into
' the item list. The handlers share form and global state: ItemGrpCode, tmpParaSetting,
' EnterKey_NotValid, the Master_F3 and Master_AltM results, and the global NumberofParameter,
' which a group's own count can overwrite.
Imports CybeVia.NewGlobalConstant
Imports CybeVia.GlobalConstant.ConfInventoryVij
Imports CybeVia.MasterStuctures
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the barcode or batch lookup silently when the field loses focus; it shows no message
    ''' when the item has no parameter details, and only moves focus and sets the flags.
    ''' </summary>
    Private Sub txtUBCBatchNo_Text_LostFocus(ByVal sender As Object, _
  ByVal e As System.EventArgs) Handles txtUBCBatchNo.Text_LostFocus
        Dim mItemCode As Long
        Dim itemd As GALRAZO.NewMasterService.udtMasterItem
        Dim LIG As MasterStuctures.udtMasterItemGrp
        Dim TempPara1 As String
        Dim TempPara2 As String
        Dim TempPara3 As String
        Dim TempPara4 As String
        Dim TempPara5 As String
        Dim RsTmp As ADODB.Recordset

        Dim SQuery As String = ""
        Dim i As Integer
        Dim k As Integer
        Dim cName(4) As String
        ' Matches the typed text against either bcn or batchno and keeps only rows with vchtype 0,
        ' 2, 4, 6 or 8. Single quotes are doubled so that a value containing an apostrophe stays
        ' inside the SQL string literal. Top 1 means that, when several rows match, only one
        ' supplies the item code and parameters.
        SQuery = "select top 1 mrp,saleprice1,saleprice2,saleprice3,para1,para2,para3,para4,para5,itemcode from itemparameterdetails where (bcn='" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "' or batchno='" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "' ) and vchtype in (0,2,4,6,8)"
        RsTmp = New ADODB.Recordset
        RsTmp = C_EQ.RunSqlQueryReturn(SQuery, 1)

        ' These defaults stand when no row matches, so the item code 0 and empty parameter codes
        ' flow into the name lookups and the item master load below.
        mItemCode = 0
        TempPara1 = ""
        TempPara2 = ""
        TempPara3 = ""
        TempPara4 = ""
        TempPara5 = ""


        If RsTmp.RecordCount > 0 Then
            mItemCode = RsTmp.Fields("itemcode").Value
            TempPara1 = RsTmp.Fields("para1").Value
            TempPara2 = RsTmp.Fields("para2").Value
            TempPara3 = RsTmp.Fields("para3").Value
            TempPara4 = RsTmp.Fields("para4").Value
            TempPara5 = RsTmp.Fields("para5").Value
        End If
        ' The item name label is refreshed even when nothing matched, using whatever name the code
        ' 0 resolves to.
        Label10.Text = C_MS.MasterCode2Name(mItemCode)

        ' Grid columns 1 to 5 are hidden first so that the loop further down re-shows only as many
        ' as the current parameter count. Unlike in the Enter handler, the labels and parameter
        ' boxes are not reset here, so ones made visible by an earlier lookup stay visible.
        GridParameter.Grid.Columns(1).Visible = False
        GridParameter.Grid.Columns(2).Visible = False
        GridParameter.Grid.Columns(3).Visible = False
        GridParameter.Grid.Columns(4).Visible = False
        GridParameter.Grid.Columns(5).Visible = False

        ' The item master record decides, through ParameterDet, whether this item carries
        ' parameter details at all.
        itemd = C_NMS.LoadItemMaster(mItemCode, "", False, 0, 9, DateTime.MinValue, 0)

        ' For an item without parameter details, focus returns to the item list if it is shown,
        ' and otherwise to the barcode field, and the rest of the layout is skipped.
        If itemd.ParameterDet = False Then
            If LstItemName4.Visible = True Then
                LstItemName4.Focus()
            Else
                txtUBCBatchNo.Focus()

            End If

            ' Both flags are set before leaving so that the item list's own Enter handling and the
            ' form's Enter handling treat this key press as not valid.
            LstItemName4.StopValidListAfterEnter = True
            EnterKey_NotValid = True
            Exit Sub
        Else

            ' ItemGrpCode is a form-level value read by code outside this handler. A group whose
            ' ParameterConfigType is 0 marks it as -1. Type 1 replaces the global parameter count
            ' with the group's own ParameterNoOf, and that count then drives both loops below.
            ItemGrpCode = C_MS.MasterCode2ParGrpCode(mItemCode)

            LIG = LoadItemGrpMaster(ItemGrpCode)

            ' Example: if the group has type 1 and ParameterNoOf is 3, the loops run for k and i
            ' from 0 to 2. This shows captions and grid columns for parameters 1 to 3 only.
            If LIG.ParameterConfigType = 0 Then ItemGrpCode = -1

            If LIG.ParameterConfigType = 1 Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = LIG.ParameterNoOf


            ' The Apply On list is reset to the single entry "All Parameters", and that entry is
            ' selected and shown in both the list and the text box.
            txtApplyOn1.ListBox1.Items.Clear()
            txtApplyOn1.ListBox1.Items.Add("All Parameters")
            txtApplyOn1.ListBox1.SelectedIndex = 0

            txtApplyOn1.ListBox1.Text = "All Parameters"
            txtApplyOn1.TextBox1.Text = "All Parameters"

            ' The five predefined boxes are filled with names resolved from the row's para codes
            ' before their visibility is decided, so each one already holds its value when it
            ' appears.
            txtPara5Predine1.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara1)
            txtPara5Predine2.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara2)
            txtPara5Predine3.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara3)
            txtPara5Predine4.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara4)
            txtPara5Predine5.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara5)


            ' For each configured parameter index, the matching caption label is set and shown. A
            ' Predefine flag of 1 shows the predefined (list) box and a flag of 0 shows the open
            ' text box. Indices above 4 match none of the branches and change nothing.
            For k = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                If k = 0 Then lblPar5App1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
                If k = 1 Then lblPar5App2.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
                If k = 2 Then lblPar5App3.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
                If k = 3 Then lblPar5App4.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
                If k = 4 Then lblPar5App5.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5

                If k = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True
                If k = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True
                If k = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True
                If k = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True
                If k = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True


                If k = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then txtPara5Open1.Visible = True
                If k = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then txtPara5Open2.Visible = True
                If k = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then txtPara5Open3.Visible = True
                If k = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0 Then txtPara5Open4.Visible = True
                If k = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0 Then txtPara5Open5.Visible = True


                If k = 4 Then lblPar5App5.Visible = True
                If k = 3 Then lblPar5App4.Visible = True
                If k = 2 Then lblPar5App3.Visible = True
                If k = 1 Then lblPar5App2.Visible = True
                If k = 0 Then lblPar5App1.Visible = True

            Next
            ' After the loop, every predefined box whose flag is 1 is shown regardless of the
            ' count. For example, with a count of 2 and Predefine4 = 1, txtPara5Predine4 still
            ' becomes visible without its caption label.
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True
            If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True


            ' Grid columns are addressed as offsets from GrdTag_P_Param1, so parameter i uses
            ' column GrdTag_P_Param1 + i, and the column takes the caption as its Name.
            ' tmpParaSetting(i) stores the maximum length and the predefined flag joined by
            ' "@@@@@". For example, ParaMaxChr1 = 10 and Predefine1 = 1 give "10@@@@@1". Indices
            ' above 4 get a visible column but no name and no setting.
            For i = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Visible = True
                If i = 0 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
                    tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1
                End If
                If i = 1 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
                    tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2
                End If
                If i = 2 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
                    tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3
                End If
                If i = 3 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
                    tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr4 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4
                End If
                If i = 4 Then
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5
                    tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr5 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' Runs the same lookup as the LostFocus handler when Enter is pressed, but first clears the
    ''' whole parameter area and tells the user when the barcode or batch has no parameter details.
    ''' Other keys are ignored.
    ''' </summary>
    Private Sub txtUBCBatchNo_Text_KeyDown(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtUBCBatchNo.Text_KeyDown
        If e.KeyCode = Keys.Enter Then

            Dim mItemCode As Long
            Dim itemd As GALRAZO.NewMasterService.udtMasterItem
            Dim LIG As MasterStuctures.udtMasterItemGrp
            Dim TempPara1 As String
            Dim TempPara2 As String
            Dim TempPara3 As String
            Dim TempPara4 As String
            Dim TempPara5 As String
            Dim RsTmp As ADODB.Recordset

            Dim SQuery As String = ""
            Dim i As Integer
            Dim k As Integer
            Dim cName(4) As String
            ' Same query as in the LostFocus handler: the text is matched against bcn or batchno
            ' with quotes doubled, limited to the listed voucher types and to one row.
            SQuery = "select top 1 mrp,saleprice1,saleprice2,saleprice3,para1,para2,para3,para4,para5,itemcode from itemparameterdetails where (bcn='" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "' or batchno='" & Replace(txtUBCBatchNo.TextBox1.Text, "'", "''") & "' ) and vchtype in (0,2,4,6,8)"
            RsTmp = New ADODB.Recordset
            RsTmp = C_EQ.RunSqlQueryReturn(SQuery, 1)

            mItemCode = 0
            TempPara1 = ""
            TempPara2 = ""
            TempPara3 = ""
            TempPara4 = ""
            TempPara5 = ""


            If RsTmp.RecordCount > 0 Then
                mItemCode = RsTmp.Fields("itemcode").Value
                TempPara1 = RsTmp.Fields("para1").Value
                TempPara2 = RsTmp.Fields("para2").Value
                TempPara3 = RsTmp.Fields("para3").Value
                TempPara4 = RsTmp.Fields("para4").Value
                TempPara5 = RsTmp.Fields("para5").Value
            End If
            Label10.Text = C_MS.MasterCode2Name(mItemCode)

            GridParameter.Grid.Columns(1).Visible = False
            GridParameter.Grid.Columns(2).Visible = False
            GridParameter.Grid.Columns(3).Visible = False
            GridParameter.Grid.Columns(4).Visible = False
            GridParameter.Grid.Columns(5).Visible = False
            ' All five caption labels, predefined boxes and open boxes are hidden here, so only
            ' the ones chosen below for this item end up visible. This clears anything left over
            ' from a previous lookup.
            lblPar5App1.Visible = False
            lblPar5App2.Visible = False
            lblPar5App3.Visible = False
            lblPar5App4.Visible = False
            lblPar5App5.Visible = False
            txtPara5Predine1.Visible = False
            txtPara5Predine2.Visible = False
            txtPara5Predine3.Visible = False
            txtPara5Predine4.Visible = False
            txtPara5Predine5.Visible = False
            txtPara5Open1.Visible = False
            txtPara5Open2.Visible = False
            txtPara5Open3.Visible = False
            txtPara5Open4.Visible = False
            txtPara5Open5.Visible = False

            ' ParameterDet on the loaded item master record chooses between the not-found message
            ' and the parameter layout.
            itemd = C_NMS.LoadItemMaster(mItemCode, "", False, 0, 9, DateTime.MinValue, 0)

            If itemd.ParameterDet = False Then
                ' YesNoClick is reset before the dialog opens, so a dialog that closes without
                ' setting it leaves 0 and counts the same as Escape (27).
                YesNoClick = 0

                ' The message dialog is shown modally over this form and then disposed. Any later
                ' use of frmMsgOk therefore works with a fresh instance of the form.
                frmMsgOk.MsgImg.Image = My.Resources.cry
                frmMsgOk.lblTitle.Text = "Invalid BCN "
                frmMsgOk.lblMsg.Text = "BCN Not Found."
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' On Escape or no choice, focus goes back to the item list if it is visible, and
                ' otherwise to the barcode field. The item list is told to stop validating after
                ' Enter, and the handler leaves without setting EnterKey_NotValid.
                If YesNoClick = 27 Or YesNoClick = 0 Then
                    If LstItemName4.Visible = True Then
                        LstItemName4.Focus()
                    Else
                        txtUBCBatchNo.Focus()

                    End If

                    LstItemName4.StopValidListAfterEnter = True
                    Exit Sub

                End If

                ' Any other dialog result only marks the Enter key as not valid and leaves focus
                ' where the dialog left it.
                EnterKey_NotValid = True
                Exit Sub
            Else

                ' From here the layout is identical to the LostFocus path: the group code and
                ' config type may change ItemGrpCode and the global parameter count, and then
                ' labels, boxes, grid columns and tmpParaSetting are set for indices 0 up to the
                ' count minus 1.
                ItemGrpCode = C_MS.MasterCode2ParGrpCode(mItemCode)

                LIG = LoadItemGrpMaster(ItemGrpCode)

                If LIG.ParameterConfigType = 0 Then ItemGrpCode = -1

                If LIG.ParameterConfigType = 1 Then GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter = LIG.ParameterNoOf


                txtApplyOn1.ListBox1.Items.Clear()
                txtApplyOn1.ListBox1.Items.Add("All Parameters")
                txtApplyOn1.ListBox1.SelectedIndex = 0

                txtApplyOn1.ListBox1.Text = "All Parameters"
                txtApplyOn1.TextBox1.Text = "All Parameters"

                txtPara5Predine1.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara1)
                txtPara5Predine2.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara2)
                txtPara5Predine3.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara3)
                txtPara5Predine4.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara4)
                txtPara5Predine5.TextBox1.Text = C_MS.MasterParameterCode2Name(TempPara5)

                ' Because the area was fully hidden above, the boxes that end up visible are those
                ' picked inside this loop plus any predefined boxes forced on by the flag checks
                ' after it.
                For k = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                    If k = 0 Then lblPar5App1.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
                    If k = 1 Then lblPar5App2.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
                    If k = 2 Then lblPar5App3.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
                    If k = 3 Then lblPar5App4.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
                    If k = 4 Then lblPar5App5.Text = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5

                    If k = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True
                    If k = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True
                    If k = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True
                    If k = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True
                    If k = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True


                    If k = 0 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 0 Then txtPara5Open1.Visible = True
                    If k = 1 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 0 Then txtPara5Open2.Visible = True
                    If k = 2 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 0 Then txtPara5Open3.Visible = True
                    If k = 3 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 0 Then txtPara5Open4.Visible = True
                    If k = 4 And GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 0 Then txtPara5Open5.Visible = True


                    If k = 4 Then lblPar5App5.Visible = True
                    If k = 3 Then lblPar5App4.Visible = True
                    If k = 2 Then lblPar5App3.Visible = True
                    If k = 1 Then lblPar5App2.Visible = True
                    If k = 0 Then lblPar5App1.Visible = True

                Next
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1 = 1 Then txtPara5Predine1.Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2 = 1 Then txtPara5Predine2.Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3 = 1 Then txtPara5Predine3.Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4 = 1 Then txtPara5Predine4.Visible = True
                If GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5 = 1 Then txtPara5Predine5.Visible = True


                ' Each visible parameter column is renamed to its caption, and tmpParaSetting(i)
                ' gets the "maxchars@@@@@predefine" pair that the grid entry code reads by index.
                For i = 0 To GlobalConstant.ConfInventoryVij.udtInvParameterDet.NumberofParameter - 1
                    GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Visible = True
                    If i = 0 Then
                        GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption1
                        tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr1 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine1
                    End If
                    If i = 1 Then
                        GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption2
                        tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr2 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine2
                    End If
                    If i = 2 Then
                        GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption3
                        tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr3 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine3
                    End If
                    If i = 3 Then
                        GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption4
                        tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr4 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine4
                    End If
                    If i = 4 Then
                        GridParameter.Grid.Columns(GrdTag_P_Param1 + i).Name = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaCaption5
                        tmpParaSetting(i) = GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.ParaMaxChr5 & "@@@@@" & GlobalConstant.ConfInventoryVij.udtInvParameterDet.udtInvParameterSettingDet.Predefine5
                    End If

                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' Item list shortcuts: F3 or Alt+C opens the item master to add a new item, and Alt+M or
    ''' Ctrl+M opens it to modify the item named in the list's text box. Either block does nothing
    ''' unless the user's MasterDetails rights allow that action.
    ''' </summary>
    Private Sub LstItemName4_Text_KeyDown(ByVal sender As Object, _
  ByVal e As System.Windows.Forms.KeyEventArgs) Handles LstItemName4.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If ConfUserControl.MasterDetails.Item_Add <> True Then
                Exit Sub
            End If

            ' Master_F3 is cleared before the dialog opens, so a non-empty value afterwards can
            ' only come from the add dialog. Master_F3New puts frmItem into add mode.
            frmItem.Master_F3New = True
            Master_F3 = ""
            frmItem.KpBackScreen1.lblTitle.Text = "Item  Master - Add"

            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            ' When the dialog returns no name, the list is left unchanged. Otherwise the list is
            ' replaced by that single name, which is selected and shown, Master_F3 is cleared for
            ' the next use, and EnterKey_GridList is set for the form's Enter handling.
            If Master_F3 = "" Then Exit Sub
            LstItemName4.ListBox1.Items.Clear()
            LstItemName4.ListBox1.Items.Add(Master_F3)

            LstItemName4.ListBox1.SelectedIndex = 0
            LstItemName4.TextBox1.Text = Master_F3
            Master_F3 = ""
            EnterKey_GridList = True


        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Item_Modify <> True Then
                Exit Sub
            End If

            frmItem.KpBackScreen1.lblTitle.Text = "Modify Item Master"
            ' The item to modify is found by turning the list's current text into a master code.
            ' The 6 and 0 passed to MasterName2Code are used exactly as given.
            frmItem.ModMasterCode = C_MS.MasterName2Code(LstItemName4.TextBox1.Text, 6, 0)
            frmItem.ShowDialog(Me)
            frmItem.Dispose()

            ' Master_AltM is read as the name the modify dialog hands back. An empty value leaves
            ' the list as it was, and a non-empty one becomes the list's only, selected entry and
            ' is then cleared.
            If Master_AltM = "" Then Exit Sub
            LstItemName4.ListBox1.Items.Clear()
            LstItemName4.ListBox1.Items.Add(Master_AltM)

            LstItemName4.ListBox1.SelectedIndex = 0
            LstItemName4.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

End Class

' Handles party entry and saving for a gate pass voucher form. F3 or Alt+C on the party box opens
' the account master to add an account, and Alt+M or Ctrl+M opens it to change one. The returned
' name comes back through the shared Master_F3 and Master_AltM values. Validating the party loads
' its account, rejects blocked masters, shows its picture and, depending on voucher type and mode,
' lets the user pick pending vouchers whose totals fill the grid and text boxes. Saving writes the
' header, the filled grid rows and one reference row, using the tmpAdjRefcode set during
' validation.
Imports CybeVia.NewGlobalConstant
Imports CybeVia.MasterStuctures

Partial Public Class frmGatePassInOut
    Inherits System.Windows.Forms.Form

    Private Sub txtParty_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParty.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ' Without the add permission the handler exits here, before any dialog is shown.
            If ConfUserControl.MasterDetails.Account_Add = False Then Exit Sub
            frmAccount.Master_F3New = True
            ' Master_F3 is cleared before the dialog so that a name left from an earlier use is
            ' not taken as a newly added account.
            Master_F3 = ""

            frmAccount.KpBackScreen1.lblTitle.Text = "Account  Master - Add"
            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_F3 after the dialog is treated as nothing added, and the party box
            ' is left unchanged.
            If Master_F3 = "" Then Exit Sub
            ' The list is cut down to the one returned name and that name is selected, so the
            ' party box holds a pick that validation can resolve to a code.
            txtParty.LBI.ListBox1.Items.Clear()
            txtParty.LBI.ListBox1.Items.Add(Master_F3)
            txtParty.LBI.ListBox1.SelectedIndex = 0
            txtParty.TextBox1.Text = Master_F3
            Master_F3 = ""
            ' Master_AltM is cleared as well, so a later modify shortcut cannot pick up an old
            ' name.
            Master_AltM = ""
        End If
        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.Account_Modify = False Then Exit Sub
            frmAccount.KpBackScreen1.lblTitle.Text = "Modify Account Master"
            ' The current party name is turned into a code with the same arguments that party
            ' validation uses, so the account form opens on that account.
            frmAccount.ModMasterCode = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)

            frmAccount.ShowDialog(Me)
            frmAccount.Dispose()
            ' An empty Master_AltM means no changed name came back, and the party box keeps its
            ' text.
            If Master_AltM = "" Then Exit Sub
            txtParty.LBI.ListBox1.Items.Clear()
            txtParty.LBI.ListBox1.Items.Add(Master_AltM)
            txtParty.LBI.ListBox1.SelectedIndex = 0
            txtParty.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

    ''' <summary>
    ''' The dates and record types are refreshed from the current mode before the party is loaded,
    ''' because the pending-voucher checks below use vchData.RectypeAdjustID and VchDate.
    ''' </summary>
    Private Sub txtParty_Text_Validate(sender As Object, e As System.EventArgs) Handles txtParty.Text_Validate
        vchData.VchDate = txtDate.TextDateBefore
        vchData.VchDualDate = txtDocDate.TextDateBefore
        ' The mode text selects the record type pair. RectypeAdjustID is used to find pending
        ' vouchers and is written to the reference row on save.
        With GetVchRectypeID(InventryVchtype, "Fixed Mode", txtMode.TextBox1.Text)
            vchData.Rectype = .newRectypeID
            vchData.RectypeAdjustID = .AdjRectypeID
        End With
        Acc = C_NMS.LoadAccMaster(C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0), 0)
        AccParty = Acc

        vchData.Party = Acc.MasterCode
        ' A blocked party shows its block remark, and StopValidListAfterEnter plus Focus keep the
        ' user on the party box.
        If BlockMasterYesNo(Acc.MasterCode, InventryVchtype) = True Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Block Master"
            frmMsgOk.lblMsg.Text = txtParty.TextBox1.Text & " Master is blocked .( " & BlockMasterRemark(Acc.MasterCode, InventryVchtype) & " )"
            frmMsgOk.ShowDialog()
            frmMsgOk.Dispose()
            txtParty.StopValidListAfterEnter = True
            txtParty.Focus()
        Else
            ' The picture is looked up only when the image box is enabled. The file is the party
            ' name plus .jpg in the configured folder, and any load failure, such as a missing or
            ' unreadable file, falls back to the NoImage resource.
            If AccImage.Enabled = True Then
                If txtParty.TextBox1.Text = "" Then
                    AccImage.Image = My.Resources.NoImage
                Else
                    Try
                        AccImage.Image = Image.FromFile(GlobalConstant.ConfAcctVij.ImgAccFolder & "\" & txtParty.TextBox1.Text & ".jpg")
                        AccImage.ImageLocation = GlobalConstant.ConfAcctVij.ImgAccFolder & "\" & txtParty.TextBox1.Text & ".jpg"
                    Catch ex As Exception
                        AccImage.Image = My.Resources.NoImage
                    End Try
                End If
            End If
            ' The pending-voucher pick runs only when the mode is not Direct and no description
            ' has been typed, so validating a filled form again does not overwrite it.
            If InventryVchtype = 29 And txtMode.TextBox1.Text <> "Direct" And txtDec.TextBox1.Text = "" Then
                If CheckPendingChallan(vchData.Party, InventryVchtype, ModVchCode, 0, vchData.RectypeAdjustID, #1/1/1888#) = True Then
                    frmPendingVch.Vchtype = InventryVchtype
                    frmPendingVch.RectypeID = vchData.RectypeAdjustID
                    frmPendingVch.PartyCode = vchData.Party
                    If InventryVchtype = 2 Then
                        frmPendingVch.PickOrdQuatChallan = 17
                    Else
                        frmPendingVch.PickOrdQuatChallan = 16
                    End If
                    frmPendingVch.ShowDialog(Me)
                    ' VchCodeList cleans the picker's comma-separated selection. An empty result,
                    ' from no pick or from any non-numeric entry, ends validation without changing
                    ' the form.
                    Dim tmpVchList As String = VchCodeList(frmPendingVch.TextBox1.Text)
                    Select Case tmpVchList
                        Case Nothing, ""
                            frmPendingVch.Dispose()
                            Exit Sub
                        Case Else
                            frmPendingVch.tmpDate = vchData.VchDate
                            frmPendingVch.Dispose()
                            Dim tmpStr As String
                            ' The form is disabled and the progress bar is shown while the query
                            ' runs. Both are restored after the loop.
                            Me.Enabled = False
                            KpBackScreen1.ProgBar.Visible = True
                            KpBackScreen1.ProgBar.Value = 1
                            Dim RstTemp As New ADODB.Recordset
                            ' The query returns one row per picked tran1 voucher, with its
                            ' reference code and number from VchGatePassRef. Every row also
                            ' carries the same MUnit and MQty, taken over all picked vouchers'
                            ' tran2 lines with mastercode2 > 0.
                            tmpStr = "select * ,(select refcode from VchGatePassRef as v where v.vchcode = tran1.vchcode) as tRefcode,(select RefNo from VchGatePassRef as v where v.vchcode = tran1.vchcode) as tRefNo" & _
                                     ",(select top 1 v10 from tran2 where mastercode2 > 0  and vchcode in (" & tmpVchList & ") ) as MUnit " & _
                                     ",(select sum(v1) from tran2 where mastercode2 > 0  and vchcode in (" & tmpVchList & ") ) as MQty from tran1 where vchcode in (" & tmpVchList & ")"
                            RstTemp = C_EQ.RunSqlQueryReturn(tmpStr, 1)
                            Dim I As Integer = 0
                            With KpGridW1.Grid
                                ' Each row overwrites the same text boxes and grid row 0. When
                                ' several vouchers are picked, whichever row comes last sets the
                                ' document number, date, amount and reference, while quantity and
                                ' unit are the combined values.
                                While Not RstTemp.EOF
                                    ' These two values are used later: cmdSave_Click writes
                                    ' tmpAdjRefcode to the reference row, and GatePassOut_Ref uses
                                    ' both.
                                    tmpAdjRefcode = RstTemp.Fields("tRefcode").Value
                                    tmpAdjRefNo = RstTemp.Fields("tRefNo").Value

                                    txtDocNo.TextBox1.Text = Trim(RstTemp.Fields("VchNo").Value)
                                    txtDocDate.TextBox1.Text = Format(RstTemp.Fields("Dated").Value, "dd-MM-yyyy")
                                    vchData.VchDualDate = RstTemp.Fields("Dated").Value
                                    txtDocDate.TextDateBefore = RstTemp.Fields("Dated").Value
                                    ' The quantity is always shown as positive, so a total of -25
                                    ' is shown the same as 25.
                                    If RstTemp.Fields("MQty").Value < 0 Then
                                        txtQty.TextBox1.Text = KPCurrencyFormat(RstTemp.Fields("MQty").Value * -1, 2)
                                    Else
                                        txtQty.TextBox1.Text = KPCurrencyFormat(RstTemp.Fields("MQty").Value, 2)
                                    End If

                                    txtAmt.TextBox1.Text = KPCurrencyFormat(RstTemp.Fields("Amount").Value, 2)
                                    txtUnit.TextBox1.Text = C_MS.MasterCode2Name(RstTemp.Fields("MUnit").Value)


                                    ' The description is left blank for the user to type.
                                    ' cmdSave_Click refuses to save while row 0 has no item name.
                                    txtDec.TextBox1.Text = ""
                                    KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value = txtDec.TextBox1.Text
                                    KpGridW1.Grid.Rows(0).Cells(GrdTag_Qty).Value = txtQty.TextBox1.Text
                                    KpGridW1.Grid.Rows(0).Cells(GrdTag_Unit).Value = txtUnit.TextBox1.Text
                                    KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value = txtAmt.TextBox1.Text

                                    RstTemp.MoveNext()
                                End While
                            End With
                            Me.Enabled = True
                            KpBackScreen1.ProgBar.Value = 100
                            KpBackScreen1.ProgBar.Visible = False
                            txtNarration1.Focus()
                            Application.DoEvents()

                    End Select
                Else
                    ' With no pending vouchers the user is told so. When the message closes with
                    ' YesNoClick still 0 or set to 27, the party list is stopped and validation
                    ' ends.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True
                        Exit Sub
                    Else
                    End If
                End If
            ElseIf Len(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value) = 0 And txtMode.TextBox1.Text = "Against Order" Then
                ' This branch is reached only when the branch above does not apply, grid row 0 has
                ' no item name and the mode is Against Order. The order check and the picker use
                ' fixed type and record type arguments, not the form's own.
                If CheckPendingOrder(vchData.Party, 2, ModVchCode, vchData.VchDate, 18) = True Then
                    frmPendingVch.tmpPartySaleman = Acc.SpcSalesman
                    frmPendingVch.tmpPartyGrp = Acc.UnderGrp
                    frmPendingVch.openVchType = 3
                    frmPendingVch.Vchtype = 2
                    frmPendingVch.RectypeID = 18
                    frmPendingVch.PartyCode = vchData.Party
                    frmPendingVch.PickOrdQuatChallan = 4
                    frmPendingVch.ShowDialog(Me)
                    Dim tmpVchList As String = VchCodeList(frmPendingVch.TextBox1.Text)
                    Select Case tmpVchList
                        Case Nothing, ""
                            frmPendingVch.Dispose()
                            Exit Sub
                        Case Else
                            frmPendingVch.tmpDate = vchData.VchDate
                            frmPendingVch.Dispose()
                            Dim tmpStr As String
                            Me.Enabled = False
                            KpBackScreen1.ProgBar.Visible = True
                            KpBackScreen1.ProgBar.Value = 1
                            Dim RstTemp As New ADODB.Recordset
                            ' This query has aggregates and no grouping, so it returns one row.
                            ' That row holds the first unit (v4) among the picked lines, the sum
                            ' of v153 as quantity and the total tran1 Amount of the picked
                            ' vouchers.
                            tmpStr = "select (select top 1 v4 from tran2 where mastercode2 > 0 and vchcode in (" & tmpVchList & ")) as tv4"

                            tmpStr = tmpStr & " ,(select top 1 Mastercode1 from tran2 where mastercode2 > 0 and vchcode in (" & tmpVchList & ")) as tMastercode1"
                            tmpStr = tmpStr & ", sum(v153) as mainQty ,(select sum(Amount) from tran1 where vchcode in (" & tmpVchList & ")) as TAmt from tran2 where "
                            tmpStr = tmpStr & " mastercode2 > 0 and vchcode in (" & tmpVchList & ")"
                            RstTemp = C_EQ.RunSqlQueryReturn(tmpStr, 1)
                            Dim I As Integer = 0
                            With KpGridW1.Grid
                                While Not RstTemp.EOF


                                    KpGridW1.Grid.Rows(I).Cells(GrdTag_ItmName).Value = ""
                                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Qty).Value = KPCurrencyFormat(RstTemp.Fields("mainQty").Value, 2)
                                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Unit).Value = C_MS.MasterCode2Name(RstTemp.Fields("tv4").Value)
                                    KpGridW1.Grid.Rows(I).Cells(GrdTag_Amount).Value = KPCurrencyFormat(RstTemp.Fields("TAmt").Value, 2)


                                    txtDec.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value
                                    txtQty.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Qty).Value
                                    txtUnit.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Unit).Value
                                    txtAmt.TextBox1.Text = KpGridW1.Grid.Rows(0).Cells(GrdTag_Amount).Value

                                    RstTemp.MoveNext()
                                    I = I + 1
                                End While
                            End With
                            Me.Enabled = True
                            KpBackScreen1.ProgBar.Value = 100
                            KpBackScreen1.ProgBar.Visible = False
                            txtNarration1.Focus()
                            Application.DoEvents()
                    End Select
                Else
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "This party don't have any pending references."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    ' Unlike the branch above, focus moves to the mode box so the user can choose
                    ' a different mode.
                    If YesNoClick = 27 Or YesNoClick = 0 Then
                        txtParty.StopValidListAfterEnter = True

                        txtMode.Focus()
                    Else
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares a temporary VchGatePassRef row for item serial ItemSrno + 1, so 0 maps to row 1,
    ''' with reference code 0. It then overwrites that row's columns from the voucher data and text
    ''' boxes, with Method 1 and the voucher's own number as RefNo.
    ''' </summary>
    Private Sub GatePassIN_Ref(ByRef ItemSrno As Integer)
        Dim RstTemp, rstGatePass, rstBatch As New ADODB.Recordset
        Dim tmpSrno As Integer = 1
        Dim tmpStr As String
        RstTemp = C_EQ.RunTmpSqlQueryReturn("Select * from VchGatePassRef where  ItemSrno = " & ItemSrno + 1, 1)
        ' A row is inserted only when none exists for that serial, so a repeated call updates the
        ' row instead of adding another.
        If RstTemp.RecordCount = 0 Then
            tmpStr = "Insert into  VchGatePassRef (FormID,ItemSrNo,RefCode) VALUES "
            tmpStr = tmpStr & " (" & KP_StringValue(FormID) & " ," & ItemSrno + 1 & ",0 )"
            RstTemp = C_EQ.RunTmpSqlQueryReturn(tmpStr, 1)
        End If
        ' Each Galaxy pairs a column name with a value already written as SQL text: strings go
        ' through KP_StringValue, dates are wrapped in # in dd-MMM-yyyy form, and numbers are used
        ' as they are.
        Dim GaParamList As New List(Of Galaxy)
        With GaParamList
            .Add(New Galaxy("FormID", KP_StringValue(FormID)))
            .Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            .Add(New Galaxy("PartyDocDate", "#" & Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
            .Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
            .Add(New Galaxy("VchType", InventryVchtype))
            .Add(New Galaxy("RefNo", KP_StringValue(Trim(vchData.Vchno))))
            .Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
            .Add(New Galaxy("RecType", vchData.Rectype))
            .Add(New Galaxy("AdjRecType", vchData.RectypeAdjustID))
            .Add(New Galaxy("ItemSrNo", ItemSrno + 1))
            .Add(New Galaxy("Method", 1))

            .Add(New Galaxy("PartyCode", vchData.Party))
            .Add(New Galaxy("MCCode", vchData.MatCent))
            .Add(New Galaxy("Narration1", KP_StringValue(txtNarration1.TextBox1.Text)))
            .Add(New Galaxy("Narration2", KP_StringValue(txtNarration2.TextBox1.Text)))
            .Add(New Galaxy("ItemDesc", KP_StringValue(txtDec.TextBox1.Text)))

            .Add(New Galaxy("PartyDocNo", KP_StringValue(txtDocNo.TextBox1.Text)))

        End With

        ' The pairs are joined as name = value with commas between them, giving "UPDATE
        ' VchGatePassRef set FormID = <v>,Dated = <v>,... where ItemSrno = 1" when ItemSrno is 0.
        tmpStr = ""
        tmpStr = tmpStr & "UPDATE VchGatePassRef set "
        Dim I As Integer
        For I = 0 To GaParamList.Count - 1
            Dim s As Galaxy
            s = GaParamList(I)
            If I > 0 Then tmpStr = tmpStr & ","
            tmpStr = tmpStr & s.ColumnName & " = " & s.ColumnValue
            s = Nothing
        Next
        tmpStr = tmpStr & " where  ItemSrno = " & ItemSrno + 1 & " "
        C_EQ.RunTmpSqlQueryReturn(tmpStr, 1)
    End Sub

    ''' <summary>
    ''' Same steps as GatePassIN_Ref for the outgoing side: a new row takes tmpAdjRefcode as its
    ''' reference code, RefNo comes from tmpAdjRefNo, and Method is 2. Party validation sets both
    ''' values from the picked vouchers.
    ''' </summary>
    Private Sub GatePassOut_Ref(ByRef ItemSrno As Integer)
        Dim RstTemp, rstGatePass, rstBatch As New ADODB.Recordset
        Dim tmpSrno As Integer = 1
        Dim tmpStr As String
        RstTemp = C_EQ.RunTmpSqlQueryReturn("Select * from VchGatePassRef where  ItemSrno = " & ItemSrno + 1, 1)
        If RstTemp.RecordCount = 0 Then
            tmpStr = "Insert into  VchGatePassRef (FormID,ItemSrNo,RefCode) VALUES "
            ' tmpAdjRefcode is joined into the SQL text as it is, so it must hold a number for the
            ' insert to parse.
            tmpStr = tmpStr & " (" & KP_StringValue(FormID) & " ," & ItemSrno + 1 & "," & tmpAdjRefcode & " )"
            RstTemp = C_EQ.RunTmpSqlQueryReturn(tmpStr, 1)
        End If
        Dim GaParamList As New List(Of Galaxy)
        With GaParamList
            .Add(New Galaxy("FormID", KP_StringValue(FormID)))
            .Add(New Galaxy("Dated", "#" & Format(vchData.VchDate, "dd-MMM-yyyy") & "#"))
            .Add(New Galaxy("PartyDocDate", "#" & Format(vchData.VchDualDate, "dd-MMM-yyyy") & "#"))
            .Add(New Galaxy("VchCode", KP_LongValue(ModVchCode)))
            .Add(New Galaxy("VchType", InventryVchtype))
            .Add(New Galaxy("RefNo", KP_StringValue(tmpAdjRefNo)))
            .Add(New Galaxy("VchNo", KP_StringValue(vchData.Vchno)))
            .Add(New Galaxy("RecType", vchData.Rectype))
            .Add(New Galaxy("AdjRecType", vchData.RectypeAdjustID))
            .Add(New Galaxy("ItemSrNo", ItemSrno + 1))
            .Add(New Galaxy("Method", 2))

            .Add(New Galaxy("PartyCode", vchData.Party))
            .Add(New Galaxy("MCCode", vchData.MatCent))
            .Add(New Galaxy("Narration1", KP_StringValue(txtNarration1.TextBox1.Text)))
            .Add(New Galaxy("Narration2", KP_StringValue(txtNarration2.TextBox1.Text)))
            .Add(New Galaxy("ItemDesc", KP_StringValue(txtDec.TextBox1.Text)))

            .Add(New Galaxy("PartyDocNo", KP_StringValue(txtDocNo.TextBox1.Text)))

        End With

        tmpStr = ""
        tmpStr = tmpStr & "UPDATE VchGatePassRef set "
        Dim I As Integer
        For I = 0 To GaParamList.Count - 1
            Dim s As Galaxy
            s = GaParamList(I)
            If I > 0 Then tmpStr = tmpStr & ","
            tmpStr = tmpStr & s.ColumnName & " = " & s.ColumnValue
            s = Nothing
        Next
        tmpStr = tmpStr & " where  ItemSrno = " & ItemSrno + 1 & " "
        C_EQ.RunTmpSqlQueryReturn(tmpStr, 1)
    End Sub

    ''' <summary>
    ''' Checks the picker's comma-separated voucher codes before they go into IN (...) lists. Blank
    ''' parts are skipped, every other part must parse as a Long, and one bad part rejects the whole
    ''' list. For example, " 12, ,7" gives "12,7", "12,x" gives "", and ",," gives "".
    ''' </summary>
    Private Function VchCodeList(ByVal list As String) As String
        If String.IsNullOrEmpty(list) Then Return ""
        Dim codes As New List(Of String)
        For Each part As String In list.Split(","c)
            If Trim(part) = "" Then Continue For
            Dim code As Long
            If Not Long.TryParse(Trim(part), code) Then Return ""
            ' Invariant culture keeps the sign and digits independent of the user's settings, so
            ' the text reads as SQL numbers.
            codes.Add(code.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Next
        Return String.Join(",", codes)
    End Function

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub txtDescription_Load(sender As Object, e As EventArgs) Handles txtDescription.Load

    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Saves what Load and ModGatePass read back: the tran1 header through SaveInvVoucher plus its
    ''' StkUpdateDated, one tran2 line (t1 text, v1 qty, v4 unit, v11 amount) per filled grid row,
    ''' and the VchGatePassRef row with the party document and narrations. The F2 path disables
    ''' Save before calling here, so every exit enables it again.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' The name is trimmed first, so a name of only spaces also fails. Save is enabled again
        ' before leaving so the user can retry.
        If Len(Trim(KpGridW1.Grid.Rows(0).Cells(GrdTag_ItmName).Value)) = 0 Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Invalid Item Description S.No 1"
            frmMsgOk.ShowDialog(Me) : frmMsgOk.Dispose()
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' A positive ModVchCode marks a voucher being saved again, which decides the form's
        ' behaviour at the end of this method.
        vchData.VchCode = ModVchCode
        vchData.SeriesCode = tmpSeriescode
        vchData.VchDate = txtDate.TextDateBefore
        vchData.VchDualDate = txtDocDate.TextDateBefore
        ' The number is right-aligned in 20 characters, so "45" becomes 18 spaces followed by 45.
        ' The same padded value is written to tran2 and VchGatePassRef.
        vchData.Vchno = txtVchNo.TextBox1.Text.PadLeft(20, " ")
        vchData.Party = C_MS.MasterName2Code(txtParty.TextBox1.Text, 2, 0)
        vchData.MatCent = C_MS.MasterName2Code(txtMatCent.TextBox1.Text, 11, 0)
        ' The mode's position in this array is what gets stored, so Direct is 0 and Purchase
        ' Return is 4. A mode text not in the array stores -1, and reordering the array changes
        ' the saved values.
        vchData.MatIssRecType = Array.IndexOf(New String() {"Direct", "Against Order", "Sales", "Delivery Note", "Purchase Return"}, txtMode.TextBox1.Text)
        vchData.Narr1 = txtNarration1.TextBox1.Text
        vchData.Narr2 = txtNarration2.TextBox1.Text
        vchData.T1 = txtDocNo.TextBox1.Text
        vchData.UserName = CurrentUser
        ' Every later query uses the returned VchCode, not ModVchCode, because ModVchCode is not
        ' positive for a voucher that has not been saved before.
        Dim VchCode As Long = SaveData.SaveInvVoucher(vchData, InventryVchtype, Nothing, ModVchCode, FormID, CompanyInfoIxdatix.BooksFrom_Roman, False, False)
        ' StkUpdateDated is set to the party document date.
        GlobalConstant.KP_Query("Update Tran1 set StkUpdateDated = ? where vchcode = ?", 1, vchData.VchDualDate, VchCode)
        ' Existing lines are deleted first, so saving a voucher again replaces its lines instead
        ' of adding to them.
        GlobalConstant.KP_Query("Delete from Tran2 where vchcode = ?", 1, VchCode)
        For i As Integer = 0 To KpGridW1.Grid.RowCount - 1
            ' Rows are written until the first blank item name, so filled rows after a gap are not
            ' saved.
            If Len(Trim(KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value)) = 0 Then Exit For
            ' Commas are removed before Val, so "1,250.50" is saved as 1250.5 and an empty cell as
            ' 0. The unit name is turned back into its master code.
            GlobalConstant.KP_Query("Insert into Tran2 (vchcode,TranType,SrNo,VchType,SeriesCode,dated,Vchno,t1,v1,v4,v11) values (?,?,?,?,?,?,?,?,?,?,?)", 1, VchCode, 1, i + 1, InventryVchtype, tmpSeriescode, vchData.VchDate, vchData.Vchno,
                                    KpGridW1.Grid.Rows(i).Cells(GrdTag_ItmName).Value, Val(Replace(KpGridW1.Grid.Rows(i).Cells(GrdTag_Qty).Value & "", ",", "")),
                                    C_MS.MasterName2Code(KpGridW1.Grid.Rows(i).Cells(GrdTag_Unit).Value & "", 8, 0), Val(Replace(KpGridW1.Grid.Rows(i).Cells(GrdTag_Amount).Value & "", ",", "")))
        Next
        ' Deleting and then inserting leaves exactly one reference row per voucher, with ItemSrno
        ' 1 and the reference code picked during party validation.
        GlobalConstant.KP_Query("Delete from VchGatePassRef where vchcode = ?", 1, VchCode)
        GlobalConstant.KP_Query("Insert into VchGatePassRef (vchcode,ItemSrno,refcode,adjrectype,Dated,ItemDesc,Narration1,Narration2,PartyCode,PartyDocDate,PartyDocNo,vchno) values (?,?,?,?,?,?,?,?,?,?,?,?)", 1,
                                VchCode, 1, tmpAdjRefcode, vchData.RectypeAdjustID, vchData.VchDate, txtDec.TextBox1.Text, vchData.Narr1, vchData.Narr2, vchData.Party, vchData.VchDualDate, vchData.T1, vchData.Vchno)
        cmdSave.Enabled = True
        ' A voucher saved again closes the form, while a new one calls NewBlankVchSetting for the
        ' next entry.
        If ModVchCode > 0 Then Me.Close() Else NewBlankVchSetting()
    End Sub

End Class

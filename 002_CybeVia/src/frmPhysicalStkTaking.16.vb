' Loads and reviews item details for the current row of a physical stock taking grid, and handles
' the material centre, date, narration and dropdown controls around it. GridColEnter_Item_Task
' drives the item path: it resolves the item, shows the stock balance, then may open the item
' group, additional field and item description dialogs, copying row data into scratch arrays
' before each dialog and back into vchData.GridInfo afterwards. Module-level state such as tmpR1,
' tmpC1 and vchData is shared between these handlers, so tmpC1 must already point at the item
' column before the task runs. Narration Enter keys chain the job card and optional field dialogs.
Imports GALRAZO

#Region "Legends"
'tmpR1         = Row to which item name belongs 
'tmpC1         = column of Gridw containing item names & (VchType = 11 / 23 / 10)  for currently selected row. Can vary for diff VchTypes (sales / txr / challan etc.) 
'tmpItmGridCol = column containing item names fixed for 11/23/10 (Phy / Dep / MultiDep)
#End Region

Partial Public Class frmPhysicalStkTaking
    Inherits System.Windows.Forms.Form

    Private Function GridColEnter_Item_Task(Optional ByRef NewEntry As Boolean = False)


        ' tmpR1 is taken from the grid's current row and is used below as the index into
        ' vchData.GridInfo, tmpUdtVchInfo and udtAddFieldMultiple_Details, so every array touched
        ' here must already hold an entry for that row.
        tmpR1 = KpGridW1.Grid.CurrentRow.Index  '* May not be relevant 
        GlobalConstant.EnterkeyForDllProcess = False

        ' All dialogs run only when the current column is the item column and the item cell holds
        ' text; Len returns 0 for an empty or Nothing cell, which sends control to the Else
        ' branch.
        If tmpC1 = GrdTag_Item And Len(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value) > 0 Then


            ' The item name in the grid is turned into a master code with type argument 6; the
            ' same argument is used again at the stock balance and second item lookups below.
            Dim ItmCode As Long = GlobalConstant.C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value), 6, 0)

            Dim tmpPriceList As String = ""
            Dim PartyCode As Long = 0       ' vchdata.Party
            Dim VchDate As Date = Nothing   ' vchData.VchDate
            Dim LineStatus As Integer = 0
            Dim PriceListApply As Boolean = False
            Dim ForApproval As Boolean = False
            Dim ItmType As Long = 0
            Dim TranSource As Integer = 1 ' Sender
            Dim Barcode As String = "", ItemAlias As String = ""
            Dim ItemGrpCode As Long = 201   ' Item = 201 , MFG product = 251
            Dim ShortName As String = "", ItemNameCarton As String = ""

            Dim udtItem As NewMasterService.udtMasterItem


            ' This first load passes the real voucher party, type and date, and its result decides
            ' whether the stock label may be shown and whether the additional field dialog opens.
            udtItem = NewMasterService.LoadItemInfo_Vch(ItmCode, tmpPriceList, True, vchData.Party,
                                            vchData.VchType, vchData.VchDate, LineStatus, False, ItmType, PriceListApply, ForApproval, ItemGrpCode,
                                            ShortName, Barcode, ItemNameCarton, TranSource)


            Application.DoEvents()

            '----------------------------------------------------------------------
            Dim stkBal As MasterService.udtStkBalance
            ' The stock balance is computed for the same item in the material centre named in
            ' txtMC, which is resolved with type argument 11, as of the voucher date and with
            ' ModVchCode passed in.
            stkBal = C_MS.GetStk_Balance(C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value), 6, 0), C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0), vchData.VchDate, ModVchCode, 0, 0, False, 0)
            ' The label joins the balance text with the MRP for the row; GetGridMRP receives a
            ' 1-based row number, so grid row 0 is passed as 1.
            lblStk.Text = stkBal.StkBalanceString & "  " & GlobalConstant.GetGridMRP(KpGridW1.Grid.CurrentRow.Index + 1)

            ' The label is only switched on here, and only when the item keeps stock and the
            ' inventory setting asks for current balances during entry.
            If udtItem.MaintainStk And GlobalConstant.ConfInventoryVij.ShowItemsCurrentBalanceVchEntry Then
                lblStk.Visible = True
            End If

            '------------------------------------------------------------------------

            KpGridW1.Focus()
            Application.DoEvents()

            'Pick Item grp 
            If VchSer.ShowItemGrp And Not KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGrp).Visible Then
                frmVchItemGrp.Label1.Text = GlobalConstant.C_MS.MasterCode2Name(KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_ItemGrp).Value)
                frmVchItemGrp.ShowDialog(Me)
                frmVchItemGrp.Dispose()
            End If

            'Addfld click event
            'code shifted from cmditem click event 
            If ((udtItem.PickItemInfo = 2 And (VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld And VchSer.udtMasterConfigAddFld.EnableMultiline And VchSer.udtMasterConfigAddFld.ShowInItmMaster)) _
                Or ((VchSer.udtMasterConfigAddFld.NoofAddFld > 0 And VchSer.AddFld And VchSer.udtMasterConfigAddFld.EnableMultiline And (Not VchSer.udtMasterConfigAddFld.ShowInItmMaster)))) Then



                ' Reached when multiline additional fields are enabled for the series with at
                ' least one field, and either they are not shown in the item master, or they are
                ' and the item's PickItemInfo is 2.
                CompInfo.EnterKey_NotValid = False

                ' The three PickItemInfo values 0, 1 and 2 only change the dialog's subtitle; when
                ' ShowInItmMaster is true only value 2 can reach this point.
                If udtItem.PickItemInfo = 0 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                ElseIf udtItem.PickItemInfo = 1 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                ElseIf udtItem.PickItemInfo = 2 Then
                    frmAddFldMultiple.lblTitle.Text = "Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value
                    frmAddFldMultiple.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                End If


                ' Passing Values To FromAddField 

                frmAddFldMultiple.tmpItemGridSrno = tmpR1
                frmAddFldMultiple.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld ' Total No Of Add Fld Passing.
                frmAddFldMultiple.tmpMaxDesChar = VchSer.ItemDesFldChar ' Max No Of Characters Per Add Fld 
                ' The flag is only ever set to True; because the default form instance is disposed
                ' after each use, the next access builds a fresh form with its default value.
                If udtItem.PickItemInfo = 2 Then frmAddFldMultiple.tmpNotReure = True

                ' The scratch entry for the row is cleared first and then rebuilt from the row's
                ' saved entries, growing by one slot per pass; for example three saved entries
                ' leave Info with indexes 0 to 2, and no saved array leaves it Nothing so the
                ' dialog starts empty.
                udtAddFieldMultiple_Details(tmpR1).Info = Nothing

                If IsArray(vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info) Then
                    For i = 0 To vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info.Length - 1
                        ReDim Preserve udtAddFieldMultiple_Details(tmpR1).Info(i)
                        ''Passing to Form    ' For Item
                        udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber1 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber1
                        udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber2 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber2
                        udtAddFieldMultiple_Details(tmpR1).Info(i).AddfldNumber3 = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).AddfldNumber3
                        udtAddFieldMultiple_Details(tmpR1).Info(i).CopyToResult = vchData.GridInfo(tmpR1).udtAddFieldMultiple.Info(i).CopyToResult
                    Next

                End If

                VchSer.udtMasterConfigAddFld.NoofAddFld = VchSer.udtMasterConfigAddFld.NoofAddFld
                frmAddFldMultiple.tmpSeries = tmpSeriescode
                frmAddFldMultiple.ShowDialog(Me)

                ' OKButtonClickYes is read before Dispose, because reading it after disposal would
                ' reach a newly created default instance with its default value.
                If frmAddFldMultiple.OKButtonClickYes = False Then    ''checking Okbuton Clicked or Not
                    frmAddFldMultiple.Dispose()

                Else  'On Click Of Ok Call Sub 

                    frmAddFldMultiple.Dispose()

                    ' Only after OK is the row passed to InsertGridAddFeildChanges; on cancel the
                    ' scratch array is left as filled above and nothing is written back.
                    InsertGridAddFeildChanges(tmpR1)


                End If


            End If


            'ItemDesc clcik event
            'code shifted from cmditem click event 
            ReDim GlobalConstant.udtVchItemDesFld(20)

            ' Getting Values From Grid Send Temp Array Then 
            'This code is only run on load for displaying desc fld in form 
            ReDim Preserve tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(20)

            ' The item is loaded a second time with fixed arguments (type 9, party 0, an unset
            ' date, group 201), and this result replaces udtItem, so the PickItemInfo checks from
            ' here on use it.
            udtItem = NewMasterService.LoadItemInfo_Vch(
                                                    C_MS.MasterName2Code(CStr(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Item).Value), 6, 0), ItemAlias, False, PartyCode, 9, VchDate, 0, False, 0, False, False, 201, "", "", "", 1)


            ' Only the first ten description slots are seeded from the item master; slots 10 to 19
            ' keep whatever the row already held.
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(0).DesciptionValue = udtItem.ItmDesc1
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(1).DesciptionValue = udtItem.ItmDesc2
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(2).DesciptionValue = udtItem.ItmDesc3
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(3).DesciptionValue = udtItem.ItmDesc4
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(4).DesciptionValue = udtItem.ItmDesc5
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(5).DesciptionValue = udtItem.ItmDesc6
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(6).DesciptionValue = udtItem.ItmDesc7
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(7).DesciptionValue = udtItem.ItmDesc8
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(8).DesciptionValue = udtItem.ItmDesc9
            tmpUdtVchInfo(KpGridW1.Grid.CurrentRow.Index).ItemDesc(9).DesciptionValue = udtItem.ItmDesc10



            'Item desc  click event 
            'Call Item Description form 
            If ((udtItem.PickItemInfo = 1 And (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription And VchSer.udtMasterConfigDesFld.ShowInItmMaster)) _
                Or (VchSer.udtMasterConfigDesFld.NoofAddFld > 0 And VchSer.ItmDescription And (Not VchSer.udtMasterConfigDesFld.ShowInItmMaster))) Then


                ' The dialog opens only while the save button is enabled; otherwise the row's
                ' descriptions are left unchanged, but UpdateRowSetting still runs.
                If cmdSave.Enabled Then

                    CompInfo.EnterKey_NotValid = False

                    frmVchItemDesc.lblTitle.Text = "Item Description of Item   " & KpGridW1.Grid.Rows(tmpR1).Cells(GrdTag_Item).Value
                    frmVchItemDesc.tmpItemGridSrno = tmpR1
                    frmVchItemDesc.tmpItemDesFld = VchSer.udtMasterConfigDesFld.NoofAddFld ' Total No Of Add Fld Passing.
                    frmVchItemDesc.tmpMaxDesChar = VchSer.ItemDesFldChar ' Max No Of Characters Per Add Fld 

                    ' As with the additional field form, this flag is only set to True and starts
                    ' from its default on the next new instance.
                    If udtItem.PickItemInfo = 1 Then frmVchItemDesc.tmpNotReure = True

                    If udtItem.PickItemInfo = 0 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Not Required)"
                    ElseIf udtItem.PickItemInfo = 1 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Description)"
                    ElseIf udtItem.PickItemInfo = 2 Then
                        frmVchItemDesc.lblTitle2.Text = "Pick Item Sizing Information (Item Add. Feild)"
                    End If

                    frmVchItemDesc.VchSer = VchSer ' Added For New Series Check  25 Sep 2012
                    frmVchItemDesc.ShowDialog(Me)


                    ' The Enter completion flag is reset to False once the description dialog has
                    ' closed.
                    tmptestEnter_ProcessComplete = False      '''<<''' Chk Code 30/9/10

                    frmVchItemDesc.Dispose()

                    '''Passing Values To VchData Array(Data Send Here Temporary Global Array to VchData After Validation = frmVchInput_Load ) 

                    vchData.GridInfo(tmpR1).Desc1 = tmpUdtVchInfo(tmpR1).ItemDesc(0).DesciptionValue
                    ' All twenty description slots are copied from the scratch array into the
                    ' row's voucher data with no check on how the dialog was closed, so the row
                    ' always ends up with the scratch values.
                    vchData.GridInfo(tmpR1).Desc2 = tmpUdtVchInfo(tmpR1).ItemDesc(1).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc3 = tmpUdtVchInfo(tmpR1).ItemDesc(2).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc4 = tmpUdtVchInfo(tmpR1).ItemDesc(3).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc5 = tmpUdtVchInfo(tmpR1).ItemDesc(4).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc6 = tmpUdtVchInfo(tmpR1).ItemDesc(5).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc7 = tmpUdtVchInfo(tmpR1).ItemDesc(6).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc8 = tmpUdtVchInfo(tmpR1).ItemDesc(7).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc9 = tmpUdtVchInfo(tmpR1).ItemDesc(8).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc10 = tmpUdtVchInfo(tmpR1).ItemDesc(9).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc11 = tmpUdtVchInfo(tmpR1).ItemDesc(10).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc12 = tmpUdtVchInfo(tmpR1).ItemDesc(11).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc13 = tmpUdtVchInfo(tmpR1).ItemDesc(12).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc14 = tmpUdtVchInfo(tmpR1).ItemDesc(13).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc15 = tmpUdtVchInfo(tmpR1).ItemDesc(14).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc16 = tmpUdtVchInfo(tmpR1).ItemDesc(15).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc17 = tmpUdtVchInfo(tmpR1).ItemDesc(16).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc18 = tmpUdtVchInfo(tmpR1).ItemDesc(17).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc19 = tmpUdtVchInfo(tmpR1).ItemDesc(18).DesciptionValue
                    vchData.GridInfo(tmpR1).Desc20 = tmpUdtVchInfo(tmpR1).ItemDesc(19).DesciptionValue

                End If

                ' UpdateRowSetting is called for the row whenever the description condition holds,
                ' whether or not the dialog itself was shown.
                UpdateRowSetting(tmpR1, 0, 0)

            End If


        Else

            ' When the item column is not current or the cell is empty, no dialog is opened and
            ' only the Enter completion flag is set to True.
            GlobalVariables.tmptestEnter_ProcessComplete = True '''''<<<<<<<<<<chk code 29/9/10


            GlobalVariables.tmptestEnter_ProcessComplete = True
        End If


    End Function

#Region "Transport & Other Info"
    Private Sub txtMC_Load(sender As Object, e As EventArgs) Handles txtMC.Load

    End Sub

    ''' <summary>
    ''' F3 or Alt+C adds a material centre and Alt+M or Ctrl+M modifies the current one, each gated
    ''' by the user's master permissions.
    ''' </summary>
    Private Sub txtMC_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMC.Text_KeyDown

        If (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.C And e.Alt) Then

            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub

            'Do ADD HERE 
            frmMC.Master_F3New = True
            ' Master_F3 is cleared before the dialog, so a non-empty value afterwards is taken as
            ' the name the material centre form returned; an empty value means nothing was added.
            Master_F3 = ""

            frmMC.KpBackScreen1.lblTitle.Text = "Material Centre Master - Add"

            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If Master_F3 = "" Then Exit Sub

            ' The dropdown list is replaced with the single returned name and selected, so the
            ' text box and list agree on the new material centre.
            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_F3)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_F3

            Master_F3 = ""
            Master_AltM = ""

        End If

        If (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            '------------------------------------------------------------------------------------------------------------

            'Do modify here 
            '************************************ For Mod Master Call Form *********************************
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Material Centre Master"
            ' The material centre to modify is resolved from the current text with type argument
            ' 11, the same lookup used for the stock balance.
            frmMC.ModMasterCode = C_MS.MasterName2Code(txtMC.TextBox1.Text, 11, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            ' An empty Master_AltM after the dialog means no modified name came back, and the
            ' control is left as it was.
            If Master_AltM = "" Then Exit Sub

            txtMC.ListBox1.Items.Clear()
            txtMC.ListBox1.Items.Add(Master_AltM)
            txtMC.ListBox1.SelectedIndex = 0
            txtMC.TextBox1.Text = Master_AltM

            Master_AltM = ""

        End If
    End Sub

    Private Sub txtDateNepali_Text_Validate(ByVal sender As Object) Handles txtDateNepali.Text_Validate


    End Sub

    Private Sub txtDateNepali_Text_Validvij(ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateNepali.Text_Validvij

        Dim rs1 As ADODB.Recordset = New ADODB.Recordset, rs As ADODB.Recordset = New ADODB.Recordset

        ' The query looks for a voucher row of type 36 other than the one being edited (vchcode
        ' differs from ModVchCode), with trantype 1, the same positive material centre code and
        ' the date entered, and returns at most one row.
        rs = C_EQ.RunSqlQueryReturn("SELECT top 1 srno from tran2 where vchcode <> " & ModVchCode & " and trantype = 1 " & _
                               " and mastercode2 = " & C_MS.MasterName2Code(CStr(txtMC.TextBox1.Text), 11, 0) & " and mastercode2 > 0 and" & _
                               " vchtype = " & 36 & " and dated = " & GlobalVariables.KP_DateQry(txtDateNepali.TextDateBefore, 0) & "", 1)

        If rs.RecordCount > 0 Then
            YesNoClick = 0
            frmMsgYesNo.tmpfocusNo = True
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Invalid Data !"
            frmMsgYesNo.lblMsg.Text = "Physical Stock Taking Voucher for same date is already entered. Do you want to continue ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            ' A result of 0 or Escape counts as declining, and focus goes back to the date with
            ' Enter processing blocked; any other answer lets entry continue.
            If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
                txtVchNo.Focus()
                CompInfo.EnterKey_NotValid = True
                InValidEntry = False
                Me.Enabled = True
                txtDateNepali.Focus()
            End If

        Else 'No records found

        End If

        ' The recordset is closed on both branches once the duplicate check finishes.
        rs.Close()


    End Sub
#End Region


    ''' <summary>
    ''' The button runs the same item task as the grid; it does nothing beyond setting the
    ''' completion flag unless tmpC1 already points at the item column with a filled cell.
    ''' </summary>
    Private Sub cmdLoadItem_Click(sender As Object, e As EventArgs) Handles cmdLoadItem.Click
        GridColEnter_Item_Task()
    End Sub

#Region "Narration Process"
    Private Sub txtNarration1_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNarration1.Text_KeyDown
        If e.KeyCode = Keys.Enter Then EnterKey_Narration()
    End Sub
    Private Sub txtNarration2_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNarration2.Text_KeyDown
        If e.KeyCode = Keys.Enter Then EnterKey_Narration()
    End Sub

    ''' <summary>
    ''' Job card tracking, optional voucher fields and transport details are handled in that order,
    ''' each only when its own settings allow it, and WaitAsyncEnterResponse is cleared at the end
    ''' on every path.
    ''' </summary>
    Private Sub EnterKey_Narration()

        'Currently Called from Narration1 and Narration2 


        If GlobalConstant.ConfInventoryVij.EnableJobCardNo And VchSer.EnableJobCardNo Then '--<<==26/7/10  Chk Add Server Mode
            frmJobCardTrack.tmpVchno = Trim(txtVchNo.TextBox1.Text)
            ' The job card form gets a 1-based item number, so grid row 0 becomes item 1.
            frmJobCardTrack.ItemSrno = tmpR1 + 1
            frmJobCardTrack.VchType = InventryVchtype
            frmJobCardTrack.Vchcode = ModVchCode
            frmJobCardTrack.FormID = FormID

            frmJobCardTrack.ShowDialog(Me)

            ' The job card number is read from the form before Dispose and is shown in the back
            ' screen label, pinned to the left edge.
            KpBackScreen1.lblDateTime.Text = "Job Card No : " & frmJobCardTrack.txtJobCardNo.Text
            KpBackScreen1.lblDateTime.Visible = True
            KpBackScreen1.lblDateTime.Left = 2
            KpBackScreen1.lblDateTime.Refresh()

            frmJobCardTrack.Dispose()
        End If


        If VchSer.OptFld > 0 Then '-- <<== 23/4/10

            ' Enter handling is turned off while the optional field dialog is open and turned back
            ' on after it closes.
            CompInfo.EnterKey_NotValid = False

            frmVchOptFld.tmpVchtype = InventryVchtype
            frmVchOptFld.tmpVchDate = txtDateNepali.TextBox1.Text
            frmVchOptFld.tmpSeriescode = tmpSeriescode

            frmVchOptFld.ShowDialog(Me)

            CompInfo.EnterKey_NotValid = True

            Application.DoEvents()
            frmVchOptFld.Dispose()

            WaitAsyncEnterResponse = False

            Application.DoEvents()
            KpGridW1.Focus()

        End If


        If VchSer.EnableTransport And True = False Then

            CompInfo.EnterKey_NotValid = True


            udtTransport.EnableTransport = True

            frmTransport.tmpVchDate = txtDateNepali.TextBox1.Text
            frmTransport.VchDate = txtDateNepali.TextDateBefore
            frmTransport.EnableEWayBill = VchSer.EnableEWayBill
            frmTransport.EnableEInvoice = VchSer.EnableEInvoice
            frmTransport.FormID = FormID

            frmTransport.ShowDialog(Me)
            frmTransport.Dispose()

            '''''''''' 26 April 2010

            vchData.udtTranport.EnableTransport = True
            vchData.udtTranport.TransportName = udtTransport.TransportName
            vchData.udtTranport.GrNo = udtTransport.GrNo
            vchData.udtTranport.Dated = udtTransport.Dated
            vchData.udtTranport.Vechile = udtTransport.Vechile
            vchData.udtTranport.Transportstation = udtTransport.Transportstation
            vchData.udtTranport.PinNo = udtTransport.PinNo

            'Added on 9/1/2019 'To Print Transport info in print/voucher modify
            vchData.udtTranport.EwayRequire = udtTransport.EwayRequire
            vchData.udtTranport.ModeTransport = udtTransport.ModeTransport
            vchData.udtTranport.DisInKM = udtTransport.DisInKM
            vchData.udtTranport.EWayBillNo = udtTransport.EWayBillNo

            ''''''''''''''''
            WaitAsyncEnterResponse = False

            CompInfo.EnterKey_NotValid = True

            Application.DoEvents()
            KpGridW1.Focus()


        Else 'Test Inut If transport no required

            udtTransport.EnableTransport = False

        End If

        ' Clearing the flag here covers the case where none of the dialogs above ran.
        WaitAsyncEnterResponse = False
    End Sub

#End Region

    Private Sub cmdDropDown_Click(sender As Object, e As EventArgs) Handles cmdDropDown.Click

        ' Every in-grid editor that is currently visible (date, number and both parameter boxes)
        ' is hidden before the mode changes.
        If txtDateNepali.Visible = True Then txtDateNepali.Visible = False
        If txtNumber.Visible = True Then txtNumber.Visible = False
        If txtParaOpen.Visible = True Then txtParaOpen.Visible = False
        If txtParaPredifine.Visible = True Then txtParaPredifine.Visible = False

        ' The button text itself holds the mode; for example, text reading "Disable Dropdown"
        ' becomes "Enable Dropdown" with an azure background, and the next click switches it back
        ' with a violet background.
        If cmdDropDown.Text = "Disable Dropdown" Then
            cmdDropDown.Text = "Enable Dropdown"
            cmdDropDown.BackColor = Color.Azure
        Else
            cmdDropDown.Text = "Disable Dropdown"
            cmdDropDown.BackColor = Color.BlueViolet
        End If

        ' Focus goes back to the grid so entry resumes in the grid after the toggle.
        KpGridW1.Focus()

    End Sub

End Class

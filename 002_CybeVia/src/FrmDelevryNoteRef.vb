' Splits one voucher line's quantity across reference numbers, one grid row per reference with up
' to five item parameters, main, alt and sub quantities and a due date. The caller sets the public
' fields before showing the form, because Load reads them to build the columns, fill the
' pending-reference list, load stored VchItemRef rows and seed the first row. Key handlers lay an
' editor control over the current cell, write its text back, then move to the next visible column
' or row. RecalculateGrid keeps the total labels current, and handlers subtract those totals from
' the line quantities to prefill new rows.
Imports GALRAZO
Public Class FrmDelevryNoteRef
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Matched against the FormID column when LoadGridBinModify reads the stored rows of this line,
    ''' so it must be set before the form loads.
    ''' </summary>
    Public FormID As String
    Dim tmpRef() As String
    Dim ConfigMisc3 As udtConfigMisc3
    ''' <summary>
    ''' Parameter configuration read in Load for the item group, or for -1 when the group defers to
    ''' the global setting; its SrNo is the number of parameter columns made visible, and each
    ''' ParaCaptionN names column N.
    ''' </summary>
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' Copied from ConfigParam.SrNo in Load whenever parameter details apply to the item.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer
    ''' <summary>
    ''' Set only when the group's parameters are configured at item-group level; otherwise it keeps
    ''' its previous value.
    ''' </summary>
    Dim ItemNoOfParaDefine As Integer
    Dim tmpParaSetting() As String
    Dim tmpParaMaster() As String
    Dim ConfigMisc As udtConfigMisc
    Public VchMasterType As Boolean
    ''' <summary>
    ''' Handed to CheckMIRec_RefDuplicate and displayed as the message text when that call reports a
    ''' duplicate reference.
    ''' </summary>
    Private MsgRefInformation As String
    Public MIRecType As Integer
    ''' <summary>
    ''' Default due date, written into rows as dd-MM-yyyy when Load seeds row 0 and when the first
    ''' row is prefilled.
    ''' </summary>
    Public Dated As Date
    ''' <summary>
    ''' The current voucher; LoadMIRECRef leaves out its references and quantities, and the
    ''' duplicate check is told to ignore it.
    ''' </summary>
    Public Vchcode As Long
    Public Vchtype As Long
    ''' <summary>
    ''' Used as the Ref No of row 0 when nothing is stored for this line yet.
    ''' </summary>
    Public VchNo As String
    ''' <summary>
    ''' Limits the pending-reference list to this party; 0 lets every party's references through,
    ''' through the "? = 0" test in the query.
    ''' </summary>
    Public PartyCode As Long
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer
    Public tmpVchCode As Long

    Public ItemCode As Long
    ''' <summary>
    ''' Line number within the voucher; matched against ItemSrno when the stored rows are loaded.
    ''' </summary>
    Public ItemGridSrno As Integer
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double
    ''' <summary>
    ''' Item key used for the item master lookup, the stored-row query, the pending-reference query
    ''' and the duplicate check.
    ''' </summary>
    Public ItemMasterCode As Long
    ''' <summary>
    ''' Group used for parameter configuration and lookups. Load replaces it with -1 when the
    ''' group's parameters are configured globally, so later parameter lookups in the key handlers
    ''' also use -1.
    ''' </summary>
    Public ItemGrpCode As Long
    Public SupplierCode As Long
    Public tmpConFAU As Double
    Public tmpConFSU As Double
    Public MCSrno As Integer
    Public MCCode As Long
    Public BinSrno As Integer
    Public BinCode As Long
    Public tmpMasterSalePrice As Double
    Public tmpMasterPurPrice As Double
    Public tmpMasterMrp As Double
    Public tmpMasterAltQty As Double
    Public tmpMasterSubQty As Double
    Public VchBatchType As Boolean
    Public tmpAltContype As String
    Public tmpSubContype As String
    Public ItemName As String
    ''' <summary>
    ''' Line quantity to be distributed. Load turns all three quantities positive when this one is
    ''' negative, and the handlers prefill a new row with it minus the current total in lblMainQty.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    ''' <summary>
    ''' Compared with AltUnit (and AltUnit with SubUnit) in Load; equal units hide that quantity
    ''' column and its total label.
    ''' </summary>
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double
    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double
    ''' <summary>
    ''' Column indexes into KpGridW1.Grid, used by every method in place of literal numbers; Load
    ''' creates 16 columns, so each index has to be below 16.
    ''' </summary>
    Dim GrdTag_RefNo As Integer
    Dim GrdTag_Param1 As Integer
    Dim GrdTag_Param2 As Integer
    Dim GrdTag_Param3 As Integer
    Dim GrdTag_Param4 As Integer
    Dim GrdTag_Param5 As Integer
    Dim GrdTag_MainQty As Integer
    Dim GrdTag_AltQty As Integer
    Dim GrdTag_SubQty As Integer
    Dim GrdTag_Date As Integer
    Dim GrdTag_ItemCode As Integer
    Dim GrdTag_MCCode As Integer
    Dim GrdTag_BinCode As Integer
    Dim GrdTag_Srno As Integer
    Dim GrdTag_Price As Integer
    Dim GrdTag_Amount As Integer
    Dim firstActive As Boolean
    ''' <summary>
    ''' Builds the grid and the form from the public fields. The order matters: columns exist before
    ''' the parameter loop renames them, visibility is final before widths are summed, and the
    ''' labels are aligned to cells of the current row, so the grid must already have a current row.
    ''' The reference list is filled before the stored rows are loaded, so at that point it excludes
    ''' nothing that LoadGridBinModify adds. After the stored rows come in, totals are recalculated
    ''' once.
    ''' </summary>
    Private Sub FrmDelevryNoteRef_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Creates all 16 columns at once; the GrdTag indexes then address them, and captions set
        ' later for parameters replace the generic names below.
        KpGridW1.Grid.ColumnCount = 16

        KpGridW1.Grid.Columns(GrdTag_RefNo).Name = "Ref No."
        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_Price).Name = "Price"
        KpGridW1.Grid.Columns(GrdTag_Amount).Name = "Amount"
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Due Date"

        KpGridW1.Grid.Columns(GrdTag_RefNo).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MCCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_BinCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Srno).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Price).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Amount).Width = 100

        KpGridW1.Grid.Columns(GrdTag_RefNo).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' Parameter columns start hidden and only the configuration loop shows them; the item, MC,
        ' bin and Srno columns stay hidden but hold the keys of loaded rows, and price and amount
        ' are hidden too.
        KpGridW1.Grid.Columns(GrdTag_RefNo).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MCCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_BinCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Srno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Price).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Amount).Visible = False

        ' Row headers show 1-based positions; the delete handler repeats this after removing a
        ' row.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        Dim tmpItemMaster As NewMasterService.udtMasterItem
        ' Only the ParameterDet flag of the returned item master is used here.
        tmpItemMaster = GlobalConstant.C_NMS.LoadItemMaster(ItemMasterCode, "", False, 0, 9, Date.MinValue, 0)

        ' Parameter columns appear only when the inventory-wide switch and the item's own flag are
        ' both on.
        If GlobalConstant.ConfInventoryVij.ParameterDetails = True Then
            If tmpItemMaster.ParameterDet = True Then
                Dim tmpGrpMstr As udtMasterItemGrp
                tmpGrpMstr = LoadItemGrpMaster(Me.ItemGrpCode)

                ' Global configuration is loaded under group -1, and the later lookups and the
                ' predefine dialog use that same code because the public field itself is
                ' overwritten.
                If tmpGrpMstr.ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtGlobal Then
                    Me.ItemGrpCode = -1
                End If

                ConfigParam = C_Config.LoadConfigParameter(Me.ItemGrpCode)
                txtParaPredifine.ListParameterGrpCode_CodeAllocate = Me.ItemGrpCode

                Me.ConfigNoOfParaDefine = ConfigParam.SrNo

                If tmpGrpMstr.ParameterConfigType = MasterStuctures.udtMasterItemGrp_ParameterConfigType.ParameterConfiguredAtItemGrp Then
                    Me.ItemNoOfParaDefine = ConfigParam.SrNo
                End If

                ' Five slots, 0 to 4, one per parameter column. The loop fills only the first SrNo
                ' of them: for SrNo 2, Param1 and Param2 become visible with captions 1 and 2, and
                ' slots 2 to 4 stay Nothing.
                ReDim tmpParaSetting(4)
                For i = 0 To ConfigParam.SrNo - 1
                    KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = True
                    If i = 0 Then
                        KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption1
                        ' For example, ParaMaxChr1 20 with Predefine1 1 gives "20@@@@@1", which
                        ' the key handlers split into "20" and "1".
                        tmpParaSetting(i) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                    End If
                    If i = 1 Then
                        KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption2
                        tmpParaSetting(i) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                    End If
                    If i = 2 Then
                        KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption3
                        tmpParaSetting(i) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                    End If
                    If i = 3 Then
                        KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption4
                        tmpParaSetting(i) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                    End If
                    If i = 4 Then
                        KpGridW1.Grid.Columns(GrdTag_Param1 + i).Name = ConfigParam.ParaCaption5
                        tmpParaSetting(i) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                    End If
                Next
            End If
        End If

        ' Equal main and alternate units hide the Alt column shown above and its total label, so
        ' their widths drop out of the sum below.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If

        ' Same rule one level down: equal alternate and sub units hide the Sub column and label.
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            lblSubQty.Visible = False
        End If

        ' VisibleWidth sums the widths of the visible columns only, and the form is sized from that sum.
        ' For example, RefNo, Main, Alt, Sub and Date at 100 each give 500. The grid is then 580
        ' wide and the form 650.
        Dim VisibleWidth As Long
        VisibleWidth = 0
        For i = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(i).Visible = True Then
                VisibleWidth = VisibleWidth + KpGridW1.Grid.Columns(i).Width
            End If
        Next

        KpGridW1.Width = VisibleWidth + 80
        lblTitle.Width = KpGridW1.Width
        lblItem.Width = KpGridW1.Width
        lblOpnStk.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70
        ' The first placement is replaced two lines below; the final rule puts Save so its right
        ' edge sits 5 px left of the centre, and Quit 98 px to the right of Save's left edge. For
        ' a 650-wide form with a 90-wide Save, Save goes to 325 - 95 = 230 and Quit to 328.
        cmdSave.Left = Me.Width / 2
        ' Keeps the close label flush with the form's right edge after the width change.
        lblClose.Left = Me.Width - lblClose.Width
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        cmdQuit.Left = cmdSave.Left + 98
        lblClose.Left = Me.Width - lblClose.Width
        ' Each total label is placed and sized like the matching cell of the current row, offset
        ' by the grid's own left, so the totals sit under their columns; a column that is not
        ' displayed yields an empty rectangle.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        If Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = "" Or KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing Then
        End If

        ' Reference list for the picker; other rows holding a Ref No are left out, and the current
        ' row's own reference stays in.
        LoadMIRECRef(RefList, ItemMasterCode)
        ' Only a negative main quantity triggers the sign change, and then all three quantities
        ' flip together: -10, -2, 0 become 10, 2, 0, so rows always hold positive amounts.
        If MainQty < 0 Then
            MainQty = MainQty * -1
            AltQty = AltQty * -1
            SubQty = SubQty * -1
        End If

        ' Stored rows overwrite the grid from row 0, one record per existing row.
        LoadGridBinModify()
        Dim tmpCount As Integer
        tmpCount = 0
        ' When nothing was stored, row 0 receives the voucher number, the whole line quantity,
        ' blank parameters, zero price and amount, and the voucher date, so the allocation starts
        ' fully assigned to one reference.
        If KpGridW1.Grid.Rows(0).Cells(GrdTag_RefNo).Value = Nothing Then
            If tmpCount = 0 Then
                KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_RefNo).Value = VchNo
            Else
                KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_RefNo).Value = VchNo & "/" & tmpCount
            End If
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(MainQty, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(AltQty, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(SubQty, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Param1).Value = ""
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Param2).Value = ""
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Param3).Value = ""
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Param4).Value = ""
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Param5).Value = ""

            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Price).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Amount).Value = KPCurrencyFormat(0, 2)
            KpGridW1.Grid.Rows(tmpCount).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")

        End If
        ' After seeding, the totals equal the line quantities, so the remainder that a later new
        ' row is prefilled with is 0 until a row is changed or deleted.
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Keys typed in the parameter list editor. F3 opens the predefine dialog, Enter commits the
    ''' list text to the current parameter cell, and Escape only returns. The current cell must be a
    ''' parameter column, since its offset from GrdTag_Param1 picks the tmpParaSetting entry, and
    ''' ListLoadType chooses which of parameters 1 to 5 is meant.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F3 Then
            Dim tmpAry() As String
            tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = tmpAry(0)
            frmParameterPreDefine.ParaMasterGrpCode = Me.ItemGrpCode

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If
            ' The dialog hands back its choice through Master_F3; an empty value means nothing was
            ' chosen, and the editor is left as it was.
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            ' The chosen value becomes the only list item and the editor text, so a following
            ' Enter commits it; Master_F3 is reset so a later dialog starts empty.
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3
            Master_F3 = ""
        End If
        If e.KeyCode = Keys.Escape Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ' Stops the Enter from also reaching the grid, which would move the current cell
            ' before this handler does.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            EnterKey_GridList = True
            Dim tmpColIndexOld As Integer
            Dim tmpColIndexTop As Integer
            tmpColIndexTop = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Finds the nearest visible column to the right. With Param1 current, Param2 hidden
            ' and Main Qty visible, the target is Main Qty; when nothing visible lies to the
            ' right, the target stays the current column.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    tmpColIndexTop = i
                    Exit For
                End If
            Next
            tmpColIndexOld = tmpColIndexTop

            ' The selected list text is turned into a master code for parameter N of ItemGrpCode
            ' and back into a name, so the cell receives the name the master returns, not the raw
            ' typed text.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 1, 0, Me.ItemGrpCode))
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 2, 0, Me.ItemGrpCode))
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 3, 0, Me.ItemGrpCode))
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 4, 0, Me.ItemGrpCode))
            End If

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                Me.txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(Me.txtParaPredifine.ListBox1.Text, 5, 0, Me.ItemGrpCode))
            End If

            ' Commits the text and hides the editor; DoEvents lets the grid take focus before its
            ' current cell is read again.
            KpGridW1.Grid.CurrentCell.Value = Me.txtParaPredifine.TextBox1.Text
            txtParaPredifine.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            ' A row with no main quantity yet is prefilled with what is still unallocated: MainQty
            ' 10 with the total label at 6.00 gives 4. The label text is subtracted as a number,
            ' and each quantity uses its own decimal setting.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
            End If
            Application.DoEvents()
            ' Usually moves to the column found above on the same row. When no visible column lies
            ' to the right, the target equals the current column, the first test fails, and focus
            ' goes to Save on the last row or to the first visible column of the next row.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndexOld And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or tmpColIndexOld > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndexTop)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    cmdSave.Focus()
                Else
                    For i = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                            tmpColIndexTop = i
                            Exit For
                        End If
                    Next
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(tmpColIndexTop)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Key handling on the grid itself. F9 deletes the current row and skips everything else. For
    ''' any other key, a blank Ref No on Enter is refused; an empty column 1 opens the reference
    ''' picker; empty parameter cells open the list editor or the F3 dialog; and Enter moves on
    ''' after the blank checks.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.F9 Then
            KpGridW1_Row_DeleteRow(sender)
        End If

        If e.KeyCode = Keys.F9 Then
        Else
            If e.KeyCode = Keys.Escape Then
                e.Handled = True
            End If
            If e.KeyCode = Keys.Enter Then
                ' A blank cell and a cell never given a value are both refused here, because VB
                ' compares Nothing with "" as equal.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If

            ' Fires for any key except F9 while column 1 is empty. The list is rebuilt first so
            ' references now used in other rows drop out, then the text box covers the cell and
            ' the list drops 5 px below it at the grid's full width.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value) = 0 Then
                LoadMIRECRef(RefList, ItemMasterCode)
                txtRefList.Text = ""
                txtRefList.SelectionStart = 1
                txtRefList.Visible = True
                txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
                txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtRefList.Focus()
                RefList.Left = KpGridW1.Left
                RefList.Top = txtRefList.Top + txtRefList.Height + 5
                RefList.Visible = True
                RefList.Width = KpGridW1.Width
            Else
                ' Enter on an empty parameter cell whose predefine flag is 1 opens the list editor
                ' over that cell for parameter 1. The space and backspace sent afterwards type and
                ' erase a character in the editor; Param1 sends them only when its list already
                ' holds items, while the other four always send them. Exit Sub leaves the key
                ' unhandled.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        If txtParaPredifine.ListBox1.Items.Count > 0 Then
                            SendKeys.Send(" ")
                            SendKeys.Send("{backspace}")
                        End If
                        Application.DoEvents()
                        Exit Sub
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub

                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        txtParaPredifine.TextBox1.Text = ""
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                        txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                        txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                        txtParaPredifine.ListBox1.Items.Clear()
                        txtParaPredifine.ListLoadType = ListLoadType.Parameter5

                        System.Threading.Thread.Sleep(2)
                        Application.DoEvents()
                        txtParaPredifine.Visible = True
                        txtParaPredifine.Focus()
                        txtParaPredifine.TextBox1.SelectionStart = 1
                        SendKeys.Send(" ")
                        SendKeys.Send("{backspace}")
                        Exit Sub
                    End If
                End If
                ' F3 on a parameter cell with a predefined list opens the dialog directly, limited
                ' to the configured width, and writes the chosen value straight into the cell; an
                ' empty Master_F3 leaves the cell unchanged.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.F3 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = Me.ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 1
                        tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmpAry(0)
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.F3 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = Me.ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 2
                        tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmpAry(0)
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.F3 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = Me.ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 3
                        tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmpAry(0)
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.F3 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = Me.ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 4
                        tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmpAry(0)
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.F3 Then
                    Dim tmpAry() As String
                    tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    If Val(tmpAry(1)) = 1 Then
                        Master_F3 = ""
                        frmParameterPreDefine.ParaMasterGrpCode = Me.ItemGrpCode
                        frmParameterPreDefine.ParameterSrno = 5
                        tmpAry = Strings.Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                        frmParameterPreDefine.ParaMaxWidthChr = tmpAry(0)
                        frmParameterPreDefine.ShowDialog()
                        frmParameterPreDefine.Dispose()
                        If Master_F3 = "" Then
                            Exit Sub
                        End If
                        KpGridW1.Grid.CurrentCell.Value = Master_F3
                        Master_F3 = ""
                    End If
                End If

                ' Nearest visible column to the right of the current one, kept equal to the
                ' current column when there is none, as in the parameter editor.
                Dim tmpColIndex As Integer
                Dim tmpColIndexOld As Integer
                tmpColIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
                tmpColIndexOld = tmpColIndex
                For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        tmpColIndex = i
                        Exit For
                    End If
                Next


                ' Enter is refused on a blank Ref No or a blank parameter cell, but only for the
                ' column the cursor is in; other blank cells in the row are not checked here.
                If e.KeyCode = Keys.Enter Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_RefNo).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        Application.DoEvents()
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Blank Parameter is not Allowed."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Focus()
                        Exit Sub
                    End If

                    ' Normally moves to the next visible column. Otherwise it goes to Ref No of
                    ' the next row, and if that row is still empty and the main total equals
                    ' MainQty (label "10.00" against 10), focus moves to Save because nothing is
                    ' left to allocate.
                    If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or tmpColIndex > 75 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndex)
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_RefNo)
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And Me.lblMainQty.Text = MainQty Then
                            cmdSave.Focus()
                        End If
                    End If

                End If
                ' Marks every key that got this far as handled, so the grid does not act on it as
                ' well.
                e.Handled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Typing a character in a cell opens the editor for that column on top of the cell, starting
    ''' with the typed character and the caret after it. Column 1 gets the reference picker, Ref No
    ''' the reference editor, the three quantity columns share one number editor, and Due Date the
    ''' date editor. Other columns take the keystroke unchanged.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        If KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            RefList.Left = KpGridW1.Left
            RefList.Top = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width = KpGridW1.Width
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_RefNo Then
            txtReference.TextBox1.SelectionStart = 1
            txtReference.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtReference.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtReference.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtReference.Visible = True
            txtReference.Focus()
            Me.txtReference.TextBox1.Text = e.KeyChar
            Me.txtReference.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            Me.txtNumber.TextBox1.Text = e.KeyChar
            Me.txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            Me.txtNumber.TextBox1.Text = e.KeyChar
            Me.txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            Me.txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            Me.txtNumber.TextBox1.Text = e.KeyChar
            Me.txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
            ' The cell's date is loaded first but replaced below, so the editor ends up holding
            ' only the typed character.
            Me.txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            Me.txtDate.TextBox1.SelectionStart = 1
            txtDate.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible = True
            txtDate.Focus()
            Me.txtDate.TextBox1.Text = e.KeyChar
            Me.txtDate.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        Else

        End If
    End Sub

    ''' <summary>
    ''' Commits the reference editor. The next visible column is worked out on every key, but only
    ''' Enter acts. The typed text must not repeat a Ref No in any row above, compared exactly, nor,
    ''' after trimming, a reference the duplicate check finds for this party and item outside this
    ''' voucher. A new row is then prefilled, the text is written into the cell, and the totals are
    ''' refreshed.
    ''' </summary>
    Private Sub txtReference_Text_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)
        Dim tmpColIndexOld As Integer
        Dim tmpColIndexTop As Integer
        tmpColIndexTop = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                tmpColIndexTop = i
                Exit For
            End If
        Next
        tmpColIndexOld = tmpColIndexTop
        If e.KeyCode = Keys.Enter Then
            For i = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                ' Only earlier rows are compared; on a match the editor stays open and focused so
                ' the text can be corrected.
                If Me.txtReference.TextBox1.Text = KpGridW1.Grid.Rows(i).Cells(0).Value Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    txtReference.Focus()
                    Exit Sub
                End If

            Next
            ' A duplicate found here hides the editor without writing anything, so the cell keeps
            ' its old value.
            If MasterStuctures.CheckMIRec_RefDuplicate(MsgRefInformation, PartyCode, ItemMasterCode, Trim(txtReference.TextBox1.Text), Vchcode, 0) = True Then
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            Else
                ' Prefill happens only when the Ref No column is being filled, the row has no main
                ' quantity, and parameters are hidden; with parameters shown, the parameter editor
                ' does the prefill instead. MainQty 10 against a 6.00 total gives 4.00, and the
                ' due date copies the row above, or Dated on row 0.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value) = 0 Then
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Nothing And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Visible = False Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(MainQty - lblMainQty.Text, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(AltQty - lblAltQty.Text, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(SubQty - lblSubQty.Text, 2)

                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = ""
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = ""
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = ""
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = ""
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = ""
                        If KpGridW1.Grid.CurrentRow.Index = 0 Then
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                        Else
                            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index - 1).Cells(GrdTag_Date).Value
                        End If
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Price).Value = FormatNumber(0, 2)
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Amount).Value = FormatNumber(0, 2)
                    End If
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
                ' The cell receives the editor text untrimmed, even though the database check used
                ' the trimmed form.
                KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
                txtReference.Visible = False
                KpGridW1.Focus()
                Me.txtReference.TextBox1.Text = ""
                Application.DoEvents()
                ' Same move as in the parameter editor. When the current column already equals the
                ' target, nothing moves; otherwise focus goes to column 0 of the next row.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> tmpColIndexOld And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or tmpColIndexOld > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(tmpColIndexTop)
                    KpGridW1.Focus()
                Else

                    If KpGridW1.Grid.CurrentCell.ColumnIndex = tmpColIndexOld And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                        KpGridW1.Focus()
                    End If
                End If
                ' Runs after the prefill so the labels include the quantities just written.
                RecalculateGrid()


            End If

        End If
    End Sub

    ' F9: the current row goes and an empty row is appended, as the grid's own Delete Row does;
    ' rows are renumbered and the totals refreshed.
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object)
        KpGridW1.Grid.Rows.RemoveAt(KpGridW1.Grid.CurrentRow.Index)
        ' Appending a blank row keeps the row count unchanged, so navigation that steps to the
        ' next row still finds one after a delete.
        KpGridW1.Grid.Rows.Insert(KpGridW1.Grid.Rows.Count, New Object() {})
        For Each objRow As DataGridViewRow In KpGridW1.Grid.Rows
            objRow.HeaderCell.Value = String.Format("{0}", objRow.Index + 1)
        Next
        RecalculateGrid()
    End Sub

    ' Totals of the grid columns shown under the grid.
    ' Fills the grid from the references this voucher line already holds (its VchItemRef working rows, method 1,
    ' of FormID and line ItemGridSrno), in SrNo order.
    Private Sub LoadGridBinModify()
        ' Reopens the shared connection only when it is closed (ADO state 0); an open connection
        ' is reused as is.
        If GlobalConntion.KP_Tmp_Conn.State = 0 Then GlobalConntion.KP_Tmp_Conn.Open()
        Dim Cmd As New ADODB.Command
        Cmd.ActiveConnection = GlobalConntion.KP_Tmp_Conn
        Cmd.CommandText = "select * from VchItemRef where FormID = ? and ItemCode = ? and ItemSrno = ? and Method = 1 order by SrNo"
        ' The three values fill the three "?" placeholders in order, each sent as a wide-string
        ' input parameter.
        For Each V As Object In New Object() {FormID, ItemMasterCode, ItemGridSrno}
            Cmd.Parameters.Append(Cmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 0, V))
        Next
        Dim Rs As ADODB.Recordset = Cmd.Execute()
        Dim k As Integer = 0
        ' Stops at the grid's existing row count; with 3 stored records and 2 grid rows, the third
        ' record is ignored, because no rows are added here.
        Do While Not Rs.EOF And k < KpGridW1.Grid.RowCount
            With KpGridW1.Grid.Rows(k)
                ' Appending "" turns a database null into an empty string, so Val gives 0 rather
                ' than failing.
                .Cells(GrdTag_RefNo).Value = Rs.Fields("RefNo").Value & ""
                ' Stored fields Para1 to Para5 map in order onto the five parameter columns, each
                ' converted from code to name.
                Dim ParaCols() As Integer = {GrdTag_Param1, GrdTag_Param2, GrdTag_Param3, GrdTag_Param4, GrdTag_Param5}
                For p As Integer = 0 To 4
                    .Cells(ParaCols(p)).Value = C_MS.MasterParameterCode2Name(Rs.Fields("Para" & (p + 1)).Value)
                Next
                .Cells(GrdTag_MainQty).Value = KPCurrencyFormat(Val(Rs.Fields("MainQty").Value & ""), 2)
                .Cells(GrdTag_AltQty).Value = KPCurrencyFormat(Val(Rs.Fields("AltQty").Value & ""), 2)
                .Cells(GrdTag_SubQty).Value = KPCurrencyFormat(Val(Rs.Fields("SubQty").Value & ""), 2)
                .Cells(GrdTag_Amount).Value = KPCurrencyFormat(Val(Rs.Fields("Amount").Value & ""), 2)
                ' Price is not stored but derived from amount over quantity: amount 250 with main
                ' quantity 10 gives 25.00, and a zero quantity gives 0 instead of dividing.
                .Cells(GrdTag_Price).Value = KPCurrencyFormat(If(Val(Rs.Fields("MainQty").Value & "") = 0, 0, Val(Rs.Fields("Amount").Value & "") / Val(Rs.Fields("MainQty").Value & "")), 2)
                ' The stored due date is shown through SetDate_2_RomanNepali rather than the
                ' dd-MM-yyyy format used for new rows.
                .Cells(GrdTag_Date).Value = SetDate_2_RomanNepali(Rs.Fields("DueDate").Value)
                ' The hidden columns keep the record's keys with the row.
                .Cells(GrdTag_ItemCode).Value = Rs.Fields("ItemCode").Value
                .Cells(GrdTag_MCCode).Value = Rs.Fields("MCCode").Value
                .Cells(GrdTag_BinCode).Value = Rs.Fields("BinCode").Value
                .Cells(GrdTag_Srno).Value = Rs.Fields("Srno").Value
            End With
            k += 1
            Rs.MoveNext()
        Loop
    End Sub

    ' Fills List_obj, one line each (ref. no., date, main, alt and sub qty), with the item's references still pending (VchItemRef, method 1, whose
    ' quantities less what other vouchers adjusted are not nil) of the party, other than this
    ' voucher's and those already in the grid; True when there is one.
    Private Function LoadMIRECRef(ByVal List_obj As ListBox, ByVal Master_Code As Long) As Boolean
        List_obj.Items.Clear()
        Dim Taken As New List(Of String)
        ' Ref Nos already in other rows are collected trimmed. The row holding the current cell is
        ' skipped, so the reference it already has stays selectable.
        For Each R As DataGridViewRow In KpGridW1.Grid.Rows
            If Len(Trim(R.Cells(GrdTag_RefNo).Value & "")) > 0 And Not R.Index = KpGridW1.Grid.CurrentCell.RowIndex Then Taken.Add(Trim(R.Cells(GrdTag_RefNo).Value & ""))
        Next
        ' The inner sums add every VchItemRef row that shares the reference's refcode outside this
        ' voucher, whatever its method, while the outer rows are method 1 references for the item.
        ' Parameters follow the placeholders: three voucher codes for the sums, then item,
        ' voucher, and the party twice for the any-party test.
        Dim Rs As ADODB.Recordset = GlobalConstant.KP_Query("Select r.Refno, r.Dated, (Select sum(a.MainQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as mq, " & _
            "(Select sum(a.AltQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as aq, (Select sum(a.SubQty) From VchItemRef as a where a.refcode = r.refcode and a.vchcode <> ?) as sq " & _
            "From VchItemRef as r where r.method = 1 and r.ItemCode = ? and r.vchcode <> ? and (r.PartyCode = ? or ? = 0) order by r.Dated, r.Refno", 1, Vchcode, Vchcode, Vchcode, Master_Code, Vchcode, PartyCode, PartyCode)
        Do While Not Rs.EOF
            Dim RefNo As String = Trim(Rs.Fields("Refno").Value & "")
            ' Only the main-quantity balance decides: a reference whose summed main quantity is 0
            ' is skipped even if its alt or sub sums are not. Since only references already in the
            ' grid are excluded, a Refno on several method 1 rows appears once per row.
            If Val(Rs.Fields("mq").Value & "") <> 0 And Not Taken.Contains(RefNo) Then
                ' Fixed-width line: reference cut to 25 characters and padded to 26, date padded
                ' to 11 (blank if the value is not a date), then three quantities right-aligned in
                ' 14 each, 79 characters in all; a quantity wider than 14 is not cut.
                List_obj.Items.Add(Microsoft.VisualBasic.Left(RefNo, 25).PadRight(26) & If(IsDate(Rs.Fields("Dated").Value), Format(CDate(Rs.Fields("Dated").Value), "dd-MM-yyyy"), "").PadRight(11) & _
                    KPQuantityFormat(Val(Rs.Fields("mq").Value & ""), ConfInventoryVij.QtyDecimal).PadLeft(14) & KPQuantityFormat(Val(Rs.Fields("aq").Value & ""), ConfInventoryVij.AltQtyDecimal).PadLeft(14) & _
                    KPQuantityFormat(Val(Rs.Fields("sq").Value & ""), ConfInventoryVij.SubUnitDecimal).PadLeft(14))
            End If
            Rs.MoveNext()
        Loop
        Return List_obj.Items.Count > 0
    End Function

    ''' <summary>
    ''' The three labels are the totals that the prefill subtracts from MainQty, AltQty and SubQty
    ''' and that the Enter handler compares with MainQty before moving to Save, so every change to
    ''' the quantity cells must be followed by this call.
    ''' </summary>
    Private Sub RecalculateGrid()
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class

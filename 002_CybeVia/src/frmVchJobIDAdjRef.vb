''' <summary>
''' Lets the user split one voucher item's quantity across job references in a grid, and keeps the
''' split in vchjobdetails under the caller's FormID. Load reads public fields such as FormID,
''' ItemMasterCode, Vchcode, Vchtype, MainQty and the unit names, builds a 23-column grid from the
''' item's parameter configuration, and reloads saved method 2 rows through LoadGridBinModify.
''' Typing in a cell opens an overlay editor, such as the RefList picker, txtNumber or txtDate. Each
''' editor's Enter handler writes the cell, moves to the next visible column and refreshes the
''' totals with RecalculateGrid. Quantity edits also rewrite that row at once through
''' UpdateRowSetting. Saving runs duplicate, excess, match and total-quantity checks, then
''' InsertGridMCChanges rewrites method 2 rows with negated quantities and method 1 rows with
''' positive ones, and CompInfo.YesNoClick reports 1 when saved and 0 when cancelled.
''' </summary>
Public Class frmVchJobIDAdjRef


    ''' <summary>
    ''' Key shared by every query here: all reads, deletes and inserts on VchJobDetails, vchitemref
    ''' and MatIssRecRef filter on it, with single quotes doubled before it is put into the SQL
    ''' text.
    ''' </summary>
    Public FormID As String
    ''' <summary>
    ''' True only between a MouseDown and a MouseUp on lblTitle; while it is set, MouseMove drags
    ''' the form.
    ''' </summary>
    Private drag As Boolean
    ''' <summary>
    ''' Horizontal offset of the cursor from the form's left edge at MouseDown, kept so the form
    ''' moves with the cursor instead of jumping its corner to it.
    ''' </summary>
    Private mousex As Integer
    ''' <summary>
    ''' Vertical counterpart of mousex, measured from the form's top edge.
    ''' </summary>
    Private mousey As Integer
    Public OpenVchType As Integer
    ''' <summary>
    ''' Parameter configuration for the item's group, or for group -1; set in Load and loaded again
    ''' for every row in InsertGridMCChanges. Its SrNo gives how many of the five parameter slots
    ''' are in use.
    ''' </summary>
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    Public PickRefFromQutationOrder As Integer
    Public PickIssueReceive As Integer
    Private tmpRef(10000) As String
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    ''' <summary>
    ''' Starts at 5 and is replaced in Load by ConfigParam.SrNo.
    ''' </summary>
    Private ConfigNoOfParaDefine As Integer = 5
    ''' <summary>
    ''' Keeps 5 unless the item group's ParameterConfigType is 1, in which case Load sets it to
    ''' ConfigParam.SrNo.
    ''' </summary>
    Private ItemNoOfParaDefine As Integer = 5
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    Private ConfigMisc As MasterStuctures.udtConfigMisc
    Public VchMasterType As Boolean

    ''' <summary>
    ''' Receives the message text used by the MasterStuctures check calls in save and reference
    ''' entry; it is shown as-is when a check returns True.
    ''' </summary>
    Dim MsgRefInformation As String
    Public MIRecType As Integer
    Public Type2 As Integer
    Public tmpMethod As Integer
    ''' <summary>
    ''' Voucher date; passed to the excess-quantity check, and written as the due date when the
    ''' parameter editor fills an empty row.
    ''' </summary>
    Public Dated As Date

    ''' <summary>
    ''' Saved into every row inserted by InsertGridMCChanges and passed to the excess, match and
    ''' duplicate checks.
    ''' </summary>
    Public Vchcode As Long
    ''' <summary>
    ''' Chooses the RecType of the method 1 rows: 4 gives 803 and 11 gives 801. The delete before
    ''' them uses 803 for 4 and 801 for any other value.
    ''' </summary>
    Public Vchtype As Long
    Public VchNo As String
    ''' <summary>
    ''' Stored as MasterCode2 in saved rows and passed to the reference match and duplicate checks.
    ''' </summary>
    Public PartyCode As Long
    Public ItemOpnValue As Double
    Public VchSalePriceOption As Integer
    Public tmpVchCode As Long

    Public ItemCode As Long
    Public ItemGridSrno As Integer
    Public AltConfactorValue As Double
    Public SubConFactorValue As Double

    ''' <summary>
    ''' The item whose allocation this form edits. It is the MasterCode1 filter for loads and
    ''' rewrites, the Mastercode filter in UpdateRowSetting and the itemcode filter on MatIssRecRef.
    ''' </summary>
    Public ItemMasterCode As Long
    ''' <summary>
    ''' Group of the item, or -1 when the group's ParameterConfigType is 0. Load and
    ''' InsertGridMCChanges both overwrite it before loading the parameter configuration.
    ''' </summary>
    Public ItemGrpCode As Long


    Public SupplierCode As Long

    Public tmpConFAU As Double
    Public tmpConFSU As Double

    Public MCSrno As Integer
    ''' <summary>
    ''' Passed with PartyCode to CheckVchAdjRefMC_Match for each reference at save.
    ''' </summary>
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
    ''' Item quantity to allocate. Load makes MainQty, AltQty and SubQty positive when MainQty is
    ''' negative, to match the positive grid quantities. The name and parameter editors prefill an
    ''' empty row with MainQty minus the current total.
    ''' </summary>
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double
    Public MainAmount As Double
    ''' <summary>
    ''' Load compares MainUnit, AltUnit and SubUnit as strings to decide whether the Alt and Sub
    ''' quantity columns and their total labels are shown.
    ''' </summary>
    Public MainUnit As String
    Public AltUnit As String
    Public SubUnit As String
    ''' <summary>
    ''' Compared with MainQty when saving; any difference blocks the save.
    ''' </summary>
    Public tmpItemMainQty As Double
    Public tmpItemAltQty As Double
    Public tmpItemSubQty As Double

    Public tmpItemAmount As Double
    Public tmpItemGrdAmt As Double
    Public tmpItemListPrice As Double

    ''' <summary>
    ''' Column indexes of KpGridW1; Load sets ColumnCount to 23, so indexes 0 to 22 are valid. Para1
    ''' to Para5 must stay consecutive because Load addresses them as GrdTag_Para1 + cnt.
    ''' </summary>
    Dim GrdTag_JobID As Integer = 0
    Dim GrdTag_MainQty As Integer = 1
    Dim GrdTag_AltQty As Integer = 2
    Dim GrdTag_SubQty As Integer = 3
    Dim GrdTag_Para1 As Integer = 4
    Dim GrdTag_Para2 As Integer = 5
    Dim GrdTag_Para3 As Integer = 6
    Dim GrdTag_Para4 As Integer = 7
    Dim GrdTag_Para5 As Integer = 8
    Dim GrdTag_Date As Integer = 9
    Dim GrdTag_MasterCode As Integer = 10
    Dim GrdTag_ItemSrno As Integer = 11
    Dim GrdTag_Srno As Integer = 12
    Dim GrdTag_ItemCode As Integer = 13
    Dim GrdTag_ProcessID As Integer = 14
    Dim GrdTag_MainUnit As Integer = 15
    Dim GrdTag_AltUnit As Integer = 16
    Dim GrdTag_SubUnit As Integer = 17
    ''' <summary>
    ''' Hidden reference code per row; SetJobIDInfo looks up method 1 rows by it, and both save
    ''' passes store it as Refcode.
    ''' </summary>
    Dim GrdTag_RefCode As Integer = 18
    ''' <summary>
    ''' Hidden; copied from the loaded rows into the method 2 inserts unchanged.
    ''' </summary>
    Dim GrdTag_RecType As Integer = 19
    Dim GrdTag_MainPrice As Integer = 20
    Dim GrdTag_AltPrice As Integer = 21
    Dim GrdTag_SubPrice As Integer = 22
    Private firstActive As Boolean

    Public Sub New()
        InitializeComponent()
        ' Attaches txtRefList's KeyDown handler at run time, after InitializeComponent has created
        ' the control; attaching it earlier would fail on a control that does not exist yet.
        AddHandler txtRefList.KeyDown, AddressOf txtRefList_KeyDown
    End Sub

    ''' <summary>
    ''' Records the cursor offset so lblTitle works as a drag handle for the form.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    ''' <summary>
    ''' Moves the form so the cursor keeps the offset taken at MouseDown; e.g. an offset of (40, 10)
    ''' with the cursor at (540, 310) puts the form's top-left at (500, 300).
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    ''' <summary>
    ''' Fills the grid from the saved method 2 rows of this FormID and item, one record per grid row
    ''' starting at row 0, in Refcode then SrNo order. It writes into existing rows by index, so the
    ''' grid must already hold at least as many rows as there are records.
    ''' </summary>
    Private Sub LoadGridBinModify()
        Dim tmpRec As ADODB.Recordset
        Dim tmpstr As String
        tmpRec = New ADODB.Recordset
        tmpstr = "SELECT *  FROM VchJobDetails where  FormID = '" & _
        Replace(FormID, "'", "''") & "' and  method = 2 and MasterCode1 =  " & _
        ItemMasterCode & "  order by Refcode,SrNo "
        Dim Col As Integer
        Col = 0
        ' Reads through C_EQ.RunTmpSqlQueryExecute with 1, as the writes in this form do;
        ' SetJobIDInfo instead reads through RunSqlQueryExecute.
        tmpRec = C_EQ.RunTmpSqlQueryExecute(tmpstr, 1)
        Do While Not tmpRec.EOF
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_RefCode).Value = tmpRec.Fields("RefCode").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_ItemSrno).Value = tmpRec.Fields("ItemSrno").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_JobID).Value = tmpRec.Fields("JobID").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_RecType).Value = tmpRec.Fields("Rectype").Value

            ' Method 2 rows are saved with negated quantities, so a negative v3 causes all three
            ' quantities to be negated back; e.g. v3 = -25 and v8 = -5 show Main 25.00 and Alt
            ' 5.00. The sign of v3 alone decides for all three.
            If tmpRec.Fields("v3").Value < 0 Then
                KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpRec.Fields("v3").Value * (-1), 2)
                KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(tmpRec.Fields("v8").Value * (-1), 2)
                KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpRec.Fields("v13").Value * (-1), 2)
            Else
                KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainQty).Value = KPCurrencyFormat(tmpRec.Fields("v3").Value, 2)
                KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltQty).Value = KPCurrencyFormat(tmpRec.Fields("v8").Value, 2)
                KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubQty).Value = KPCurrencyFormat(tmpRec.Fields("v13").Value, 2)
            End If

            ' Prices fill the hidden price columns from v5, v11 and v19, formatted to two
            ' decimals.
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpRec.Fields("v5").Value, 2)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(tmpRec.Fields("v11").Value, 2)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(tmpRec.Fields("v19").Value, 2)
            ' Stored parameter codes are turned back into names for display; InsertGridMCChanges
            ' turns names into codes again for predefined slots.
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para1).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para1").Value)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para2).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para2").Value)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para3).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para3").Value)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para4).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para4").Value)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para5).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para5").Value)
            ' The due date is shown as dd-MM-yyyy text; every save path converts it back with
            ' CDate.
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Date).Value = Format(tmpRec.Fields("DueDated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_MasterCode).Value = tmpRec.Fields("MasterCode").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_ItemCode).Value = tmpRec.Fields("MasterCode1").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_ProcessID).Value = tmpRec.Fields("ProcessID").Value
            ' Unit codes from v4, v9 and v14 go to hidden columns, and InsertGridMCChanges saves
            ' them again as v2/v4, v9 and v14.
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainUnit).Value = tmpRec.Fields("v4").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltUnit).Value = tmpRec.Fields("v9").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubUnit).Value = tmpRec.Fields("v14").Value

            Col = Col + 1
            tmpRec.MoveNext()
        Loop
        tmpRec.Close()
        ' Refreshes the totals under the grid once all rows are filled.
        RecalculateGrid()
    End Sub
    ''' <summary>
    ''' Rewrites this item's allocation rows for the current FormID by deleting and then inserting.
    ''' First come the method 2 rows, with quantities stored negated and RecType taken from the
    ''' grid. Then come the method 1 rows, with positive quantities and a RecType chosen by Vchtype.
    ''' Any runtime error jumps to errHand, which raises it again to the caller. Rows already
    ''' deleted or inserted stay as they are, and cmdSave_Click shows the error and keeps the
    ''' dialog open.
    ''' </summary>
    Private Sub InsertGridMCChanges()
        On Error GoTo errHand
        Dim tmpRec As ADODB.Recordset
        Dim tmpRec1 As ADODB.Recordset
        tmpRec = New ADODB.Recordset
        tmpRec1 = New ADODB.Recordset
        Dim Col As Integer
        Dim tmpQry As String
        Dim Galaxy As List(Of Galaxy)
        ' Removes every method 2 row of this FormID and item before re-inserting from the grid, so
        ' only what the grid holds at save time remains for that method.
        Call C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & _
            Replace(FormID, "'", "''") & "' and  method = 2 and mastercode1 =  " & _
            ItemMasterCode & "  ", 1)

        ''''''Inser Itemwise Details
        For Col = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first row with no JobID ends this pass, and rows below it are not saved even if
            ' they hold data.
            If KpGridW1.Grid.Rows(Col).Cells(GrdTag_JobID).Value = Nothing Then Exit For
            ' A fresh list per row; each Galaxy pairs a column name with the text placed at the
            ' same position in the VALUES list.
            Galaxy = New List(Of Galaxy)
            Galaxy.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
            Galaxy.Add(New Galaxy("VchCode", KP_LongValue(Vchcode)))
            Galaxy.Add(New Galaxy("VchType", Vchtype))
            Galaxy.Add(New Galaxy("VchNo", KP_StringValue(VchNo)))
            Galaxy.Add(New Galaxy("MasterCode", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MasterCode).Value)))
            Galaxy.Add(New Galaxy("ItemSrNo", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_ItemSrno).Value)))
            Galaxy.Add(New Galaxy("JobID", KP_StringValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_JobID).Value)))
            ' SrNo is renumbered 1, 2, 3… from grid position, so gaps left by earlier edits close
            ' on every save.
            Galaxy.Add(New Galaxy("SrNo", Col + 1))
            Galaxy.Add(New Galaxy("Method", 2))
            ' The cell text is parsed with CDate and written between # signs in dd-MMM-yyyy form.
            ' A cell that CDate cannot parse raises an error, which sends control to errHand.
            Galaxy.Add(New Galaxy("DueDated", "#" & Format(CDate(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            Galaxy.Add(New Galaxy("ProcessID", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_ProcessID).Value)))
            Galaxy.Add(New Galaxy("Refcode", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_RefCode).Value)))
            Galaxy.Add(New Galaxy("MasterCode1", ItemMasterCode))
            Galaxy.Add(New Galaxy("MasterCode2", PartyCode))
            Galaxy.Add(New Galaxy("MasterCode3", 0))
            ' v1 and v3 both hold the main quantity negated, e.g. 25 in the grid is stored as -25;
            ' LoadGridBinModify reverses the sign when it reads the row back.
            Galaxy.Add(New Galaxy("v1", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainQty).Value * (-1), 0)))
            Galaxy.Add(New Galaxy("v2", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainUnit).Value)))
            Galaxy.Add(New Galaxy("v3", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainQty).Value * (-1), 0)))
            Galaxy.Add(New Galaxy("v4", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainUnit).Value)))
            Galaxy.Add(New Galaxy("v5", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainPrice).Value, 0)))
            Galaxy.Add(New Galaxy("v6", 1))
            Galaxy.Add(New Galaxy("v7", 0))
            Galaxy.Add(New Galaxy("v8", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltQty).Value * (-1), 0)))
            Galaxy.Add(New Galaxy("v9", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltUnit).Value)))
            ' The alt price is multiplied by 1 rather than -1, so prices keep their sign while
            ' quantities are negated.
            Galaxy.Add(New Galaxy("v10", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltPrice).Value * (1), 0)))
            Galaxy.Add(New Galaxy("v11", 1))
            Galaxy.Add(New Galaxy("v12", 0))
            Galaxy.Add(New Galaxy("v13", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubQty).Value * (-1), 0)))
            Galaxy.Add(New Galaxy("v14", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubUnit).Value)))
            Galaxy.Add(New Galaxy("v15", 0))
            Galaxy.Add(New Galaxy("v16", 0))
            Galaxy.Add(New Galaxy("v17", 0))
            Galaxy.Add(New Galaxy("v18", 0))
            Galaxy.Add(New Galaxy("v19", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubPrice).Value, 0)))
            Galaxy.Add(New Galaxy("v20", 0))
            Galaxy.Add(New Galaxy("Remarks", KP_StringValue("")))
            ' RecType is copied from the hidden grid column as loaded, without a KP_ wrapper.
            Galaxy.Add(New Galaxy("RecType", KpGridW1.Grid.Rows(Col).Cells(GrdTag_RecType).Value))
            Dim tmpSetiing(5) As String
            Dim cnt1 As Integer
            ''''''''''''''''''''''''''''''''''''
            Dim tmpIteminfo As GALRAZO.NewMasterService.udtMasterItem
            Dim tmpConfigMisc3 As MasterStuctures.udtMasterItemGrp
            ' Item info and its group configuration are reloaded for each row. ItemMasterCode does
            ' not change inside the loop, so every row gets the same ConfigParam.
            tmpIteminfo = GALRAZO.NewMasterService.LoadItemInfo_Vch(ItemMasterCode)
            ItemGrpCode = tmpIteminfo.UnderGrp
            tmpConfigMisc3 = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
            ' A group with ParameterConfigType 0 loads the configuration for code -1 instead of
            ' its own.
            If tmpConfigMisc3.ParameterConfigType = 0 Then
                ItemGrpCode = -1
            Else
            End If
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            ' Only the first ConfigParam.SrNo slots are filled; the remaining tmpSetiing entries
            ' stay Nothing and are passed to KP_StringValue as they are.
            For cnt1 = 0 To ConfigParam.SrNo - 1
                ' A predefined slot, one with Predefine flag 1 on an item with ParameterDet,
                ' stores "@#@#@#" followed by the code looked up from the displayed name. Any
                ' other slot stores the cell text itself.
                If cnt1 = 0 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine1 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para1).Value, 1, 0, ItemGrpCode)
                ElseIf cnt1 = 1 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine2 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para2).Value, 2, 0, ItemGrpCode)
                ElseIf cnt1 = 2 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine3 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para3).Value, 3, 0, ItemGrpCode)
                ElseIf cnt1 = 3 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine4 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para4).Value, 4, 0, ItemGrpCode)
                ElseIf cnt1 = 4 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine5 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para5).Value, 5, 0, ItemGrpCode)
                Else
                    If cnt1 = 0 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para1).Value
                    ElseIf cnt1 = 1 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para2).Value
                    ElseIf cnt1 = 2 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para3).Value
                    ElseIf cnt1 = 3 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para4).Value
                    ElseIf cnt1 = 4 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para5).Value
                    End If
                End If
            Next
            ''''''''''''''''''''''''''''''''''''''''''''
            Galaxy.Add(New Galaxy("Para1", KP_StringValue(tmpSetiing(0))))
            Galaxy.Add(New Galaxy("Para2", KP_StringValue(tmpSetiing(1))))
            Galaxy.Add(New Galaxy("Para3", KP_StringValue(tmpSetiing(2))))
            Galaxy.Add(New Galaxy("Para4", KP_StringValue(tmpSetiing(3))))
            Galaxy.Add(New Galaxy("Para5", KP_StringValue(tmpSetiing(4))))



            tmpQry = ""



            tmpQry = ""
            ' Builds "INSERT INTO vchjobdetails (names) values (values)" in list order, so each
            ' name lines up with the value at the same index; e.g. three entries give (a,b,c)
            ' values (x,y,z).
            tmpQry &= " INSERT INTO vchjobdetails ("
            For i = 0 To Galaxy.Count - 1
                Dim tmpGlaxy1 As Galaxy
                tmpGlaxy1 = Galaxy(i)
                If i > 0 Then tmpQry &= ","
                tmpQry &= tmpGlaxy1.ColumnName
                tmpGlaxy1 = Nothing
            Next
            tmpQry &= ") values ( "
            For i = 0 To Galaxy.Count - 1
                Dim tmpGlaxy1 As Galaxy
                tmpGlaxy1 = Galaxy(i)
                If i > 0 Then tmpQry &= ","
                tmpQry &= tmpGlaxy1.ColumnValue
                tmpGlaxy1 = Nothing
            Next
            tmpQry &= " )"
            Call C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)


        Next


        ' This deletes only method 1 rows with RecType 801 (803 for Vchtype 4) for this FormID and
        ' item before the second pass re-inserts them.
        Call C_EQ.RunTmpSqlQueryExecute("Delete from  VchJobDetails where  FormID = '" & _
            Replace(FormID, "'", "''") & "' and  RecType = " & IIf(Vchtype = 4, 803, 801) & " and method = 1 and mastercode1 =  " & _
            ItemMasterCode & "  ", 1)


        ''''''Inser Itemwise Details
        For Col = 0 To KpGridW1.Grid.Rows.Count - 1
            ' The first blank JobID ends the whole method. Only Exit Sub follows the loop, so this
            ' has the same effect as Exit For.
            If KpGridW1.Grid.Rows(Col).Cells(GrdTag_JobID).Value = Nothing Then Exit Sub
            Galaxy = New List(Of Galaxy)
            Galaxy.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
            Galaxy.Add(New Galaxy("VchCode", KP_LongValue(Vchcode)))
            Galaxy.Add(New Galaxy("VchType", Vchtype))
            Galaxy.Add(New Galaxy("VchNo", KP_StringValue(VchNo)))
            Galaxy.Add(New Galaxy("MasterCode", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MasterCode).Value)))
            Galaxy.Add(New Galaxy("ItemSrNo", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_ItemSrno).Value)))
            Galaxy.Add(New Galaxy("JobID", KP_StringValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_JobID).Value)))
            Galaxy.Add(New Galaxy("SrNo", Col + 1))
            ' Method 1 copies keep the grid quantities positive; multiplying by 1 passes the cell
            ' value through unchanged before KP_DoubleValue.
            Galaxy.Add(New Galaxy("Method", 1))
            Galaxy.Add(New Galaxy("DueDated", "#" & Format(CDate(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
            Galaxy.Add(New Galaxy("ProcessID", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_ProcessID).Value)))
            Galaxy.Add(New Galaxy("Refcode", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_RefCode).Value)))
            Galaxy.Add(New Galaxy("MasterCode1", ItemMasterCode))
            Galaxy.Add(New Galaxy("MasterCode2", PartyCode))
            Galaxy.Add(New Galaxy("MasterCode3", 0))
            Galaxy.Add(New Galaxy("v1", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainQty).Value * (1), 0)))
            Galaxy.Add(New Galaxy("v2", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainUnit).Value)))
            Galaxy.Add(New Galaxy("v3", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainQty).Value * (1), 0)))
            Galaxy.Add(New Galaxy("v4", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainUnit).Value)))
            Galaxy.Add(New Galaxy("v5", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainPrice).Value * (1), 0)))
            Galaxy.Add(New Galaxy("v6", 1))
            Galaxy.Add(New Galaxy("v7", 0))
            Galaxy.Add(New Galaxy("v8", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltQty).Value * (1), 0)))
            Galaxy.Add(New Galaxy("v9", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltUnit).Value)))
            Galaxy.Add(New Galaxy("v10", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltPrice).Value * (1), 0)))
            Galaxy.Add(New Galaxy("v11", 1))
            Galaxy.Add(New Galaxy("v12", 0))
            Galaxy.Add(New Galaxy("v13", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubQty).Value * (1), 0)))
            Galaxy.Add(New Galaxy("v14", KP_LongValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubUnit).Value)))
            Galaxy.Add(New Galaxy("v15", 0))
            Galaxy.Add(New Galaxy("v16", 0))
            Galaxy.Add(New Galaxy("v17", 0))
            Galaxy.Add(New Galaxy("v18", 0))
            Galaxy.Add(New Galaxy("v19", KP_DoubleValue(KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubPrice).Value * (1), 0)))
            Galaxy.Add(New Galaxy("v20", 0))
            Galaxy.Add(New Galaxy("Remarks", KP_StringValue("")))
            ' RecType is added only for Vchtype 11 (801) or Vchtype 4 (803); for any other Vchtype
            ' the row is inserted without a RecType column.
            If Vchtype = 11 Then
                Galaxy.Add(New Galaxy("RecType", 801))
            End If
            If Vchtype = 4 Then
                Galaxy.Add(New Galaxy("RecType", 803))
            End If

            Dim tmpSetiing(5) As String
            Dim cnt1 As Integer


            ''''''''''''''''''''''''''''''''''''
            Dim tmpIteminfo As GALRAZO.NewMasterService.udtMasterItem
            Dim tmpConfigMisc3 As MasterStuctures.udtMasterItemGrp

            ' Same per-row parameter encoding as the method 2 pass, so both copies of a row get
            ' identical Para1 to Para5.
            tmpIteminfo = GALRAZO.NewMasterService.LoadItemInfo_Vch(ItemMasterCode)
            ItemGrpCode = tmpIteminfo.UnderGrp
            tmpConfigMisc3 = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
            If tmpConfigMisc3.ParameterConfigType = 0 Then
                ItemGrpCode = -1
            Else
            End If
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For cnt1 = 0 To ConfigParam.SrNo - 1
                If cnt1 = 0 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine1 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para1).Value, 1, 0, ItemGrpCode)
                ElseIf cnt1 = 1 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine2 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para2).Value, 2, 0, ItemGrpCode)
                ElseIf cnt1 = 2 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine3 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para3).Value, 3, 0, ItemGrpCode)
                ElseIf cnt1 = 3 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine4 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para4).Value, 4, 0, ItemGrpCode)
                ElseIf cnt1 = 4 And tmpIteminfo.ParameterDet = True And ConfigParam.Predefine5 = 1 Then
                    tmpSetiing(cnt1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para5).Value, 5, 0, ItemGrpCode)
                Else
                    If cnt1 = 0 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para1).Value
                    ElseIf cnt1 = 1 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para2).Value
                    ElseIf cnt1 = 2 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para3).Value
                    ElseIf cnt1 = 3 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para4).Value
                    ElseIf cnt1 = 4 Then
                        tmpSetiing(cnt1) = KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para5).Value
                    End If
                End If
            Next
            ''''''''''''''''''''''''''''''''''''''''''''
            Galaxy.Add(New Galaxy("Para1", KP_StringValue(tmpSetiing(0))))
            Galaxy.Add(New Galaxy("Para2", KP_StringValue(tmpSetiing(1))))
            Galaxy.Add(New Galaxy("Para3", KP_StringValue(tmpSetiing(2))))
            Galaxy.Add(New Galaxy("Para4", KP_StringValue(tmpSetiing(3))))
            Galaxy.Add(New Galaxy("Para5", KP_StringValue(tmpSetiing(4))))

            tmpQry = ""

            tmpQry = ""
            tmpQry &= " INSERT INTO vchjobdetails ("
            For i = 0 To Galaxy.Count - 1
                Dim tmpGlaxy1 As Galaxy
                tmpGlaxy1 = Galaxy(i)
                If i > 0 Then tmpQry &= ","
                tmpQry &= tmpGlaxy1.ColumnName
                tmpGlaxy1 = Nothing
            Next
            tmpQry &= ") values ( "
            For i = 0 To Galaxy.Count - 1
                Dim tmpGlaxy1 As Galaxy
                tmpGlaxy1 = Galaxy(i)
                If i > 0 Then tmpQry &= ","
                tmpQry &= tmpGlaxy1.ColumnValue
                tmpGlaxy1 = Nothing
            Next
            tmpQry &= " )"
            Call C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)


        Next

        Exit Sub
errHand:
        ' Re-raises with the original number, source and description, so the message cmdSave_Click
        ' shows is the failing call's own text.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Validates the allocation and, if every check passes, rewrites the table rows and closes with
    ''' CompInfo.YesNoClick = 1. Each failed check shows frmMsgOk, sets YesNoClick to 0, returns
    ''' focus to the grid and leaves the form open.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Dim tmpRec As ADODB.Recordset
        Dim tmpstr As String
        Dim i As Integer

        ' Compares only the current row's JobID with the rows above it; e.g. with the cursor on
        ' row 3, rows 2, 1 and 0 are checked and rows below are not.
        For i = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobID).Value = KpGridW1.Grid.Rows(i).Cells(GrdTag_JobID).Value Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = "Duplicate Ref No"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                KpGridW1.Focus()
                Exit Sub
            End If
        Next
        tmpRec = New ADODB.Recordset
        tmpRec.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        '''''''''''Checking 1 Start Excess Qty Not Allowed''''''''''''''''

        tmpRec = C_EQ.RunTmpSqlQueryReturn("SELECT refcode , sum(MainQty) as MQty, sum(AltQty) as AQty, " & _
                                           "sum(SubQty) as SQty from vchitemref where  FormID = '" & Replace(FormID, "'", "''") & "' and  method = 2  group by refcode ", 1)

        ' Sums the method 2 quantities per refcode from vchitemref for this FormID and checks each
        ' reference: CheckVchAdjQty_Excess against Vchcode and Dated, then CheckVchAdjRefMC_Match
        ' against PartyCode and MCCode. The first check that returns True stops the save with
        ' MsgRefInformation as the message.
        Do While tmpRec.EOF = False
            If MasterStuctures.CheckVchAdjQty_Excess(MsgRefInformation, tmpRec.Fields("MQty").Value, _
                                                        tmpRec.Fields("AQty").Value, _
                                                        tmpRec.Fields("SQty").Value, _
                                                        Vchcode, _
                                                        Trim(tmpRec.Fields("refcode").Value), _
                                                        Dated) = True Then
                ' The recordset is closed before the message, so the early exit does not leave it
                ' open.
                tmpRec.Close()
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                ' The reference editor is hidden so that focus can return to the grid.
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If
            If MasterStuctures.CheckVchAdjRefMC_Match(MsgRefInformation, PartyCode, MCCode, _
            Vchcode, Trim(tmpRec.Fields("refcode").Value)) = True Then
                tmpRec.Close()
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If
            tmpRec.MoveNext()
        Loop
        tmpRec.Close()

        ' Compares the public MainQty with tmpItemMainQty, not with the grid total in lblMainQty;
        ' e.g. MainQty 100 with tmpItemMainQty 90 blocks the save.
        If MainQty <> tmpItemMainQty Then
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Total Main Quantity is not equal to the quantity adjusted. "
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End If

        ' Errors raised from InsertGridMCChanges land here; the dialog shows the error text and
        ' the form stays open.
        Try
            InsertGridMCChanges()
        Catch ex As Exception
            CompInfo.YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = ex.Message
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            KpGridW1.Focus()
            Exit Sub
        End Try
        ' 1 tells the caller the allocation was saved.
        CompInfo.YesNoClick = 1
        Me.Close()

    End Sub

    ''' <summary>
    ''' Escape cancels with YesNoClick 0; Alt+S or F2 runs the same path as the Save button.
    ''' </summary>
    Private Sub FrmDelevryNoteRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            CompInfo.YesNoClick = 0
            Me.Close()
            Exit Sub
        End If
        If (e.KeyCode = Keys.S And e.Alt = True) Or (e.KeyCode = Keys.F2) Then
            Call cmdSave_Click(sender, e)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Builds the grid layout from the item's parameter configuration, sizes the form to the
    ''' visible columns, loads the saved rows and shows the totals. The columns must exist before
    ''' LoadGridBinModify writes cells, and the total labels are positioned from the current row's
    ''' cell rectangles.
    ''' </summary>
    Private Sub FrmDelevryNoteRef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' 23 columns, indexes 0 to 22, matching the GrdTag_ fields.
        KpGridW1.Grid.ColumnCount = 23
        KpGridW1.Grid.Columns(GrdTag_JobID).Name = "Job ID."
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"
        KpGridW1.Grid.Columns(GrdTag_AltQty).Name = "Alt Qty"
        KpGridW1.Grid.Columns(GrdTag_SubQty).Name = "Sub Qty"
        KpGridW1.Grid.Columns(GrdTag_Date).Name = "Due Date"
        KpGridW1.Grid.Columns(GrdTag_MasterCode).Name = "GrdTag_MasterCode"
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Name = "GrdTag_ItemSrno"
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Name = "GrdTag_ItemCode"
        KpGridW1.Grid.Columns(GrdTag_ProcessID).Name = "GrdTag_ProcessID"
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Name = "GrdTag_MainUnit"
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Name = "GrdTag_AltUnit"
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Name = "GrdTag_SubUnit"
        KpGridW1.Grid.Columns(GrdTag_RefCode).Name = "GrdTag_RefCode"
        KpGridW1.Grid.Columns(GrdTag_RecType).Name = "GrdTag_RecType"
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Name = "GrdTag_MainPrice"
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Name = "GrdTag_AltPrice"
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Name = "GrdTag_SubPrice"

        ' Parameter and price columns start hidden; the parameter columns in use are shown again
        ' below.
        KpGridW1.Grid.Columns(GrdTag_RecType).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Para5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltPrice).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubPrice).Visible = False

        Dim tmpIteminfo As GALRAZO.NewMasterService.udtMasterItem
        Dim tmpConfigMisc3 As MasterStuctures.udtMasterItemGrp

        ' Loads the item with a longer argument list than InsertGridMCChanges uses; only UnderGrp
        ' and ParameterDet are read here.
        tmpIteminfo = GALRAZO.NewMasterService.LoadItemInfo_Vch(ItemMasterCode, "", False, 0, 9, Date.MinValue, 0, False, 0, False, False, 201, "", "", "", 1)
        tmpConfigMisc3 = MasterStuctures.LoadItemGrpMaster(tmpIteminfo.UnderGrp)
        ItemGrpCode = tmpIteminfo.UnderGrp
        Dim cnt As Integer

        If tmpConfigMisc3.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else

        End If
        ' With ParameterConfigType 0, the configuration is loaded for -1, and the parameter picker
        ' is given -1 as its group code as well.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        ConfigNoOfParaDefine = ConfigParam.SrNo
        If tmpConfigMisc3.ParameterConfigType = 1 Then ItemNoOfParaDefine = ConfigParam.SrNo

        ' When the item carries parameters, the first ConfigParam.SrNo parameter columns are shown
        ' and renamed to the configured captions; e.g. SrNo 2 shows only Para1 and Para2.
        If tmpIteminfo.ParameterDet = True Then
            For cnt = 0 To ConfigParam.SrNo - 1
                KpGridW1.Grid.Columns(GrdTag_Para1 + cnt).Visible = True
                If cnt = 0 Then
                    KpGridW1.Grid.Columns(GrdTag_Para1 + cnt).Name = ConfigParam.ParaCaption1
                    tmpParaSetting(cnt) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
                End If
                If cnt = 1 Then
                    KpGridW1.Grid.Columns(GrdTag_Para1 + cnt).Name = ConfigParam.ParaCaption2
                    tmpParaSetting(cnt) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
                End If
                If cnt = 2 Then
                    KpGridW1.Grid.Columns(GrdTag_Para1 + cnt).Name = ConfigParam.ParaCaption3
                    tmpParaSetting(cnt) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
                End If
                If cnt = 3 Then
                    KpGridW1.Grid.Columns(GrdTag_Para1 + cnt).Name = ConfigParam.ParaCaption4
                    tmpParaSetting(cnt) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
                End If
                If cnt = 4 Then
                    KpGridW1.Grid.Columns(GrdTag_Para1 + cnt).Name = ConfigParam.ParaCaption5
                    tmpParaSetting(cnt) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
                End If


            Next


        End If
        ''''''''
        KpGridW1.Grid.Columns(GrdTag_JobID).Width = 100
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_AltQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_SubQty).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Date).Width = 100
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Width = 100
        KpGridW1.Grid.Columns(GrdTag_Srno).Width = 100

        ' Quantities are right-aligned, and the text columns JobID and due date are left-aligned.
        KpGridW1.Grid.Columns(GrdTag_JobID).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_AltQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_SubQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        KpGridW1.Grid.Columns(GrdTag_Date).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' JobID, the quantities and the due date are the visible editing columns; the key, code
        ' and unit columns stay hidden but are still saved.
        KpGridW1.Grid.Columns(GrdTag_JobID).Visible = True
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        KpGridW1.Grid.Columns(GrdTag_Date).Visible = True
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Srno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MasterCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ProcessID).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_AltUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_SubUnit).Visible = False
        KpGridW1.Grid.Columns(GrdTag_RefCode).Visible = False
        KpGridW1.Grid.Columns(GrdTag_ItemSrno).Visible = False

        Dim row As DataGridViewRow
        Dim tmpcnt As Integer
        ' Numbers the row headers 1, 2, 3… from each row's index.
        For Each row In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        ' The Alt and Sub columns appear only when their unit differs from the one before; e.g.
        ' Main equal to Alt hides the Alt column and its total label.
        If MainUnit <> AltUnit Then
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_AltQty).Visible = False
            lblAltQty.Visible = False
        End If
        If AltUnit <> SubUnit Then
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = True
        Else
            KpGridW1.Grid.Columns(GrdTag_SubQty).Visible = False
            lblSubQty.Visible = False
        End If

        Dim tmpWidth As Long
        tmpWidth = 0
        ' Sums the visible column widths to size the grid; e.g. five visible columns of 100 give a
        ' grid 580 wide and a form 650 wide.
        For tmpcnt = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(tmpcnt).Visible = True Then
                tmpWidth = tmpWidth + KpGridW1.Grid.Columns(tmpcnt).Width
            End If
        Next
        KpGridW1.Width = tmpWidth + 80
        lblTitle.Width = KpGridW1.Width
        lblItem.Width = KpGridW1.Width
        lblOpnStk.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width

        Me.Width = KpGridW1.Width + 70
        cmdSave.Left = Me.Width / 2
        lblClose.Left = Me.Width - lblClose.Width
        ' Places Save just left of the form's middle and Quit 98 pixels to its right; this
        ' overwrites the earlier assignment to cmdSave.Left.
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        cmdQuit.Left = cmdSave.Left + 98

        lblClose.Left = Me.Width - lblClose.Width
        ' Aligns each total label under its column using the current row's cell rectangle, so the
        ' grid needs a current row at this point.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblAltQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblAltQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_AltQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        lblSubQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblSubQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_SubQty, KpGridW1.Grid.CurrentRow.Index, False).Width

        ' Saved rows are loaded after the layout; MainQty and its partners are then made positive
        ' to match the positive grid quantities.
        LoadGridBinModify()
        If MainQty < 0 Then
            MainQty = MainQty * (-1)
            AltQty = AltQty * (-1)
            SubQty = SubQty * (-1)
        End If
        RecalculateGrid()
    End Sub

    ''' <summary>
    ''' Commits the numeric overlay editor to the current quantity cell on Enter; Escape and other
    ''' keys are left to the editor.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        Else
            Dim i As Integer
            Dim ty As Integer
            ty = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Finds the next visible column to the right. If one exists, i and ty both hold its
            ' index; if none does, i ends at ColumnCount and ty keeps the current column. Every
            ' editor handler repeats this scan.
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    ty = i
                    Exit For
                End If
            Next


            If e.KeyCode = Keys.Enter Then
                ' Zero or non-numeric text, for which Val gives 0, is stored as 0.00.
                If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
                ' Each quantity column is formatted with its own decimal setting from
                ' ConfInventoryVij.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                    KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
                    KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
                    KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                End If

                ' Every Enter on a quantity cell rewrites this row's vchjobdetails row through
                ' UpdateRowSetting before the totals are recalculated.
                UpdateRowSetting(KpGridW1.Grid.CurrentRow.Index)
                ' The key is marked handled and suppressed so it goes no further, and
                ' CompInfo.EnterKey_NotValid is set, as in the other editors.
                e.Handled = True
                e.SuppressKeyPress = True
                CompInfo.EnterKey_NotValid = True
                ' With 23 columns, ty never exceeds 22, so this test is true exactly when a later
                ' visible column exists. In that case the cursor moves right to it; otherwise it
                ' goes to column 0 of the next row.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ty And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or ty > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
                txtNumber.Visible = False
                ' Totals are refreshed after the editor is hidden, since UpdateRowSetting has just
                ' rewritten the row.
                RecalculateGrid()
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the date editor's text into the current cell on Enter without checking it; the save
    ''' paths parse it later with CDate.
    ''' </summary>
    Private Sub txtDate_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.Text_KeyDown
        Dim i As Integer
        Dim ty As Integer
        ty = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ty = i
                Exit For
            End If
        Next


        If e.KeyCode = Keys.Enter Then
            CompInfo.EnterKey_NotValid = True
            txtDate.Visible = False
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtDate.TextBox1.Text
            txtDate.Visible = False
            KpGridW1.Focus()
            Application.DoEvents()
            ' Moves right when a later visible column exists. When none does, the inner test is
            ' true, because the column index is never 85 in a 23-column grid, so the cursor stays
            ' on the cell.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ty And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ty > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = ty And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any cell gaining focus hides the reference picker, its list and the date editor, so no
    ''' overlay is left over another cell.
    ''' </summary>
    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus
        txtRefList.Visible = False
        RefList.Visible = False
        txtDate.Visible = False
    End Sub

    ''' <summary>
    ''' Incremental search. A typed character is accepted only when RefList has an entry starting
    ''' with the current text plus that character, and that entry becomes selected.
    ''' </summary>
    Private Sub txtRefList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRefList.KeyPress
        If Asc(e.KeyChar) = 13 Then
        Else
            ' With the caret at the start, typing replaces the whole text.
            If txtRefList.SelectionStart = 0 Then
                Me.txtRefList.Text = ("")
            End If
            If e.KeyChar <> ChrW(Keys.Back) Then
                Me.RefList.SelectedIndex = Me.RefList.FindString(Me.txtRefList.Text & e.KeyChar)
                If Me.RefList.SelectedIndex = -1 Then
                    ' When nothing matches, the character is blanked so the text does not grow.
                    e.KeyChar = ""
                End If
            Else
                ' Backspace searches again with the text as it stands before the deletion is
                ' applied.
                Me.RefList.SelectedIndex = Me.RefList.FindString(Me.txtRefList.Text)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Removes the current row's record from MatIssRecRef and closes the SrNo gap after it,
    ''' comparing SrNo with the 0-based CurrentRow.Index. E.g. index 2 deletes the method 2 record
    ''' with SrNo 2, then records with SrNo 3 and 4 become 2 and 3 whatever their method. The grid
    ''' row itself is not removed here.
    ''' </summary>
    Private Sub KpGridW1_Row_DeleteRow(ByVal sender As Object) Handles KpGridW1.Row_DeleteRow
        Dim tmpRec As ADODB.Recordset
        tmpRec = New ADODB.Recordset
        Call C_EQ.RunTmpSqlQueryExecute("Delete from  MatIssRecRef  where  FormID = '" & _
                    Replace(FormID, "'", "''") & "' and  method = 2 and SrNo = " & _
                    KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)

        Call C_EQ.RunTmpSqlQueryReturn("UPDATE MatIssRecRef SET  SrNo = SrNo -1 where  FormID = '" & _
                           Replace(FormID, "'", "''") & "' and  SrNo > " & _
                           KpGridW1.Grid.CurrentRow.Index & " and itemcode = " & ItemMasterCode, 1)
    End Sub

    ''' <summary>
    ''' Key handler for the grid itself. F9 deletes the current row's stored record and refreshes
    ''' the totals, Escape is swallowed, and Enter either opens the reference picker on a blank
    ''' JobID cell or moves to the next visible column.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        If e.KeyCode = Keys.F9 Then Call KpGridW1_Row_DeleteRow(sender)
        If e.KeyCode = Keys.F9 Then Call RecalculateGrid() : Exit Sub
        If e.KeyCode = Keys.Escape Then e.Handled = True

        If e.KeyCode = Keys.Enter And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobID).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_JobID Then
            ' RefList is refilled for the item each time. txtRefList is then placed over the JobID
            ' cell, with the list just below it and as wide as the grid.
            LoadMIRECRef(RefList, ItemMasterCode)
            txtRefList.Text = ""
            txtRefList.SelectionStart = 1
            txtRefList.Visible = True
            txtRefList.Size = KpGridW1.Grid.CurrentCell.Size
            txtRefList.Left() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Focus()
            RefList.Left = KpGridW1.Left
            RefList.Top() = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width() = KpGridW1.Width
        Else
            Dim i As Integer
            Dim ty As Integer
            ty = KpGridW1.Grid.CurrentCell.ColumnIndex
            For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                    ty = i
                    Exit For
                End If
            Next

            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_JobID).Value = "" And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_JobID Then
                    CompInfo.YesNoClick = 0

                    frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                    Application.DoEvents()
                    frmMsgOk.lblTitle.Text = "Invalid Data !"
                    frmMsgOk.lblMsg.Text = "Blank Ref No. is not Allowed."
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    KpGridW1.Focus()
                    Exit Sub
                End If

                ' When a later visible column exists, the cursor moves to it; otherwise it goes to
                ' the next row's JobID cell.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ty And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75) Or ty > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)

                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_JobID)
                    ' If that next row is empty and the totals label equals MainQty, the full
                    ' quantity is allocated and focus jumps to Save.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value = Nothing And lblMainQty.Text = MainQty Then
                        cmdSave.Focus()
                    End If
                End If
            End If
            e.Handled = True
        End If



    End Sub

    ''' <summary>
    ''' Commits the text editor to the current cell on Enter. On a row with no main quantity yet, it
    ''' fills the three quantities with what is left to allocate; e.g. MainQty 100 with 60 already
    ''' totalled in lblMainQty gives 40.
    ''' </summary>
    Private Sub txtName_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.Text_KeyDown
        If e.KeyCode = Keys.Escape Then

        Else
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                e.Handled = True
                CompInfo.EnterKey_NotValid = True
                Dim i As Integer
                Dim ty As Integer
                ty = KpGridW1.Grid.CurrentCell.ColumnIndex
                For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        ty = i
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell.Value = txtName.TextBox1.Text
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)

                End If

                ' Moves right when possible. At the row's last visible column, focus goes to Save
                ' on the last grid row and back to the grid otherwise.
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ty And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ty > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()
                Else
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        KpGridW1.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The editor is hidden as soon as it loses focus, so an abandoned edit leaves the cell
    ''' unchanged.
    ''' </summary>
    Private Sub txtName_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Text_LostFocus
        txtName.Visible = False
    End Sub

    ''' <summary>
    ''' Works like the text editor's Enter, with three differences: a new row also gets Dated as its
    ''' due date, the totals are refreshed, and at the row end the cursor moves to the first visible
    ''' column of the next row.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then

        Else

            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                e.Handled = True
                CompInfo.EnterKey_NotValid = True
                Dim i As Integer
                Dim ty As Integer
                ty = KpGridW1.Grid.CurrentCell.ColumnIndex
                For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                        ty = i
                        Exit For
                    End If
                Next
                KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_AltQty).Value = KPQuantityFormat(AltQty - lblAltQty.Text, GlobalConstant.ConfInventoryVij.AltQtyDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_SubQty).Value = KPQuantityFormat(SubQty - lblSubQty.Text, GlobalConstant.ConfInventoryVij.SubUnitDecimal)
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Date).Value = Format(Dated, "dd-MM-yyyy")
                End If
                RecalculateGrid()
                If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ty And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ty > 85 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                    KpGridW1.Focus()
                Else
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                        cmdSave.Focus()
                    Else
                        ' Scans from column 0 for the first visible column; Load makes JobID
                        ' visible, so ty becomes 0.
                        For i = 0 To KpGridW1.Grid.ColumnCount - 1
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                                ty = i
                                Exit For
                            End If
                        Next
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ty)
                        KpGridW1.Focus()
                    End If

                End If

            End If

        End If
    End Sub

    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        ' Hidden on losing focus, like the text editor.
        txtParaOpen.Visible = False
    End Sub

    ''' <summary>
    ''' Typing a character in a cell opens the overlay editor for that column, with the character as
    ''' its first text: the reference picker for JobID, txtNumber for the three quantity columns and
    ''' txtDate for the due date. Keys in other columns are ignored.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_JobID Then
            LoadMIRECRef(RefList, ItemMasterCode)
            txtRefList.SelectionStart = 1
            txtRefList.Left() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtRefList.Top() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtRefList.Width() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtRefList.Visible() = True
            txtRefList.Focus()
            ' The typed key becomes the search text, but RefList is not searched for it until the
            ' next key reaches txtRefList_KeyPress.
            txtRefList.Text = e.KeyChar
            txtRefList.SelectionStart = 1
            RefList.Left = KpGridW1.Left
            RefList.Top() = txtRefList.Top + txtRefList.Height + 5
            RefList.Visible = True
            RefList.Width() = KpGridW1.Width
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible() = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_AltQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible() = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_SubQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible() = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Date Then
            ' The cell value is loaded and then replaced by the typed key a few lines below, so
            ' the editor starts with that key only.
            txtDate.TextBox1.Text = KpGridW1.Grid.CurrentCell.Value
            txtDate.TextBox1.SelectionStart = 1
            txtDate.Left() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtDate.Top() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtDate.Width() = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtDate.Visible() = True
            txtDate.Focus()
            txtDate.TextBox1.Text = e.KeyChar
            txtDate.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        Else
        End If
    End Sub

    ''' <summary>
    ''' Asks for confirmation. A reply of 1 or 27 closes the form with YesNoClick reset to 0, so the
    ''' caller treats it as not saved.
    ''' </summary>
    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        CompInfo.YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
        frmMsgYesNo.lblTitle.Text = "Quit"
        frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If CompInfo.YesNoClick = 1 Or CompInfo.YesNoClick = 27 Then
            CompInfo.YesNoClick = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Closes without touching CompInfo.YesNoClick, so the caller sees whatever value the flag
    ''' already holds.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Commits a typed reference on Enter after two checks: it must differ from column 0 of every
    ''' row above, and CheckMIRec_RefDuplicate for the party, item and voucher must return False.
    ''' </summary>
    Private Sub txtReference_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReference.Text_KeyDown
        Dim j As Integer
        Dim i As Integer
        Dim ty As Integer
        ty = KpGridW1.Grid.CurrentCell.ColumnIndex
        For i = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i).Visible = True Then
                ty = i
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Enter Then
            For j = KpGridW1.Grid.CurrentCell.RowIndex - 1 To 0 Step -1
                If txtReference.TextBox1.Text = KpGridW1.Grid.Rows(j).Cells(0).Value Then
                    CompInfo.YesNoClick = 0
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
            ' On a duplicate, the message comes from MsgRefInformation, and the editor is hidden
            ' instead of refocused.
            If MasterStuctures.CheckMIRec_RefDuplicate(MsgRefInformation, PartyCode, ItemMasterCode, Trim(txtReference.TextBox1.Text), Vchcode, 0) = True Then
                CompInfo.YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                Application.DoEvents()
                frmMsgOk.lblTitle.Text = "Invalid Data !"
                frmMsgOk.lblMsg.Text = MsgRefInformation
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                txtReference.Visible = False
                KpGridW1.Focus()
                Exit Sub
            End If


            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex)
            KpGridW1.Grid.CurrentCell.Value = txtReference.TextBox1.Text
            txtReference.Visible = False
            KpGridW1.Focus()
            txtReference.TextBox1.Text = ""
            Application.DoEvents()
            ' Same movement rule as the date editor: move right if possible, otherwise stay on the
            ' cell; the totals are refreshed afterwards.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> ty And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85) Or ty > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(i)
                KpGridW1.Focus()
            Else
                If KpGridW1.Grid.CurrentCell.ColumnIndex = ty And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Then
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(0)
                    KpGridW1.Focus()
                End If
            End If
            RecalculateGrid()
        End If


    End Sub
    ''' <summary>
    ''' Replaces the method 2 row for the given grid row, with the quantities negated and v2, v4, v9
    ''' and v14 fixed at 1. ItemSrNo and SrNo are GridRowIndex + 1, so they are 1-based. Refcode,
    ''' quantities and RecType go in straight from the cells, not through the KP_ value wrappers.
    ''' </summary>
    Private Sub UpdateRowSetting(ByVal GridRowIndex As Integer)
        Dim Galaxy As List(Of Galaxy)
        Dim tmpRec As ADODB.Recordset
        Dim tmpQry As String
        Dim i As Integer
        tmpRec = New ADODB.Recordset
        tmpRec = C_EQ.RunTmpSqlQueryReturn("Select * from vchjobdetails where  FormID = '" & _
                                       Replace(FormID, "'", "''") & "' and  method = 2 and srno = " & _
                                       (GridRowIndex + 1) & " and Mastercode  = " & _
                                       ItemMasterCode, 1)
        ' The old row is deleted only when the lookup finds one, so after the insert below exactly
        ' one row remains for this SrNo and item.
        If Not tmpRec.EOF Then
            Call C_EQ.RunTmpSqlQueryExecute("Delete from vchjobdetails where  FormID = '" & _
                                       Replace(FormID, "'", "''") & "' and  method = 2 and srno = " & _
                                       (GridRowIndex + 1) & " and Mastercode  = " & _
                                       ItemMasterCode, 1)
        End If
        tmpRec.Close()

        tmpQry = ""
        Galaxy = New List(Of Galaxy)
        ' Only these columns are written. VchCode, VchNo, ProcessID, MasterCode2 and the prices
        ' stay out until InsertGridMCChanges rewrites all method 2 rows at save. MasterCode and
        ' MasterCode1 both get ItemMasterCode here.
        Galaxy.Add(New Galaxy("FormID ", KP_StringValue(FormID)))
        Galaxy.Add(New Galaxy("MasterCode", ItemMasterCode))
        Galaxy.Add(New Galaxy("MasterCode1", ItemMasterCode))
        Galaxy.Add(New Galaxy("ItemSrNo", KP_LongValue(GridRowIndex + 1)))
        Galaxy.Add(New Galaxy("JobID", KP_StringValue(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_JobID).Value)))
        Galaxy.Add(New Galaxy("SrNo", GridRowIndex + 1))
        Galaxy.Add(New Galaxy("Method", 2))
        ' As in the save passes, CDate must be able to parse the cell's date text or the call
        ' raises.
        Galaxy.Add(New Galaxy("DueDated", "#" & Format(CDate(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_Date).Value), "dd-MMM-yyyy") & "#"))
        Galaxy.Add(New Galaxy("Refcode", KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RefCode).Value))
        Galaxy.Add(New Galaxy("v1", KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * (-1)))
        Galaxy.Add(New Galaxy("v2", 1))
        Galaxy.Add(New Galaxy("v3", KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value * (-1)))
        Galaxy.Add(New Galaxy("v4", 1))
        Galaxy.Add(New Galaxy("v6", 1))
        Galaxy.Add(New Galaxy("v8", KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value * (-1)))
        Galaxy.Add(New Galaxy("v9", 1))
        Galaxy.Add(New Galaxy("v11", 1))
        Galaxy.Add(New Galaxy("v13", KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value * (-1)))
        Galaxy.Add(New Galaxy("v14", 1))
        Galaxy.Add(New Galaxy("v15", 0))
        Galaxy.Add(New Galaxy("v16", 0))
        Galaxy.Add(New Galaxy("v17", 0))
        Galaxy.Add(New Galaxy("v18", 0))
        Galaxy.Add(New Galaxy("Remarks", KP_StringValue("")))
        Galaxy.Add(New Galaxy("RecType", KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_RecType).Value))
        tmpQry = ""
        tmpQry = ""
        tmpQry &= " INSERT INTO vchjobdetails ("
        For i = 0 To Galaxy.Count - 1
            Dim tmpGlaxy1 As Galaxy
            tmpGlaxy1 = Galaxy(i)
            If i > 0 Then tmpQry &= ","
            tmpQry &= tmpGlaxy1.ColumnName
            tmpGlaxy1 = Nothing
        Next
        tmpQry &= ") values ( "
        For i = 0 To Galaxy.Count - 1
            Dim tmpGlaxy1 As Galaxy
            tmpGlaxy1 = Galaxy(i)
            If i > 0 Then tmpQry &= ","
            tmpQry &= tmpGlaxy1.ColumnValue
            tmpGlaxy1 = Nothing
        Next
        tmpQry &= " )"
        Call C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
        ' Recalculates the totals from the grid cells; the caller then recalculates again after
        ' moving the cursor.
        RecalculateGrid()

    End Sub

    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtReference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReference.Load

    End Sub
    ''' <summary>
    ''' Copies method 1 details for the row's RefCode into the grid, starting at rowIndex and moving
    ''' down one row per record. The lookup is not limited by FormID or item, and the quantity cells
    ''' are left as they are.
    ''' </summary>
    Private Sub SetJobIDInfo(ByVal rowIndex As Integer)
        Dim tmpRec As ADODB.Recordset
        Dim tmpstr As String
        tmpRec = New ADODB.Recordset
        ' A blank or non-numeric RefCode becomes 0 through Val and CLng.
        tmpstr = "SELECT *  FROM VchJobDetails where method = 1 and Refcode =  " & CLng(Val(KpGridW1.Grid.Rows(rowIndex).Cells(GrdTag_RefCode).Value)) & "  order by Refcode,SrNo "
        Dim Col As Integer
        Col = rowIndex
        ' Reads through RunSqlQueryExecute rather than the Tmp helper used elsewhere in this form.
        tmpRec = C_EQ.RunSqlQueryExecute(tmpstr)
        Do While Not tmpRec.EOF
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_RefCode).Value = tmpRec.Fields("RefCode").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_ItemSrno).Value = tmpRec.Fields("ItemSrno").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_JobID).Value = tmpRec.Fields("JobID").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_RecType).Value = tmpRec.Fields("RecType").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Date).Value = Format(tmpRec.Fields("DueDated").Value, "dd-MM-yyyy")
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_MasterCode).Value = tmpRec.Fields("MasterCode").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_ItemCode).Value = tmpRec.Fields("MasterCode1").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_ProcessID).Value = tmpRec.Fields("ProcessID").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainUnit).Value = tmpRec.Fields("v4").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltUnit).Value = tmpRec.Fields("v9").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubUnit).Value = tmpRec.Fields("v14").Value
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_MainPrice).Value = KPCurrencyFormat(tmpRec.Fields("v5").Value, 2)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_AltPrice).Value = KPCurrencyFormat(tmpRec.Fields("v11").Value, 2)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_SubPrice).Value = KPCurrencyFormat(tmpRec.Fields("v19").Value, 2)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para1).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para1").Value)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para2).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para2").Value)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para3).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para3").Value)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para4).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para4").Value)
            KpGridW1.Grid.Rows(Col).Cells(GrdTag_Para5).Value = C_MS.MasterParameterCode2Name(tmpRec.Fields("Para5").Value)
            Col = Col + 1
            tmpRec.MoveNext()
        Loop
        tmpRec.Close()
        RecalculateGrid()
    End Sub

    Private Sub txtRefList_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefList.TextChanged

    End Sub

    Private Sub txtRefList_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefList.LostFocus
        ' Leaving the reference box hides both it and its list, matching what CellGotFocus does.
        txtRefList.Visible = False
        RefList.Visible = False
    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    Private Sub FrmDelevryNoteRef_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Centres the form on the primary screen's working area once it is shown, after Load has
        ' set its width.
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Each label gets its column's total formatted with that column's decimals; the editors
        ' read these labels back as the amount already allocated.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
        lblAltQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_AltQty), ConfInventoryVij.AltQtyDecimal)
        lblSubQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_SubQty), ConfInventoryVij.SubUnitDecimal)
    End Sub
End Class

' Lets a user split one item's main quantity (MainQty) across grid rows and saves the split as
' WorkOrderProcessParameter rows. Each row carries up to five parameter values, a lot number, a
' tracking number and a quantity. A saved split is loaded back with each row's quantity rescaled
' to the current MainQty, and empty tracking numbers are built by a configured rule from the
' voucher number, the item alias and the parameter values. Typing in a cell opens an overlay
' editor over that cell; Enter writes the cell, fills an empty quantity with the remaining
' balance, recalculates the total label and moves the caret, offering Save once the total equals
' MainQty. Save checks the total, deletes and reinserts the grid's rows, then asks whether to
' apply the changes to the item group. The public fields (FormID, GridNo, ModifyCode, MainQty and
' the item, process, machine and bin codes) key every query and insert, so they need values before
' the load, save or copy routines run.
Imports ADODB
Imports GALRAZO.ConfigurationInfo
Imports System.Drawing.Printing
Public Class frmWorkorderBomParam
    ''' <summary>
    ''' True between a mouse press and its release on the title label; while it is set, mouse moves
    ''' over the label drag the form.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Offset of the cursor from the form's left and top edges, taken on the press, so the same
    ''' point of the form stays under the cursor during a drag.
    ''' </summary>
    Dim mousex As Integer
    Dim mousey As Integer
    ''' <summary>
    ''' Voucher number: the first part of every generated tracking number, and the tracking number
    ''' used when tracking numbers are not shown.
    ''' </summary>
    Public VchNo As String
    ''' <summary>
    ''' F4 runs PickParameterFromProcessBOM only when this is non-zero.
    ''' </summary>
    Public WORecType As Integer
    Public Master_Code As Long
    Public MultiItem As Boolean = False
    Public AdjustedSerialNumbers As String
    Dim vvalidDate As Boolean
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    Public tmpConFAU, tmpConFSU As Double
    Public tmpAltContype, tmpSubContype As String
    Public MainUnit, AltUnit, SubUnit As String
    ''' <summary>
    ''' Settings for each parameter column, indexed 0 to 4 by column index minus GrdTag_Param1. Each
    ''' entry is split on "@@@@@" into a maximum length (part 0) and a mode (part 1). Mode 1 opens
    ''' the predefined-value list and mode 0 opens free text. Both arrays have six slots, 0 to 5.
    ''' </summary>
    Dim tmpParaSetting(5), tmpParaMaster(5) As String
    ''' <summary>
    ''' Number of parameter columns that GridColumnSetting walks, counting from GrdTag_Param1.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5
    Dim ConfigMisc As MasterStuctures.udtConfigMisc
    Dim tmpPrefix As String
    Dim tmpLength As Integer
    Dim tmpStartBCN As Long
    Dim tmpAlphanumeric_Type As Boolean
    Dim tmpModeBarcodeSemi As Boolean
    ''' <summary>
    ''' Voucher code whose VchItemParameterDetails lines F4Bom_ParameterSetting reads and rewrites.
    ''' </summary>
    Public ModVchcode As Long
    ''' <summary>
    ''' Quantity being split. The grid total in lblMainQty must equal it before Save goes ahead, and
    ''' loaded rows are rescaled to it.
    ''' </summary>
    Public MainQty As Double
    Public ItemMasterCode As Long
    ''' <summary>
    ''' Group whose parameter configuration decides which columns hold predefined values; it is also
    ''' passed to the name and code lookups and to the predefined-value picker.
    ''' </summary>
    Public ItemGrpCode As Long
    Public ModifyCode As Long
    Public BinCode As Long
    ''' <summary>
    ''' FormID, GridNo and ModifyCode together select the saved rows, and InsertGridChanges deletes
    ''' by the same three values before reinserting.
    ''' </summary>
    Public FormID As String
    Public TrackingNo As String
    Public MCCode As Long
    Public ProcessCode As Long

    Public GridNo As Integer
    Public ItemName, ProcessName, MCName, BINName As String
    ''' <summary>
    ''' Reloaded for each saved row in InsertGridChanges. Its SrNo is the number of parameters the
    ''' item group uses, and Predefine1 to Predefine5 flag which columns are predefined.
    ''' </summary>
    Dim ConfigParam As udtInvParameterSetting
    ''' <summary>
    ''' Set by the error handler in InsertGridChanges; cmdSave_Click reads it right after that call
    ''' to re-enable Save and stop.
    ''' </summary>
    Dim InsertGridFailed As Boolean
    ''' <summary>
    ''' Grid column indexes. Param1 to Param5 run from 0 to 4 in order, so a column index minus
    ''' GrdTag_Param1 gives both the tmpParaSetting slot and the parameter number minus one.
    ''' </summary>
    Dim GrdTag_Param1 As Integer = 0
    Dim GrdTag_Param2 As Integer = 1
    Dim GrdTag_Param3 As Integer = 2
    Dim GrdTag_Param4 As Integer = 3
    Dim GrdTag_Param5 As Integer = 4
    Dim GrdTag_LotNo As Integer = 5
    Dim GrdTag_TrackingNo As Integer = 6
    Dim GrdTag_MainQty As Integer = 7

    ''' <summary>
    ''' Wires the form's Load event to frmProcessBomParam_Load once the designer controls exist.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmProcessBomParam_Load
    End Sub

    ''' <summary>
    ''' Starts a title-bar drag by recording where the cursor sits relative to the form; a form at
    ''' Left 100 with the cursor at X 130 gives mousex 30.
    ''' </summary>
    Private Sub lblTitle_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown


        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top


    End Sub

    ''' <summary>
    ''' While dragging, places the form so the recorded offset stays the same: with mousex 30, a
    ''' cursor at X 200 puts Left at 170.
    ''' </summary>
    Private Sub lblTitle_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove

        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If


    End Sub
    ''' <summary>
    ''' Joins the first string with each later part that is not blank after trimming, in argument
    ''' order, using a hyphen; a blank part is skipped without leaving a double hyphen. For example
    ''' ("WO12", "BOLT", "", "Red", "") gives "WO12-BOLT-Red". The first part is kept even when it
    ''' is blank, parts are appended untrimmed, and each later part must be a String rather than
    ''' Nothing because Trim is called on it.
    ''' </summary>
    Private Function MergerString(ByVal P_Str1 As String, Optional ByVal P_Str2 As String = "", Optional ByVal P_Str3 As String = "", Optional ByVal P_Str4 As String = "", Optional ByVal P_Str5 As String = "")
        If P_Str2.Trim.Length > 0 Then
            P_Str1 = P_Str1 & "-" & P_Str2
        End If
        If P_Str3.Trim.Length > 0 Then
            P_Str1 = P_Str1 & "-" & P_Str3
        End If
        If P_Str4.Trim.Length > 0 Then
            P_Str1 = P_Str1 & "-" & P_Str4
        End If
        If P_Str5.Trim.Length > 0 Then
            P_Str1 = P_Str1 & "-" & P_Str5
        End If
        Return P_Str1
    End Function
    ''' <summary>
    ''' Turns any value into text for a single-quoted SQL literal by doubling each apostrophe, so
    ''' it's becomes it''s; Nothing becomes an empty string through Convert.ToString.
    ''' </summary>
    Private Function SqlText(ByVal Value As Object) As String
        Return Convert.ToString(Value).Replace("'", "''")
    End Function
    ''' <summary>
    ''' Releasing the mouse ends the drag, so later moves over the label leave the form in place.
    ''' </summary>
    Private Sub lblTitle_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp

        drag = False

    End Sub
    ''' <summary>
    ''' Fills grid rows from the saved ProcessBomParameter split for this FormID, GridNo and
    ''' ModifyCode, in SrNo order, one record per grid row starting at row 0. The grid must already
    ''' have a row for every record, because rows are written by index and none are added. The
    ''' subquery adds the saved V1 total to every record so that each row's share can be rescaled.
    ''' Lot numbers are not read here, so the tracking rules see whatever the lot cell already
    ''' holds.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim rs As New ADODB.Recordset
        Dim tmpQry As String
        tmpQry = "SELECT *,(select sum(V1)  FROM ProcessBomParameter where    FormID='" & FormID & "' and  GridSrNo = " & GridNo & "  and Mastercode =" & ModifyCode & ") as tmpTotalQty   FROM ProcessBomParameter  where   GridSrNo = " & GridNo & "  and     FormID='" & FormID & "' and  Mastercode =" & ModifyCode & " order by Srno "
        Dim I As Integer = 0
        rs = C_EQ.RunTmpSqlQueryReturn(tmpQry, 1)
        ' Declared once, outside the loop. A BasedOn value that matches no rule below leaves it
        ' holding the previous row's result, or Nothing on the first row.
        Dim TrackingNoForGrid As String
        While Not rs.EOF
            ' Parameter columns show names, so the stored P1 to P5 values are turned back into
            ' names by MasterParameterCode2Name.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rs.Fields("P1").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rs.Fields("P2").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rs.Fields("P3").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rs.Fields("P4").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rs.Fields("P5").Value)
            ' Rescales the saved quantity by its share of the saved total: V1 30 out of a total of
            ' 120 with MainQty 40 gives 0.25 x 40 = 10, formatted to QtyDecimal places. When the
            ' saved total is not zero, the rows sum to MainQty up to rounding, whatever the old
            ' total was.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat((rs.Fields("V1").Value / rs.Fields("tmpTotalQty").Value) * MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)

            ' A tracking number is generated only when tracking numbers are shown and the cell is
            ' still empty. The late-bound = Nothing test is also true for an empty string, so a
            ' blank cell is refilled too.
            If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo And KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = Nothing Then
                ' BasedOn picks the parts. 0 uses the voucher number only; 1 adds the item alias;
                ' 2 to 6 add one parameter (Param1 to Param5); 7 to 10 add Param1 and one of
                ' Param2 to Param5; 11 copies the lot number. With VchNo "WO12", alias "BOLT",
                ' Param1 "Steel" and Param2 "M8", rule 7 gives "WO12-BOLT-Steel-M8".
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 0 Then
                    TrackingNoForGrid = VchNo
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 1 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), "", "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 2 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 3 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 4 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 5 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 6 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 7 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value, "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 8 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value, "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 9 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value, "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 10 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 11 Then
                    TrackingNoForGrid = KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value
                End If
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = TrackingNoForGrid
            Else

                ' Also reached when tracking numbers are shown but the cell already has a value;
                ' this test then fails and the cell is kept. With tracking numbers hidden, an
                ' empty cell falls back to the voucher number.
                If Not GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo And KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = Nothing Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = VchNo
                End If
            End If
            ' The row index advances with the recordset, so the Nth record in SrNo order lands in
            ' grid row N-1.
            I = I + 1


            rs.MoveNext()
        End While
        rs.Close()

    End Sub
    ''' <summary>
    ''' Loads the same way as LoadGridModify, but from WorkOrderProcessParameter, the table
    ''' InsertGridChanges writes, selecting by GridNo and ModifyCode only. It also restores LotNo
    ''' and the saved TrackingID, so the tracking rules below fill only the rows whose saved
    ''' TrackingID is empty.
    ''' </summary>
    Private Sub LoadGridModifyWorkorder(ByVal GridRowIndex As Integer)
        Dim rs As New ADODB.Recordset
        Dim tmpQry As String
        tmpQry = "SELECT *,(select sum(V1)  FROM WorkOrderProcessParameter where   GridSrNo = " & GridNo & "  and Mastercode =" & ModifyCode & ") as tmpTotalQty   FROM WorkOrderProcessParameter  where   GridSrNo = " & GridNo & "  and Mastercode =" & ModifyCode & " order by Srno "
        Dim I As Integer = 0
        rs = C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
        Dim TrackingNoForGrid As String
        While Not rs.EOF
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rs.Fields("P1").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rs.Fields("P2").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rs.Fields("P3").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rs.Fields("P4").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rs.Fields("P5").Value)
            ' Loaded before the tracking rules run, so rule 11 copies the saved lot number and a
            ' saved TrackingID stops regeneration.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = rs.Fields("LotNo").Value
            KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = rs.Fields("TrackingID").Value
            ' Rescaled as in LoadGridModify: the row's share of the saved V1 total times the
            ' current MainQty.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat((rs.Fields("V1").Value / rs.Fields("tmpTotalQty").Value) * MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
            If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo And KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = Nothing Then
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 0 Then
                    TrackingNoForGrid = VchNo
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 1 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), "", "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 2 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 3 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 4 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 5 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 6 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, "", "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 7 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value, "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 8 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value, "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 9 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value, "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 10 Then
                    TrackingNoForGrid = MergerString(VchNo, C_MS.MasterCode2Alias(ItemMasterCode), KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, "")
                End If
                If GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.BasedOn = 11 Then
                    TrackingNoForGrid = KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value
                End If
                KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = TrackingNoForGrid
            Else
                If Not GlobalConstant.ConfInventoryVij.udtInvWorkOrderDet.ShowItemTrackingNo And KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = Nothing Then
                    KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value = VchNo
                End If
            End If


            I = I + 1


            rs.MoveNext()
        End While
        rs.Close()

    End Sub

    ''' <summary>
    ''' Escape closes the form. F4 pulls parameters from the process BOM, but only for a non-zero
    ''' WORecType. Ctrl+S, Alt+S and F2 are checked only while Save is enabled, so they do nothing
    ''' while cmdSave_Click has the button disabled.
    ''' </summary>
    Private Sub frmProcessBomParam_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F4 And WORecType <> 0 Then
            PickParameterFromProcessBOM()
        End If

        If cmdSave.Enabled = False Then
            Exit Sub
        End If

        If (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Saves only when the grid total matches MainQty. It rewrites the grid's rows through
    ''' InsertGridChanges, then asks whether to apply the changes to the item group: Yes runs
    ''' CheckSameConfigItems, while No or Escape deletes the GridSrNo -100 rows for this ModifyCode.
    ''' Once the insert has succeeded, the form closes with YesNoClick set to 1 whatever the answer
    ''' was.
    ''' </summary>
    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer = 1

        Dim tmpRowIndex As Integer
        ' Finds the first row from index 1 whose first cell is empty; one less is the last filled
        ' row. With rows 0 to 2 filled and row 3 empty, the loop stops at 3 and gives 2. With no
        ' empty row, the loop ends at RowCount and gives RowCount - 1.
        For tmpRowIndex = i To KpGridW1.Grid.RowCount - 1

            If KpGridW1.Grid.Rows(tmpRowIndex).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next
        tmpRowIndex = tmpRowIndex - 1


        ' The label text is compared numerically with MainQty. YesNoClick is cleared first, so
        ' unless the message sets it to something other than 0 or Escape, the save stops and focus
        ' returns to the grid.
        If lblMainQty.Text <> MainQty Then
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter qty. and opening qty. are not matching."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = Windows.Forms.Keys.Escape Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If
        ' Disabled before the rewrite so the keyboard shortcuts in the KeyDown handler cannot
        ' start a second save. It is re-enabled only when the insert failed, because a successful
        ' save closes the form.
        cmdSave.Enabled = False
        InsertGridChanges()
        If InsertGridFailed Then
            cmdSave.Enabled = True
            Exit Sub
        End If
        ' Reset before the modal question so that a dialog closed without an answer counts as No.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.save
        frmMsgYesNo.lblTitle.Text = "Records Changed ?"
        frmMsgYesNo.lblMsg.Text = "Do you want to apply changes to items group configurations ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick = 0 Or YesNoClick = Keys.Escape Then
            Dim tmpQry As String
            tmpQry = "Delete from  WorkOrderProcessParameter where  GridSrNo =-100  and Mastercode =" & ModifyCode & ""
            C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
        Else
            CheckSameConfigItems()
        End If

        YesNoClick = 1
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the GridSrNo -1 rows of WorkOrderProcessParameter for this FormID and ModifyCode into
    ''' VchItemParameterDetails for item row tmpRow of voucher ModVchcode, matching lines on SrNo.
    ''' Existing lines are updated in place. Missing lines are inserted, with the item's SrNo 1 line
    ''' used as a template for dates, codes and areas. Lines beyond the last copied SrNo are then
    ''' deleted. tmpRow is passed ByRef but is not changed here.
    ''' </summary>
    Private Sub F4Bom_ParameterSetting(ByRef tmpRow As Long)
        Dim tmpP1 As String
        Dim RowIndex As Integer = 0
        Dim NoOfPredefParameter As Integer = 0, tmpTotalBaseQty As Integer = 0
        Dim ColIndex As Integer = 0
        Dim rsVch As ADODB.Recordset
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim tmpQry As String
        Dim tmpMainQtyConverted As String
        Dim tmpAlt, tmpSub As String
        Dim tmpNepaliDate As String
        Dim tmpNepaliFYear As String
        ' Template line: the item's SrNo 1 detail line supplies VchDate, Dated, the item and
        ' master codes, the bin and the other fields copied into new lines. It must exist whenever
        ' an insert is needed, because its fields are read without a check.
        tmpQry = "Select * from   VchItemParameterDetails   Where   FormID='" & FormID & "' and  Vchcode =" & ModVchcode & " and  Srno=1 and ItemSrNo=" & tmpRow
        rsVch = C_EQ.RunTmpSqlQueryReturn(tmpQry, 1)

        tmpQry = "Select  * from    WorkOrderProcessParameter where   FormID='" & FormID & "' and  GridSrNo = -1  and Mastercode =" & ModifyCode & "  Order By SrNo "
        rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        rs1 = C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
        ' With no source rows, both recordsets are closed and nothing in the voucher is touched,
        ' including the trailing delete.
        If rs1.RecordCount = 0 Then
            rs1.Close()
            rsVch.Close()
            Exit Sub
        End If
        While Not rs1.EOF
            ' tmpP1 keeps the SrNo of the current source row. Rows come in SrNo order, so after
            ' the loop it holds the largest SrNo.
            tmpP1 = rs1.Fields("SrNo").Value

            tmpQry = "Select * From  VchItemParameterDetails    Where   FormID='" & FormID & "' and  Vchcode =" & ModVchcode & " and ItemSrno=" & tmpRow & "  and  SrNo=" & rs1.Fields("SrNo").Value
            rs = C_EQ.RunTmpSqlQueryReturn(tmpQry, 1)
            tmpMainQtyConverted = rs1.Fields("V1").Value

            ' tmpAlt and tmpSub start at "0.00" and are passed with the main quantity to
            ' GridCellCalculateAltUnit; whatever they hold afterwards is stored as AltQty and
            ' SubQty.
            tmpAlt = "0.00"
            tmpSub = "0.00"
            GridCellCalculateAltUnit(tmpMainQtyConverted, tmpAlt, tmpSub)
            If rs.RecordCount > 0 Then
                ' Update path: the parameters, lot, quantities and tracking ID are overwritten.
                ' LotNo is set from TrackingID, so the two match on every copied line.
                C_EQ.RunTmpSqlQueryExecute("UpDate VchItemParameterDetails Set Para1='" & SqlText(rs1.Fields("P1").Value) & "' , Para2='" & SqlText(rs1.Fields("P2").Value) & "',Para3='" & SqlText(rs1.Fields("P3").Value) & "',Para4='" & SqlText(rs1.Fields("P4").Value) & "',Para5='" & SqlText(rs1.Fields("P5").Value) & "',LotNo='" & SqlText(rs1.Fields("TrackingID").Value) & "',MainQty=" & rs1.Fields("V1").Value & ",AltQty=" & CDbl(tmpAlt) & ",SubQty=" & CDbl(tmpSub) & ",TrackingID='" & SqlText(rs1.Fields("TrackingID").Value) & "'   Where    FormID='" & FormID & "' and  Vchcode =" & ModVchcode & " and ItemSrno=" & tmpRow & "  and  SrNo=" & rs1.Fields("SrNo").Value, 1)
            Else

                ' New lines need two date strings. The voucher date, formatted dd-MM-yyyy, goes
                ' through SetDateString_2_NepaliDateString, and the fiscal-year text is the
                ' FYBegin year, a hyphen and the next year.
                tmpNepaliDate = KP_StringValue(SetDateString_2_NepaliDateString(Format(rsVch.Fields("VchDate").Value, "dd-MM-yyyy")))
                tmpNepaliFYear = KP_StringValue(Year(CompanyInfoIxdatix.FYBegin) & "-" & Year(CompanyInfoIxdatix.FYBegin) + 1)

                ' The insert lists no columns, so its values must follow the table's column order
                ' exactly. Dates go in as #-delimited dd-MMM-yyyy literals, and ModeType, the
                ' codes and the bin come from the template line.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ('" & FormID & "', " & ModVchcode & "," & 30 & ",0,0,'',#" & Format(rsVch.Fields("VchDate").Value, "dd-MMM-yyyy") & "#,#" & Format(rsVch.Fields("Dated").Value, "dd-MMM-yyyy") & "# ,  " & rsVch.Fields("ItemCode").Value & " ," & rsVch.Fields("MasterCode1").Value & "," & rsVch.Fields("MasterCode2").Value & "," & rsVch.Fields("BinCode").Value & "," & tmpRow & " , " & tmpP1 & ", " & CDbl(tmpMainQtyConverted) & ", " & 0 & ", " & CDbl(tmpAlt) & " , " & 0 & " , " & CDbl(tmpSub) & ", " & 0 & " , " & 0 & ", " & 0 & ", " & 0 & ", " & 0 & ", '' , '" & SqlText(rs1.Fields("P1").Value) & "', '" & SqlText(rs1.Fields("P2").Value) & "', '" & SqlText(rs1.Fields("P3").Value) & "', '" & SqlText(rs1.Fields("P4").Value) & "', '" & SqlText(rs1.Fields("P5").Value) & "', " & 0 & " , " & 0 & " , " & 0 & " , " & 0 & " , '', 0, '" & SqlText(rs1.Fields("TrackingID").Value) & "', 0 , " & 0 & ", 0, " & 0 & " , " & 0 & " , " & 0 & " , " &
                        "#" & Format(rsVch.Fields("ExpDated").Value, "dd-MMM-yyyy") & "# , #" & Format(rsVch.Fields("MfgDated").Value, "dd-MMM-yyyy") & "# , '', " & rsVch.Fields("ProcessCode").Value & "," & rsVch.Fields("WorkingArea").Value & "," & rsVch.Fields("ModeType").Value & "," & rsVch.Fields("MasterCode1").Value & "," & rsVch.Fields("BinCode").Value & ",'" & SqlText(rs1.Fields("TrackingID").Value) & "'," & tmpNepaliDate & "," & tmpNepaliFYear & ",'') ", 1)
            End If
            rs.Close()
            rs1.MoveNext()
        End While
        rs1.Close()
        rsVch.Close()
        tmpQry = "Delete From VchItemParameterDetails    Where   FormID='" & FormID & "' and   Vchcode =" & ModVchcode & " and ItemSrno=" & tmpRow & "  and  SrNo>" & tmpP1
        C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)
    End Sub
    ''' <summary>
    ''' Replaces this grid's saved split. All rows for FormID, GridSrNo and Mastercode are deleted
    ''' first, then every grid row with a non-zero quantity is inserted again. An error anywhere
    ''' jumps to InsertGridErr, which shows the error and flags the save as failed; whatever was
    ''' deleted or inserted by then stays.
    ''' </summary>
    Private Sub InsertGridChanges()
        On Error GoTo InsertGridErr:
        InsertGridFailed = False
        Dim rs As New ADODB.Recordset
        Dim SrNo As Integer
        SrNo = 1
        Dim tmpParaNameCode(5) As String
        Dim Insertqtystring As String
        Dim tmpQry As String
        tmpQry = "Delete from  WorkOrderProcessParameter where   FormID='" & FormID & "' and  GridSrNo = " & GridNo & "  and Mastercode =" & ModifyCode & ""
        rs = C_EQ.RunTmpSqlQueryExecute(tmpQry, 1)

        ' Rows are read in order until the first one with an empty Param1, which ends the whole
        ' routine, so rows after a gap are never saved.
        For I = 0 To KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing Then
                Exit Sub
            End If

            ' ReDim gives a fresh six-slot array for each row. Slots beyond the group's parameter
            ' count stay Nothing, and SqlText stores them as empty strings.
            ReDim tmpParaNameCode(5)

            ' For each parameter the group uses, a predefined column (Predefine flag 1) is stored
            ' as the "@#@#@#" marker followed by the code that MasterParaName2Code returns for the
            ' displayed name. Any other column is stored as typed.
            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
            For J = 0 To ConfigParam.SrNo - 1
                If J = 0 And ConfigParam.Predefine1 = 1 Then
                    tmpParaNameCode(J) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                ElseIf J = 1 And ConfigParam.Predefine2 = 1 Then
                    tmpParaNameCode(J) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                ElseIf J = 2 And ConfigParam.Predefine3 = 1 Then
                    tmpParaNameCode(J) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                ElseIf J = 3 And ConfigParam.Predefine4 = 1 Then
                    tmpParaNameCode(J) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                ElseIf J = 4 And ConfigParam.Predefine5 = 1 Then
                    tmpParaNameCode(J) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)

                Else
                    If J = 0 Then
                        tmpParaNameCode(J) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value
                    ElseIf J = 1 Then
                        tmpParaNameCode(J) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value
                    ElseIf J = 2 Then
                        tmpParaNameCode(J) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value
                    ElseIf J = 3 Then
                        tmpParaNameCode(J) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value
                    ElseIf J = 4 Then
                        tmpParaNameCode(J) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value
                    End If
                End If
            Next


            ' An empty lot number takes the tracking number, so every saved row carries a LotNo
            ' even when only a tracking number was entered.
            If KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = Nothing Then
                KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value
            End If
            Insertqtystring = ""

            ' Rows whose quantity is zero under Val are skipped, and SrNo advances only on an
            ' insert, so saved SrNo values stay consecutive: quantities 5, 0 and 3 are stored as
            ' SrNo 1 and 2.
            If Not Val(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value) = 0 Then
                Insertqtystring = "Insert into  WorkOrderProcessParameter (FormID,Mastercode,GridSrNo,ProcessCode,ItemCode,MCCode,BinCode,SrNo,P1,P2,P3,P4,P5,LotNo,TrackingID,V1,V2) VALUES ( '" & FormID & "', "
                Insertqtystring = Insertqtystring & "" & ModifyCode & "," & GridNo & " ," & ProcessCode & "," & ItemMasterCode & "," & MCCode & "," & BinCode & ","
                ' V1 holds the row quantity, which LoadGridModifyWorkorder later rescales against
                ' the saved total; V2 is written as 0.
                Insertqtystring = Insertqtystring & " " & SrNo & ",'" & SqlText(tmpParaNameCode(0)) & "','" & SqlText(tmpParaNameCode(1)) & "','" & SqlText(tmpParaNameCode(2)) & "','" & SqlText(tmpParaNameCode(3)) & "','" & SqlText(tmpParaNameCode(4)) & "','" & SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value) & "','" & SqlText(KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value) & "'," & CDbl(KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value) & ",0) "
                rs = C_EQ.RunTmpSqlQueryExecute(Insertqtystring, 1)
                SrNo += 1
            End If

        Next


        Exit Sub

' Any runtime error in the routine lands here. On Error GoTo 0 runs before the modal message, so
' an error while showing the message is raised to the caller.
InsertGridErr:
        InsertGridFailed = True
        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
        frmMsgOk.lblTitle.Text = "Save Failed !"
        frmMsgOk.lblMsg.Text = Err.Description
        On Error GoTo 0
        frmMsgOk.ShowDialog(Me)
        frmMsgOk.Dispose()
    End Sub
    ''' <summary>
    ''' Applies the layout saved in columnconfig under type 'Parameter_In'. Each row's tagname
    ''' selects a setting and its width field holds the number. Widths go to the grid and to the
    ''' Param1 to Param5, MainQty and LotNo columns, and the header height is set the same way.
    ''' </summary>
    Private Sub GridColumnSetting()
        Dim GridFontSize As Single = 9
        Dim FontType As String = "BOLD"
        Dim rs As New Recordset
        rs = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_In'", 1)
        While Not rs.EOF
            If rs.Fields("tagname").Value = "Grid_Width_In" Then
                KpGridW1.Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "Grid_Font_Type" Then
                ' For the font row the width field carries the setting: 0 means bold and any other
                ' value means regular.
                If rs.Fields("Width").Value = 0 Then
                    FontType = "BOLD"
                Else
                    FontType = "REGULAR"
                End If
            ElseIf rs.Fields("tagname").Value = "Grid_Font_Size" Then
                ' A size of 0 or less keeps the default of 9 points.
                If Val(rs.Fields("Width").Value) > 0 Then GridFontSize = Val(rs.Fields("Width").Value)
            ElseIf rs.Fields("tagname").Value = "Grid_Header_Height_In" Then
                KpGridW1.Grid.ColumnHeadersHeight = Val(rs.Fields("Width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_In_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_In_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_In_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_In_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_In_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_In_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(rs.Fields("width").Value)
            ElseIf rs.Fields("tagname").Value = "GrdTag_P_In_LOTNo" Then
                KpGridW1.Grid.Columns(GrdTag_LotNo).Width = Val(rs.Fields("width").Value)

            End If
            rs.MoveNext()
        End While
        rs.Close()
        ' The font is applied after the loop, so the font rows take effect regardless of where
        ' they appear in the result.
        If FontType = "BOLD" Then
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Bold)
        ElseIf FontType = "REGULAR" Then
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", GridFontSize, FontStyle.Regular)
        End If

        Dim NoOfPredefinedParameter As Integer = 0
        Dim firstvisibleindex As Integer = 0
        For i = 0 To ConfigNoOfParaDefine - 1
            If KpGridW1.Grid.Columns(GrdTag_Param1 + i).Visible = False Then
                If firstvisibleindex = 0 Then
                    firstvisibleindex = i
                End If
                NoOfPredefinedParameter = NoOfPredefinedParameter + KpGridW1.Grid.Columns(GrdTag_Param1 + i).Width
            End If
        Next

    End Sub
    ''' <summary>
    ''' Quit and the close label both close the form without saving anything.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Key handler for the grid. F9 recalculates the total. F3 or Alt+C on a predefined parameter
    ''' column opens the picker, and Enter on an empty predefined parameter cell opens the typing
    ''' list. Any other Enter moves the caret to the next visible column or, at the end of the row,
    ''' to Save or the next row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim tmpPara1 As String()
        If e.KeyCode = Keys.F9 Then

            Call RecalculateGrid()

        Else
            ' Parameter columns 1 to 5 share this flow and differ only in ParameterSrno. The
            ' column's mode must be predefined (part 1 equals 1). The picker returns its choice in
            ' Master_F3, which is cleared before and after, so an empty value means the pick was
            ' cancelled.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 1
                    tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = tmpPara1(0)
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""

                    ' An empty quantity cell is filled with the balance still unassigned: MainQty
                    ' 100 with a current total of 70 gives 30, so by default a new row takes up
                    ' whatever remains.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    ' Recalculated right after the fill so that the total label, and the Save
                    ' checks that read it, include the new row.
                    Call RecalculateGrid()

                    Application.DoEvents()
                End If
            End If
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 2
                    tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = tmpPara1(0)
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    Call RecalculateGrid()

                    Application.DoEvents()
                End If
            End If
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 3
                    tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = tmpPara1(0)
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    Call RecalculateGrid()

                    Application.DoEvents()
                End If
            End If
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 4
                    tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = tmpPara1(0)
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    Call RecalculateGrid()

                    Application.DoEvents()
                End If
            End If
            If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True))) Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 5
                    tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                    frmParameterPreDefine.ParaMaxWidthChr = tmpPara1(0)
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    If Master_F3 = "" Then
                        Exit Sub
                    End If
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    Call RecalculateGrid()

                    Application.DoEvents()
                End If
            End If
            ' Enter on an empty predefined cell opens the list editor over that cell. Its position
            ' is the cell's display rectangle offset by the grid's own position on the form, and
            ' its width matches the cell.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Me.txtParaPredifine.TextBox1.Text = ""
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    Me.txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                    ' After the short sleep and the pending events, the editor is shown and
                    ' focused. Sending a space and then a backspace makes it see an edit while its
                    ' text ends up empty.
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")

                    Application.DoEvents()
                    ' Returns without marking the key handled, unlike the navigation path below.
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then

                    Me.txtParaPredifine.TextBox1.Text = ""
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    Me.txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    Me.txtParaPredifine.Visible = True
                    Me.txtParaPredifine.Focus()
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Me.txtParaPredifine.TextBox1.Text = ""
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    Me.txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    Me.txtParaPredifine.Visible = True
                    Me.txtParaPredifine.Focus()
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Me.txtParaPredifine.TextBox1.Text = ""
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    Me.txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    Me.txtParaPredifine.Visible = True
                    Me.txtParaPredifine.Focus()
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then

                tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                If Val(tmpPara1(1)) = 1 Then
                    Me.txtParaPredifine.TextBox1.Text = ""
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    Me.txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    Me.txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    Me.txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                    System.Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    Me.txtParaPredifine.Visible = True
                    Me.txtParaPredifine.Focus()
                    Me.txtParaPredifine.TextBox1.SelectionStart = 1
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If


            ' Finds the next visible column to the right of the current one. If there is none,
            ' LastVisibleColumn stays on the current column.
            Dim CurrentColumnIndex As Integer
            Dim LastVisibleColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For CurrentColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex).Visible Then
                    LastVisibleColumn = CurrentColumnIndex
                    Exit For
                End If
            Next

            If e.KeyCode = Keys.Enter Then

                ' And binds tighter than Or, so the caret moves right when the current column is
                ' neither the last visible one nor 75, or when the next visible column lies beyond
                ' 75. At the last visible column the else branch decides between Save and the next
                ' row.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> LastVisibleColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or LastVisibleColumn > 75 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex)
                Else

                    ' At the last column, a matching total sends focus to Save when the next row's
                    ' Param1 is empty or there is no next row. Otherwise the caret moves to the next
                    ' row's Param1; on the last row it stays where it is.
                    If lblMainQty.Text = MainQty Then
                        If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 OrElse KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1).Value = Nothing Then
                            cmdSave.Focus()
                        Else
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                        End If
                        Exit Sub
                    Else
                        If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                        End If
                    End If

                End If
            End If
            ' Every key other than F9 that reaches this point is marked handled, including F3
            ' presses that opened no picker.
            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' Typing a character in a cell opens the matching overlay editor over that cell, holding the
    ''' typed character with the caret after it. Parameter columns get the free-text or list editor,
    ''' lot and tracking columns get txtLotNo, and the quantity column gets txtNumber. Other columns
    ''' ignore the key.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        Dim tmpPara1 As String()
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then

            tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            ' Mode 0 is free text in proper case, limited to the column's maximum length (part 0
            ' of its setting); mode 1 is the predefined list for this item group.
            If Val(tmpPara1(1)) = 0 Then
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                txtParaOpen.TextMaxLength = tmpPara1(0)
                txtParaOpen.TextBox1.SelectionStart = 1
                Me.txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1
            ElseIf Val(tmpPara1(1)) = 1 Then
                Me.txtParaPredifine.TextBox1.Text = ""

                Me.txtParaPredifine.TextBox1.SelectionStart = 1
                Me.txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                End If
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                End If
                txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode


                Me.txtParaPredifine.Visible = True
                Me.txtParaPredifine.Focus()
                Me.txtParaPredifine.TextBox1.Text = e.KeyChar
                Me.txtParaPredifine.TextBox1.SelectionStart = 1

                ' The space and backspace leave the text as the typed character while the list
                ' sees an edit.
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Then

            ' Lot and tracking columns share txtLotNo, and its Enter handler writes to whichever
            ' of the two is current.
            txtLotNo.TextBox1.SelectionStart = 1
            Me.txtLotNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtLotNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtLotNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtLotNo.Visible = True
            txtLotNo.Focus()
            txtLotNo.TextBox1.Text = e.KeyChar
            txtLotNo.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            txtNumber.TextBox1.SelectionStart = 1
            Me.txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            Me.txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            Me.txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        Else

        End If
    End Sub

    Private Sub KpGridW1_Load(sender As Object, e As System.EventArgs) Handles KpGridW1.Load

    End Sub
    ''' <summary>
    ''' Writes the free-text editor's value on Enter; Escape and other keys are left to the editor.
    ''' The text goes into the current cell, an empty quantity gets the unassigned balance, the
    ''' total is recalculated, and then the caret moves.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        Dim ColIndex As Integer
        Dim CurrentColumnIndex As Integer
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then

            ' The key is suppressed so the Enter does not also reach the grid.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            Dim LastVisibleColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            For CurrentColumnIndex = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex).Visible Then
                    LastVisibleColumn = CurrentColumnIndex
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            End If
            ' ColIndex takes the loop variable's final value, which is the next visible column
            ' when one was found.
            ColIndex = CurrentColumnIndex
            Call RecalculateGrid()
            ' Uses the same move rule as the grid's Enter handler, but with 85 as the column
            ' limit: move right unless the caret is already at the last visible column.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> LastVisibleColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or LastVisibleColumn > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex)
                KpGridW1.Focus()
            Else

                ' At the end of the last row, Save gets focus only when the total matches;
                ' otherwise the caret stays. On other rows a matching total also goes to Save, and
                ' a mismatch moves to the next row's first visible column.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then

                    If Val(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    End If

                Else

                    For CurrentColumnIndex = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex).Visible Then
                            LastVisibleColumn = CurrentColumnIndex
                            Exit For
                        End If
                    Next

                    If Val(lblMainQty.Text) = MainQty Then

                        cmdSave.Focus()
                        Exit Sub
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(LastVisibleColumn)
                        KpGridW1.Focus()
                    End If
                End If

            End If


        Else

        End If
    End Sub


    ''' <summary>
    ''' The free-text editor hides whenever it loses focus, whether or not Enter wrote its value.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(sender As Object, e As System.EventArgs) Handles txtParaOpen.Text_LostFocus

        Me.txtParaOpen.Visible = False
    End Sub
    Private Sub txtParaPredifine_Load(sender As Object, e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub

    Private Sub txtParaPredifine_LostFocus(sender As Object, e As System.EventArgs) Handles txtParaPredifine.LostFocus

    End Sub

    ''' <summary>
    ''' Enter writes the list editor's value. F3 or Alt+C first opens the picker; when something is
    ''' chosen, it goes into the list and the text and is then written through the same Enter path
    ''' with no second key. Escape, a cancelled pick and other keys return without changing the
    ''' cell.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            Dim tmpPara1 As String()
            ' The picker's parameter number follows the list type the editor was opened with.
            tmpPara1 = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            frmParameterPreDefine.ParaMaxWidthChr = tmpPara1(0)
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then
                frmParameterPreDefine.ParameterSrno = 1
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then
                frmParameterPreDefine.ParameterSrno = 2
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then
                frmParameterPreDefine.ParameterSrno = 3
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then
                frmParameterPreDefine.ParameterSrno = 4
            End If
            If Me.txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then
                frmParameterPreDefine.ParameterSrno = 5
            End If

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If Master_F3 = "" Then
                Exit Sub
            End If
            Me.txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            Me.txtParaPredifine.ListBox1.SelectedIndex = 0
            Me.txtParaPredifine.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""


        ElseIf e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        e.SuppressKeyPress = True
        e.Handled = True
        EnterKey_NotValid = True
        EnterKey_GridList = True

        Dim CurrentColumnIndex As Integer
        Dim LastVisibleColumn As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        For CurrentColumnIndex = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1

            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex).Visible Then
                LastVisibleColumn = CurrentColumnIndex
                Exit For
            End If
        Next

        ' The selection makes a round trip from name to code and back to name for the editor's
        ' parameter number, so the cell holds the name as stored under this item group.
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then

            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))


        End If

        If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then

            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))

        End If

        If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then

            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))

        End If

        If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then

            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))

        End If

        If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then

            txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))

        End If
        KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text


        ' The editor is hidden and focus goes back to the grid before the quantity fill and the
        ' recalculation.
        Me.txtParaPredifine.Visible = False
        KpGridW1.Focus()

        Application.DoEvents()
        ' As in the other editors, an empty quantity cell gets MainQty minus the current total.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - lblMainQty.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
        End If
        Call RecalculateGrid()
        Application.DoEvents()

        ' Moves the way the free-text editor does: right to the next visible column, or at the end
        ' of the row to Save when the total matches, otherwise to the next row's first visible
        ' column. On the last row a mismatch leaves the caret in place.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> LastVisibleColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or LastVisibleColumn > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex)
            KpGridW1.Focus()

        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then

                If Val(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                Else

                End If

            Else

                For CurrentColumnIndex = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex).Visible Then
                        LastVisibleColumn = CurrentColumnIndex
                        Exit For
                    End If
                Next

                If Val(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(LastVisibleColumn)
                    KpGridW1.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtNumber_Load(sender As Object, e As System.EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Writes a quantity on Enter. An empty, zero or non-numeric entry (Val gives 0) becomes 0.00.
    ''' The total is recalculated before the caret moves, so the match test below sees the new
    ''' value.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim LastVisibleColumn As Integer
        Dim CurrentColumnIndex As Integer

        Dim ColIndex As Integer
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then

            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If
            ' Only the quantity column takes the number, formatted to QtyDecimal places; on any
            ' other current column the text is dropped but the caret still moves.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)


            End If


            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            Call RecalculateGrid()

            LastVisibleColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            For CurrentColumnIndex = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex).Visible Then
                    LastVisibleColumn = CurrentColumnIndex
                    Exit For
                End If
            Next
            ColIndex = CurrentColumnIndex
            ' Uses 75 as the column limit, like the grid's own Enter handler.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> LastVisibleColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or LastVisibleColumn > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex)
                KpGridW1.Focus()
            Else

                ' A matching total hides the editor and moves focus straight to Save.
                If Val(lblMainQty.Text) = MainQty Then
                    Me.txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                Else
                    ' At the row end with totals not matching, the caret moves to the next row's
                    ' Param1. On the last row the caret stays where it is.
                    If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    End If
                    KpGridW1.Focus()
                End If

            End If
            ' Hides the editor on every path that does not go to Save.
            Me.txtNumber.Visible = False

        Else

        End If
    End Sub

    ''' <summary>
    ''' Centres the form on the primary screen's working area: a 1920 by 1040 area and an 800 by 600
    ''' form give a location of 560, 220.
    ''' </summary>
    Private Sub frmItemParameter_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
    End Sub

    Private Sub txtParaOpen_Load(sender As Object, e As System.EventArgs) Handles txtParaOpen.Load

    End Sub

    Private Sub txtLotNo_Load(sender As Object, e As System.EventArgs) Handles txtLotNo.Load

    End Sub

    ''' <summary>
    ''' Writes the lot or tracking editor's value on Enter. The text goes into the current cell, and
    ''' if the lot cell is still empty it gets the same text, so a tracking number typed first also
    ''' becomes the lot number. The caret then moves as in the other editors, with 85 as the column
    ''' limit.
    ''' </summary>
    Private Sub txtLotNo_Text_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtLotNo.Text_KeyDown
        Dim LastVisibleColumn As Integer
        Dim CurrentColumnIndex As Integer
        Dim ColIndex As Integer
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then

            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            LastVisibleColumn = KpGridW1.Grid.CurrentCell.ColumnIndex
            For CurrentColumnIndex = (KpGridW1.Grid.CurrentCell.ColumnIndex + 1) To KpGridW1.Grid.ColumnCount - 1

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex).Visible Then
                    LastVisibleColumn = CurrentColumnIndex
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtLotNo.TextBox1.Text
            ' The = Nothing test is also true for an empty string, so a blank lot cell is filled
            ' too.
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = Nothing Then
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = txtLotNo.TextBox1.Text
            End If
            ColIndex = CurrentColumnIndex
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> LastVisibleColumn And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or LastVisibleColumn > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColIndex)
                KpGridW1.Focus()
            Else

                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then

                    If Val(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    Else

                    End If

                Else

                    For CurrentColumnIndex = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(CurrentColumnIndex).Visible Then
                            LastVisibleColumn = CurrentColumnIndex
                            Exit For
                        End If
                    Next

                    If Val(lblMainQty.Text) = MainQty Then

                        cmdSave.Focus()
                        Exit Sub

                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(LastVisibleColumn)
                        KpGridW1.Focus()

                    End If
                End If
            End If

        Else

        End If
    End Sub

    ''' <summary>
    ''' The lot editor hides whenever it loses focus, whether or not Enter wrote its value.
    ''' </summary>
    Private Sub txtLotNo_Text_LostFocus(sender As Object, e As System.EventArgs) Handles txtLotNo.Text_LostFocus
        Me.txtLotNo.Visible = False
    End Sub



    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Every editor calls this after writing a value, because the Save and navigation checks
        ' compare lblMainQty with MainQty instead of summing the grid themselves.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class

' Edits the parameter breakdown of one process BOM line. Each grid row holds up to five parameter
' values and a quantity, and the quantities must add up to the line's MainQty before the rows can
' be saved. The caller fills the public fields. Load builds and sizes the grid from the item
' group's parameter configuration and reads any rows already stored in ProcessBomParameter for the
' pair ModifyCode/GridNo. Typing in a cell opens a floating editor over it (free text, a list of
' predefined master values, or a number); that editor's Enter handler writes the cell, fills a
' default quantity, re-totals through RecalculateGrid and moves the cursor on. Save checks the
' total and each predefined value, then InsertGridChanges deletes and rewrites the stored rows.
' Shared globals carry picker results (Master_F3, Master_AltM), dialog answers (YesNoClick) and
' the F12 copy buffer (Temp_VchCode, Temp_GridSrNo) between this form and others.
Imports ADODB
Public Class frmProcessBomParam
    ''' <summary>
    ''' Title-bar drag state: drag is True from MouseDown to MouseUp on lblTitle, and mousex/mousey
    ''' hold the cursor's offset from the form's top-left corner, taken at MouseDown.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Private vvalidDate As Boolean
    Dim ConfigMisc3 As MasterStuctures.udtConfigMisc3
    ''' <summary>
    ''' Filled in Load with each parameter's max character count and predefine flag joined by
    ''' "@@@@@". It is declared with upper bound 5, so it has six slots, while the loop in Load only
    ''' writes indexes 0 to 4.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    ''' <summary>
    ''' Both start at 5. Load overwrites them with ConfigParam.SrNo, the number of parameter columns
    ''' the configuration turns on.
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
    ''' Set by the caller before the form is shown. The Main Qty column of the grid must total
    ''' exactly this value before cmdSave_Click will save.
    ''' </summary>
    Public MainQty As Double
    Public ItemMasterCode As Long
    ''' <summary>
    ''' Selects the parameter configuration and the master lists used by lookups and validation.
    ''' Load replaces it with -1 when the item group's ParameterConfigType is 0, and every later use
    ''' sees the replaced value.
    ''' </summary>
    Public ItemGrpCode As Long
    ''' <summary>
    ''' Stored as Mastercode and, with GridNo, selects this form's rows in ProcessBomParameter for
    ''' loading, deleting and inserting. F12 copy records it as Temp_VchCode.
    ''' </summary>
    Public ModifyCode As Long
    Public BinCode As Long
    Public MCCode As Long
    Public ProcessCode As Long
    ''' <summary>
    ''' Stored as GridSrNo. A value of -1 hides Button1, because -1 is also the GridSrNo that
    ''' Button1 loads through LoadDefaultGrid.
    ''' </summary>
    Public GridNo As Integer
    ''' <summary>
    ''' The four name fields only feed the heading label built in Load. ItemMasterCode, BinCode,
    ''' MCCode and ProcessCode above are copied into every inserted row.
    ''' </summary>
    Public ItemName As String
    Public ProcessName As String
    Public MCName As String
    Public BINName As String
    ''' <summary>
    ''' Parameter configuration for ItemGrpCode. SrNo is how many parameter columns are used. Each
    ''' of the five parameters has ParaCaptionN, ParaMaxChrN and PredefineN: 1 makes the column use
    ''' the master list editor and save-time validation, 0 makes it free text. Loaded in Load and
    ''' reloaded when saving.
    ''' </summary>
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    Dim GrdTag_Param1 As Integer = 0
    Dim GrdTag_Param2 As Integer = 1
    Dim GrdTag_Param3 As Integer = 2
    Dim GrdTag_Param4 As Integer = 3
    Dim GrdTag_Param5 As Integer = 4
    Dim GrdTag_MainQty As Integer = 5

    ''' <summary>
    ''' Records where inside the form the title was grabbed. For example, form Left 100 and cursor X
    ''' 130 give mousex 30.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    ''' <summary>
    ''' Keeps the grab offset constant while dragging. With mousex 30, moving the cursor to X 230
    ''' puts Left at 200.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    ''' <summary>
    ''' Ends the drag, so later mouse moves over the title no longer move the form.
    ''' </summary>
    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Fills the grid from the stored rows of another BOM line, keyed by the given GridSrNo and
    ''' Mastercode; F12 paste uses it. Rows are written from index 0 in Srno order and only as many
    ''' rows as are returned, so the caller clears the grid first. The grid has 100 rows, so the
    ''' source set must have at most 100.
    ''' </summary>
    Private Sub LoadGridModify2(ByVal GridRowIndex As Integer, ByVal mastercode As Long)
        Dim rsTmp As New ADODB.Recordset
        Dim tmpSQL As String = "SELECT *  FROM ProcessBomParameter " & _
                                " where   GridSrNo = " & GridRowIndex & "  and Mastercode =" & mastercode & _
                                " order by Srno "
        Dim I As Integer
        I = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Do While Not (rsTmp.EOF)
            ' Each stored P1..P5 value goes through MasterParameterCode2Name to get the text shown
            ' in the cell. That covers both the marker-plus-code form InsertGridChanges writes for
            ' predefined parameters and plain free text.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P1").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P2").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P3").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P4").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P5").Value)

            ' V1 is the row quantity written by InsertGridChanges. It is shown with the inventory
            ' quantity decimal setting, like every other quantity on this form.
            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsTmp.Fields("V1").Value, ConfInventoryVij.QtyDecimal)
            I = I + 1
            rsTmp.MoveNext()
        Loop
        ' The recordset is closed and released before the grid is edited further.
        rsTmp.Close()
        rsTmp = Nothing
    End Sub
    ''' <summary>
    ''' Loads this form's own stored rows when it opens. The query is keyed by the GridNo and
    ''' ModifyCode fields, so the caller must set both before the form loads.
    ''' </summary>
    Private Sub LoadGridModify(ByVal GridRowIndex As Integer)
        Dim rsTmp As New ADODB.Recordset
        Dim tmpSQL As String = "SELECT *  FROM ProcessBomParameter " & _
                                " where   GridSrNo = " & GridNo & "  and Mastercode =" & ModifyCode & _
                                " order by Srno "
        Dim I As Integer
        I = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Do While Not (rsTmp.EOF)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P1").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P2").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P3").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P4").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P5").Value)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsTmp.Fields("V1").Value, ConfInventoryVij.QtyDecimal)
            I = I + 1
            rsTmp.MoveNext()
        Loop
        rsTmp.Close()
        rsTmp = Nothing

    End Sub

    ''' <summary>
    ''' Form-level shortcuts. Escape closes without saving, and F12 offers copy or paste of a
    ''' parameter set. While cmdSave is enabled, Ctrl+S, Alt+S or F2 save, and F11 loads the default
    ''' set if Button1 is shown. The cmdSave test comes after Escape and F12, so those two still
    ''' work when saving is disabled.
    ''' </summary>
    Private Sub frmProcessBomParam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close() : Exit Sub
        ElseIf e.KeyCode = Keys.F12 Then

            ' YesNoClick is preset to 1 and read after the dialog closes: 1 takes the copy branch,
            ' 0 the paste branch, and any other value leaves the grid unchanged.
            YesNoClick = 1
            frmMsgYesNo.MsgImg.Image = My.Resources.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Paste."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Paste"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then
                '============Copy Code===========
                Temp_VchCode = ModifyCode
                Temp_GridSrNo = GridNo
                '==============

                frmMsgOk.MsgImg.Image = My.Resources.Resources.smile
                frmMsgOk.lblTitle.Text = "Copied Successfully !"
                frmMsgOk.lblMsg.Text = "Parameter Details Copied Successfully !"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()
                Exit Sub
            ElseIf YesNoClick = 0 Then
                '=============Paste Code============
                If Temp_VchCode = -1 Then
                    ' Reached when Temp_VchCode is still -1, which this handler treats as nothing
                    ' having been copied yet.
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.Resources.cry
                    frmMsgOk.lblTitle.Text = "Can't Paste"
                    frmMsgOk.lblMsg.Text = "Please copy parameter first !"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                Else
                    Dim ColIndex As Integer
                    Dim RowIndex As Integer
                    ' Finds the first visible column; the loop variable counts columns here
                    ' despite its name. With at least one parameter configured, this is column 0.
                    For RowIndex = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(0).Cells(RowIndex).Visible = True Then
                            ColIndex = RowIndex
                            Exit For
                        End If
                    Next

                    ' Clears every row from the top down to the first row whose cell in that
                    ' column is empty. Old rows beyond the pasted count therefore do not remain
                    ' under the pasted ones.
                    For RowIndex = 0 To KpGridW1.Grid.RowCount - 1
                        If Len(KpGridW1.Grid.Rows(RowIndex).Cells(ColIndex).Value) = 0 Then
                            Exit For
                        Else
                            For CoIndex = 0 To KpGridW1.Grid.ColumnCount - 1
                                KpGridW1.Grid.Rows(RowIndex).Cells(CoIndex).Value = Nothing
                            Next
                        End If
                    Next
                    ' Loads the copied set into this grid. It reaches the database under this
                    ' form's own ModifyCode and GridNo only when the user saves.
                    LoadGridModify2(Temp_GridSrNo, Temp_VchCode)
                    Exit Sub
                End If
            End If
            '=============END Copy/paste code=============

        ElseIf cmdSave.Enabled = False Then
            ' With cmdSave disabled, neither the save shortcuts nor F11 run.
            Exit Sub
        ElseIf (e.KeyCode = Keys.S And e.Control) Or (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2 And cmdSave.Enabled = True) Then
            '------- Work for save data in grid
            cmdSave_Click(sender, e)
        ElseIf (e.KeyCode = Keys.F11) And Button1.Visible = True Then
            ' F11 does the same as clicking Button1: it replaces the grid contents with the
            ' default set.
            Button1_Click_1(sender, e)
        Else

        End If
    End Sub
    ''' <summary>
    ''' Saves only if the total in lblMainQty equals MainQty and every predefined parameter in each
    ''' filled row names an existing master entry. On success InsertGridChanges rewrites the stored
    ''' rows, YesNoClick is left at 1 and the form closes.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim RowIndex As Integer
        For RowIndex = 1 To KpGridW1.Grid.RowCount - 1
            If KpGridW1.Grid.Rows(RowIndex).Cells(0).Value = Nothing Then
                Exit For
            End If
        Next
        RowIndex = RowIndex - 1
        ' Compares the total label with MainQty. For example, MainQty 10 with rows of 4 and 6
        ' shows 10 and passes, while rows of 4 and 5 show 9 and stop the save.
        If CDbl(lblMainQty.Text) <> MainQty Then
            ' YesNoClick is reset to 0 before the message. The test after it therefore returns to
            ' the grid unless the shared value was changed to something other than 0 or vbEscape
            ' while the message was open.
            YesNoClick = 0
            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter quantity is not matched with Item's Quantity."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = vbEscape Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' Reloaded with ItemGrpCode as adjusted in Load, so validation follows the same
        ' configuration that chose the visible columns.
        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        Dim RowIdx As Integer

        ' Scans rows until the first one whose first parameter is empty. That row ends the set:
        ' nothing below it is validated, and InsertGridChanges stops at the same row.
        For RowIdx = 0 To Me.KpGridW1.Grid.Rows.Count - 1
            If KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_Param1).Value = Nothing Then
                Exit For
            Else
                Dim J As Integer
                ' Only the first SrNo parameters are checked, and only those with PredefineN = 1.
                ' A code of 0 from MasterParaName2Code is treated as not found: the message names
                ' the parameter and the 1-based row, the cursor moves to the offending cell, and
                ' the save stops.
                For J = 0 To ConfigParam.SrNo - 1

                    If J = 0 And ConfigParam.Predefine1 = 1 Then
                        If C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode) = 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Invalid Paramater1 in Row No " & RowIdx + 1 & "."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIdx).Cells(0)
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    ElseIf J = 1 And ConfigParam.Predefine2 = 1 Then
                        If C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode) = 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Invalid Paramater2 in Row No " & RowIdx + 1 & "."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIdx).Cells(1)
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    ElseIf J = 2 And ConfigParam.Predefine3 = 1 Then
                        If C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode) = 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Invalid Paramater3 in Row No " & RowIdx + 1 & "."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIdx).Cells(2)
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    ElseIf J = 3 And ConfigParam.Predefine4 = 1 Then
                        If C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode) = 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Invalid Paramater4 in Row No " & RowIdx + 1 & "."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIdx).Cells(3)
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    ElseIf J = 4 And ConfigParam.Predefine5 = 1 Then
                        If C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(RowIdx).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode) = 0 Then
                            YesNoClick = 0
                            frmMsgOk.MsgImg.Image = My.Resources.Resources.AutoNo
                            frmMsgOk.lblTitle.Text = "Invalid Data !"
                            frmMsgOk.lblMsg.Text = "Invalid Paramater5 in Row No " & RowIdx + 1 & "."
                            frmMsgOk.ShowDialog(Me)
                            frmMsgOk.Dispose()
                            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIdx).Cells(4)
                            KpGridW1.Focus()
                            Exit Sub
                        End If
                    End If

                Next
            End If
        Next

        ' Reached only after every check passed.
        Call InsertGridChanges()
        YesNoClick = 1
        Me.Close()
    End Sub
    ''' <summary>
    ''' Replaces the stored set for Mastercode = ModifyCode and GridSrNo = GridNo. All existing rows
    ''' are deleted first, then one row is inserted per grid row from the top, stopping at the first
    ''' row whose first parameter is empty. SrNo is the 1-based grid row and V1 the row quantity.
    ''' </summary>
    Private Sub InsertGridChanges()
        ' Any runtime error jumps to ErrHandler, which simply ends the sub. Rows already deleted
        ' or inserted stay as they are, and the caller sees a normal return.
        On Error GoTo ErrHandler
        Dim rsTmp As ADODB.Recordset
        Dim InsertStr As String
        Dim I, K As Integer
        Dim tmpParaDesc() As String
        Dim tmpSQL As String

        rsTmp = New ADODB.Recordset
        ' Deleting before inserting makes the save a full replacement, so rows removed in the grid
        ' also disappear from the table. A grid whose first row is empty leaves no stored rows at
        ' all.
        rsTmp = C_EQ.RunTmpSqlQueryExecute("Delete from  ProcessBomParameter where  GridSrNo = " & GridNo & "  and Mastercode =" & ModifyCode & "", 1)

        For I = 0 To (Me.KpGridW1.Grid.Rows.Count - 1)

            ' The first row with an empty first parameter ends the insert loop, matching the
            ' validation loop in cmdSave_Click.
            If Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing Then
                Exit Sub
            End If

            ' A fresh array for each row, indexes 0 to 5. Parameters past SrNo stay unset and are
            ' written as empty quoted values instead of carrying over from the previous row.
            ReDim tmpParaDesc(5)

            ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)

            ' A predefined parameter is saved as the marker "@#@#@#" followed by its code from
            ' MasterParaName2Code; a name whose code is 42 becomes "@#@#@#42". A free-text
            ' parameter is saved as the cell text. The first five branches catch PredefineN = 1,
            ' and the later K = 0..4 branches handle the free-text case.
            For K = 0 To ConfigParam.SrNo - 1
                If K = 0 And ConfigParam.Predefine1 = 1 Then
                    tmpParaDesc(K) = "@#@#@#" & C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                ElseIf K = 1 And ConfigParam.Predefine2 = 1 Then
                    tmpParaDesc(K) = "@#@#@#" & C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                ElseIf K = 2 And ConfigParam.Predefine3 = 1 Then
                    tmpParaDesc(K) = "@#@#@#" & C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                ElseIf K = 3 And ConfigParam.Predefine4 = 1 Then
                    tmpParaDesc(K) = "@#@#@#" & C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                ElseIf K = 4 And ConfigParam.Predefine5 = 1 Then
                    tmpParaDesc(K) = "@#@#@#" & C_MS.MasterParaName2Code(Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                ElseIf K = 0 Then
                    tmpParaDesc(K) = Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value
                ElseIf K = 1 Then
                    tmpParaDesc(K) = Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value
                ElseIf K = 2 Then
                    tmpParaDesc(K) = Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value
                ElseIf K = 3 Then
                    tmpParaDesc(K) = Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value
                ElseIf K = 4 Then
                    tmpParaDesc(K) = Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value
                End If
            Next

            '@@@@ Main order paramter query2 @@@@
            InsertStr = ""
            ' Values are concatenated into the SQL text. FormID is empty, and the five parameter
            ' values have single quotes doubled, so a value such as 5'6 stays inside its quotes.
            ' V1 is the row quantity through CDbl and V2 is 0. The inner InsertStr is the empty
            ' string set just above, so it adds nothing.
            InsertStr = "Insert into  ProcessBomParameter " & _
            "(FormID,Mastercode,GridSrNo,ProcessCode,ItemCode,MCCode,BinCode,SrNo,P1,P2,P3,P4,P5,V1,V2) VALUES " & _
            "( '', " & InsertStr & "" & ModifyCode & "," & GridNo & " ," & ProcessCode & "," & ItemMasterCode & "," & _
                MCCode & "," & BinCode & "," & _
            " " & (I + 1) & ",'" & Replace(tmpParaDesc(0), "'", "''") & "','" & _
              Replace(tmpParaDesc(1), "'", "''") & "','" & _
              Replace(tmpParaDesc(2), "'", "''") & "','" & _
              Replace(tmpParaDesc(3), "'", "''") & "','" & _
             Replace(tmpParaDesc(4), "'", "''") & "'," _
                & CDbl(Me.KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value) & ",0) "
            rsTmp = C_EQ.RunTmpSqlQueryExecute(InsertStr, 1)
        Next

        Exit Sub
ErrHandler:
    End Sub
    ''' <summary>
    ''' Builds the grid and loads the stored rows, and the order matters. The item group decides
    ''' ItemGrpCode, which selects ConfigParam, which decides the visible columns. Rows are loaded
    ''' only after the columns exist, and the form size is computed only after GridColumnSetting has
    ''' applied the stored widths.
    ''' </summary>
    Private Sub frmProcessBomParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblItem.Text = "Process : " & ProcessName & " ; " & "Item : " & ItemName & " ; " & "MC : " & MCName & " ; " & "Bin : " & BINName

        ' Shows the target quantity that the grid total must reach.
        lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(MainQty, ConfInventoryVij.QtyDecimal)

        ConfigMisc3 = LoadConfigMiscInfo3(7)

        ' Six columns: parameters at 0 to 4 and Main Qty at 5, matching the GrdTag constants. All
        ' parameters start hidden, and the loop below turns on the first SrNo of them.
        KpGridW1.Grid.ColumnCount = 6

        KpGridW1.Grid.Columns(GrdTag_Param1).Name = "Param 1"
        KpGridW1.Grid.Columns(GrdTag_Param2).Name = "Param 2"
        KpGridW1.Grid.Columns(GrdTag_Param3).Name = "Param 3"
        KpGridW1.Grid.Columns(GrdTag_Param4).Name = "Param 4"
        KpGridW1.Grid.Columns(GrdTag_Param5).Name = "Param 5"
        KpGridW1.Grid.Columns(GrdTag_MainQty).Name = "Main Qty"

        KpGridW1.Grid.Columns(GrdTag_Param1).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param2).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param3).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param4).Width = 150
        KpGridW1.Grid.Columns(GrdTag_Param5).Width = 150
        KpGridW1.Grid.Columns(GrdTag_MainQty).Width = 100

        KpGridW1.Grid.Columns(GrdTag_Param1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_Param5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        KpGridW1.Grid.Columns(GrdTag_MainQty).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False

        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False

        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True

        ' A fixed 100 rows. Loading, pasting and saving all index rows from 0, so a set can have
        ' at most 100 rows.
        KpGridW1.Grid.RowCount = 100

        ' Button1 loads the set stored under GridSrNo -1, so it is hidden when this form is itself
        ' editing GridSrNo -1.
        If GridNo = -1 Then
            Button1.Visible = False
        Else
            Button1.Visible = True
        End If

        ' Row headers show 1-based numbers, the same numbering the save validation messages use.
        For Each row As DataGridViewRow In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

        Dim ItemGrp As MasterStuctures.udtMasterItemGrp
        ItemGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)

        ' An item group whose ParameterConfigType is 0 uses the configuration and parameter lists
        ' stored under group code -1. The changed ItemGrpCode is then used by every later lookup
        ' and by save.
        If ItemGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        End If

        ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
        ' The list editor gets the group code here. RowColKeyPress sets it again each time it
        ' opens the editor.
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        tmpStartBCN = 1

        ConfigNoOfParaDefine = ConfigParam.SrNo
        ItemNoOfParaDefine = ConfigParam.SrNo

        ' Shows and names the first SrNo parameter columns. For example, SrNo 3 shows columns 0 to
        ' 2 named from ParaCaption1..3 and leaves 3 and 4 hidden. tmpParaSetting(I) gets
        ' ParaMaxChrN and PredefineN joined by "@@@@@", so 20 and 1 give "20@@@@@1".
        For I = 0 To ConfigParam.SrNo - 1

            KpGridW1.Grid.Columns(GrdTag_Param1 + I).Visible = True

            If I = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption1
                tmpParaSetting(I) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If

            If I = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption2
                tmpParaSetting(I) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If

            If I = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption3
                tmpParaSetting(I) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If
            If I = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption4
                tmpParaSetting(I) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If
            If I = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param1 + I).Name = ConfigParam.ParaCaption5
                tmpParaSetting(I) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If

        Next
        ' Loads the stored rows for GridNo and ModifyCode into the columns just configured.
        LoadGridModify(GridNo)

        Dim ColIndex As Integer
        Dim RowIndex As Integer
        ' Finds the first visible column of row 0, where the cursor starts. It is column 0 when
        ' any parameter is configured, otherwise Main Qty.
        For RowIndex = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(RowIndex).Visible = True Then
                ColIndex = RowIndex
                Exit For
            End If
        Next
        ' Column widths stored in the columnconfig table override the defaults set above before
        ' the total width is measured.
        GridColumnSetting()
        Dim tmpWD As Int64
        tmpWD = 0

        ' Sums the widths of visible columns only. With default widths and SrNo 3 the sum is 3 x
        ' 150 + 100 = 550, so the grid becomes 635 wide and the form 705.
        For I = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(I).Visible = True Then
                tmpWD = tmpWD + KpGridW1.Grid.Columns(I).Width
            Else

            End If
        Next

        KpGridW1.Width = tmpWD + 85

        ' This first cmdSave.Left is replaced a few lines below, once the form width is known.
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width
        Me.Width = KpGridW1.Width + 70

        ' Puts cmdSave just left of the form's middle, with cmdQuit 100 further right. For
        ' example, form width 705 and button width 90 give 352.5 - 95 = 257.5, which rounds to
        ' 258.
        cmdSave.Left = Me.Width / 2 - (cmdSave.Width + 5)
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100

        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(ColIndex)

        ' Places lblMainQty, the running total, directly under the Main Qty column by copying that
        ' cell's left and width. It has to follow setting CurrentCell, because it reads
        ' CurrentRow.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width
        ' Totals the loaded rows, so the first comparisons with MainQty see the stored quantities.
        RecalculateGrid()

        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Handles cmdQuit despite its name. It closes without saving; stored rows change only through
    ''' cmdSave_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without saving, like cmdQuit and Escape.
    ''' </summary>
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Key handler raised by KpGridW1 with the pressed key. F9 re-totals; F3 or Alt+C on a
    ''' predefined parameter opens the parameter picker; Alt+M or Ctrl+M opens the cell's master
    ''' entry for modification. Enter on an empty predefined parameter opens the list editor, and
    ''' Enter elsewhere moves to the next visible column or row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        If e.KeyCode = Keys.F9 Then
            RecalculateGrid() : Exit Sub
        End If
        ' VB evaluates And before Or, so the key test reads: F3, or C with Alt held.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If ConfigParam.Predefine1 = 1 Then
                ' Master_F3 is cleared before the picker opens and read after it closes. An empty
                ' value means nothing was picked, and the handler stops there.
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""

                ' When a row gets a value but has no quantity yet, it is given the amount still
                ' missing, MainQty minus the current total. For example, MainQty 10 and total 6
                ' put 4 in this row, and the total is then recomputed.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                End If
                RecalculateGrid()
                Application.DoEvents()
            End If
        End If
        ' Same as the block above for parameter 2. The five picker blocks differ only in the
        ' column, ParameterSrno and ParaMaxChr they use.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If ConfigParam.Predefine2 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                End If
                RecalculateGrid()
                Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If ConfigParam.Predefine3 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                End If
                RecalculateGrid()
                Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If ConfigParam.Predefine4 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                End If
                RecalculateGrid()
                Application.DoEvents()
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt) Then
            If ConfigParam.Predefine5 = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()

                If Master_F3 = "" Then Exit Sub
                KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""

                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
                End If
                RecalculateGrid()
                Application.DoEvents()
            End If
        End If

        ' Opens the parameter master in modify mode for the value already in the cell, passing its
        ' code from MasterParaName2Code. A non-empty Master_AltM afterwards is the changed name;
        ' it replaces the cell text and becomes the list editor's single entry.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If ConfigParam.Predefine1 = 1 Then
                frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                frmParameterPreDefine.ShowDialog(Me)
                frmParameterPreDefine.Dispose()

                If Master_AltM = "" Then Exit Sub
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                txtParaPredifine.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Master_AltM
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If ConfigParam.Predefine2 = 1 Then
                frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                frmParameterPreDefine.ShowDialog(Me)
                frmParameterPreDefine.Dispose()

                If Master_AltM = "" Then Exit Sub
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                txtParaPredifine.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = Master_AltM
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If ConfigParam.Predefine3 = 1 Then
                frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                frmParameterPreDefine.ShowDialog(Me)
                frmParameterPreDefine.Dispose()

                If Master_AltM = "" Then Exit Sub
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                txtParaPredifine.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = Master_AltM
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If ConfigParam.Predefine4 = 1 Then
                frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                frmParameterPreDefine.ShowDialog(Me)
                frmParameterPreDefine.Dispose()

                If Master_AltM = "" Then Exit Sub
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                txtParaPredifine.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = Master_AltM
            End If
        End If
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And ((e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M)) Then
            If ConfigParam.Predefine5 = 1 Then
                frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                frmParameterPreDefine.ShowDialog(Me)
                frmParameterPreDefine.Dispose()

                If Master_AltM = "" Then Exit Sub
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                txtParaPredifine.ListBox1.SelectedIndex = 0
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = Master_AltM
            End If
        End If

        ' Enter on an empty parameter 1 cell with Predefine1 = 1 opens the list editor over the
        ' cell, sized to the cell's display rectangle. Enter on a filled cell, or on a free-text
        ' parameter, falls through to the navigation at the end.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
            If ConfigParam.Predefine1 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' The short sleep and DoEvents let pending window messages be processed before the
                ' editor is shown and focused.
                Threading.Thread.Sleep(2)
                Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()

                txtParaPredifine.TextBox1.SelectionStart = 1
                ' A space and then a backspace are sent to the now-focused editor. Its text ends
                ' empty, but the editor still receives typed input. For parameter 1 this happens
                ' only when the list already has items; parameters 2 to 5 below always send it.
                If txtParaPredifine.ListBox1.Items.Count > 0 Then
                    SendKeys.Send(" ")
                    SendKeys.Send("{backspace}")

                End If

                Application.DoEvents()
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then 'when pressed enter
            If ConfigParam.Predefine2 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2

                Threading.Thread.Sleep(2)
                Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then 'when pressed enter
            If ConfigParam.Predefine3 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3

                Threading.Thread.Sleep(2)
                Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then 'when pressed enter
            If ConfigParam.Predefine4 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4

                Threading.Thread.Sleep(2)
                Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Enter And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then 'when pressed enter
            If ConfigParam.Predefine5 = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5

                Threading.Thread.Sleep(2)
                Application.DoEvents()

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' FindCol becomes the next visible column to the right in this row. It stays on the
        ' current column when there is none, as in Main Qty.
        Dim FindCol As Integer
        FindCol = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim DefaultCol As Integer
        DefaultCol = FindCol

        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                FindCol = I
                Exit For
            End If
        Next

        If e.KeyCode = Keys.Return Then
            ' With six columns the indexes never reach 75, so this reads: move right when a
            ' visible column exists. Otherwise, in the last column, focus goes to cmdSave when the
            ' next row is empty and the total equals MainQty; else the cursor moves to the next
            ' row's first parameter.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> FindCol And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or FindCol > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(FindCol)
            Else
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1).Value = Nothing And lblMainQty.Text = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        e.Handled = True

    End Sub

    ''' <summary>
    ''' A character typed on a grid cell opens the matching floating editor over that cell, seeded
    ''' with the character so the first keystroke is kept. Parameters with PredefineN = 0 get the
    ''' free-text box, PredefineN = 1 the list editor, and Main Qty the number box. Any other
    ''' PredefineN value opens nothing.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or _
       KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
            Dim ParaType As Integer
            ' Starts from Predefine1 and is replaced below by the current column's own flag.
            ParaType = ConfigParam.Predefine1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                ParaType = ConfigParam.Predefine1
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                ParaType = ConfigParam.Predefine2
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                ParaType = ConfigParam.Predefine3
            End If


            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                ParaType = ConfigParam.Predefine4
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                ParaType = ConfigParam.Predefine5
            End If

            If ParaType = 0 Then
                ' Free text is entered in proper case and limited to the column's ParaMaxChrN
                ' characters.
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
                txtParaOpen.TextBox1.SelectionStart = 1
                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1

            ElseIf ParaType = 1 Then
                'CONFIGURATION 1
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width

                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                ' The group code is set again before each open, so the list shows the master
                ' values of ItemGrpCode as adjusted in Load.
                txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode

                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The space and backspace sent after the seeded character leave it as the only
                ' text; typing R leaves "R".
                SendKeys.Send(" ")
                SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        ' Main Qty opens the number box; its Enter handler, txtNumber_Text_KeyDown, writes the
        ' quantity back.
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            ' EnterKey_NotValid is a shared flag that each editor's Enter handler in this form
            ' also sets.
            EnterKey_NotValid = True
        Else
        End If
    End Sub

    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Enter in the free-text editor commits its text to the current cell, fills a missing row
    ''' quantity with the remainder, re-totals and moves on. This handler ignores Escape.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then

        ElseIf e.KeyCode = Keys.Enter Then

            ' Enter is consumed here, so it produces no keypress in the editor.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True
            '====================================
            Dim ColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim I As Integer
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    ColIndex = I
                    Exit For
                End If
            Next
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text

            '==============Mainqty==================
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
                ' Same remainder rule as the picker path. For example, MainQty 12.5 and total 10
                ' fill in 2.5.
                KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
            End If
            RecalculateGrid()
            '=======================================
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColIndex > 85 Then
                ' With six columns the 85 tests never hold, so from a parameter column the cursor
                ' moves right to column I.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' The last row has no next row, so focus moves only to cmdSave, and only when the
                ' total already matches.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    If (Val(lblMainQty.Text)) = MainQty Then
                        cmdSave.Focus()
                    Else
                    End If
                Else
                    ' On other rows, focus goes to cmdSave when the total matches; otherwise the
                    ' cursor moves to the first visible column of the next row.
                    For I = 0 To KpGridW1.Grid.ColumnCount - 1
                        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                            ColIndex = I

                            Exit For

                        End If
                    Next

                    If (Val(lblMainQty.Text)) = MainQty Then
                        cmdSave.Focus()
                        Exit Sub
                    End If
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColIndex)
                    KpGridW1.Focus()
                End If

            End If

            '==================================
        End If
    End Sub

    ''' <summary>
    ''' Hides the free-text editor whenever it loses focus, including after Enter returns focus to
    ''' the grid. Text not committed by Enter is not written to the cell.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub

    Private Sub txtParaPredifine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load
    End Sub

    Private Sub txtParaPredifine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.LostFocus

    End Sub

    ''' <summary>
    ''' Keys in the list editor. F3 or Alt+C opens the parameter picker, and Alt+M or Ctrl+M opens
    ''' the master modify form. When either returns a name, it becomes the editor's only list entry
    ''' and the code falls through to the same commit as Enter. Escape and every other key return
    ''' without committing.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt Then

            Dim F3Length As Integer
            ' The current parameter column's max length, passed to the picker. Parameter 1's value
            ' is the fallback.
            F3Length = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then F3Length = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then F3Length = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then F3Length = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then F3Length = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then F3Length = ConfigParam.ParaMaxChr5

            frmParameterPreDefine.ParaMaxWidthChr = F3Length
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            ' The parameter number comes from the editor's ListLoadType, which was set when the
            ' editor was opened.
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5

            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            If Master_F3 = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_F3)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_F3

            ' Both shared results are cleared after use, so the next picker or modify call starts
            ' empty.
            Master_F3 = ""
            Master_AltM = ""
        ElseIf (e.Alt And e.KeyCode = Keys.M) Or (e.Control And e.KeyCode = Keys.M) Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            ' The highlighted list entry is the one opened for modification; its name is resolved
            ' to a code for ParaMasterCode below.
            txtParaPredifine.TextBox1.Text = txtParaPredifine.ListBox1.Text

            Dim refreshMasterNo As Integer
            refreshMasterNo = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then refreshMasterNo = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then refreshMasterNo = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then refreshMasterNo = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then refreshMasterNo = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then refreshMasterNo = ConfigParam.ParaMaxChr5

            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 1, 0, ItemGrpCode)
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 2, 0, ItemGrpCode)
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 3, 0, ItemGrpCode)
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 4, 0, ItemGrpCode)
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 5, 0, ItemGrpCode)

            frmParameterPreDefine.ShowDialog(Me)

            frmParameterPreDefine.Dispose()
            ' An empty Master_AltM after the dialog means nothing changed. The editor stays open
            ' and nothing is committed.
            If Master_AltM = "" Then Exit Sub

            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_AltM)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_AltM
            Master_AltM = ""
            Master_F3 = ""

        ElseIf e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If

        ' Reached for Enter, or after a picker or modify dialog returned a name.
        e.SuppressKeyPress = True
        e.Handled = True
        EnterKey_NotValid = True
        EnterKey_GridList = True
        '====================================
        Dim ColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
        Dim I As Integer
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                ColIndex = I
                Exit For
            End If
        Next

        ' The cell gets the master's name for the selected list entry, found by resolving the list
        ' text to a code and back, rather than the text typed into the editor. After F3 or Alt+M,
        ' that entry is the returned name.
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code((txtParaPredifine.ListBox1.Text), 1, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code((txtParaPredifine.ListBox1.Text), 2, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code((txtParaPredifine.ListBox1.Text), 3, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code((txtParaPredifine.ListBox1.Text), 4, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code((txtParaPredifine.ListBox1.Text), 5, 0, ItemGrpCode))

        KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
        ' The editor is hidden and the grid focused before the quantity fill and re-total, and
        ' DoEvents lets the focus change be processed first.
        txtParaPredifine.Visible = False
        KpGridW1.Focus()
        Application.DoEvents()

        '==============Mainqty==================
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), ConfInventoryVij.QtyDecimal)
        End If
        RecalculateGrid()
        Application.DoEvents()
        '=======================================

        If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColIndex > 85 Then
            ' As in the free-text handler, the 85 tests never hold with six columns, and from a
            ' parameter column Main Qty is found to the right.
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)

            KpGridW1.Focus()
        Else
            ' The last row has no next row, so only a matching total moves focus, to cmdSave.
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                If (Val(lblMainQty.Text)) = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
            Else
                For I = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        ColIndex = I

                        Exit For

                    End If
                Next

                If (Val(lblMainQty.Text)) = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                End If

                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColIndex)
                KpGridW1.Focus()
            End If
        End If

    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load

    End Sub

    ''' <summary>
    ''' Enter in the number box writes a formatted quantity to the Main Qty cell and re-totals. It
    ''' then moves to the next row's first parameter while the total differs from MainQty, or hides
    ''' the box and focuses cmdSave when it matches. This handler ignores Escape.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Val keeps only a leading number, so "12kg" is read as 12. Empty or non-numeric text
            ' gives 0 and is replaced by "0.00" before formatting; "abc" becomes 0.00.
            If Val(txtNumber.TextBox1.Text) = 0 Then
                txtNumber.TextBox1.Text = "0.00"
            End If

            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, ConfInventoryVij.QtyDecimal)
            End If

            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True

            ' Re-totals before navigating, because the decision below compares the new total with
            ' MainQty.
            RecalculateGrid()

            Dim ColIndex As Integer = KpGridW1.Grid.CurrentCell.ColumnIndex
            Dim I As Integer
            ' Main Qty is the last column, so no visible column is found to the right. ColIndex
            ' stays on the current column and the else branch below runs.
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    ColIndex = I
                    Exit For
                End If
            Next

            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColIndex And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColIndex > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' For example, MainQty 10 with rows of 4 and 5 totals 9, so the cursor moves to
                ' the next row for the missing 1. Entering 1 there makes 10, and focus goes to
                ' cmdSave.
                If (Val(lblMainQty.Text)) <> MainQty Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                ElseIf (Val(lblMainQty.Text)) = MainQty Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                End If
            End If
            ' Hides the box on the paths that did not exit early.
            txtNumber.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Centres the form in the primary screen's working area once it is shown, when Load has fixed
    ''' its width. A 1920 x 1040 area and a 705 x 500 form give about (608, 270).
    ''' </summary>
    Private Sub frmItemParameter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
    End Sub

    ''' <summary>
    ''' Replaces the grid with the default set. It clears the filled rows, loads the rows stored
    ''' under GridSrNo -1 for the same ModifyCode, and re-totals; nothing is saved until cmdSave.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        BlankGrid()
        LoadDefaultGrid(-1)
        RecalculateGrid()
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Loads rows like LoadGridModify, but takes the GridSrNo from the argument; Button1 passes -1.
    ''' Only the returned rows are overwritten, so BlankGrid runs first.
    ''' </summary>
    Private Sub LoadDefaultGrid(ByVal GridRowIndex As Integer)
        Dim rsTmp As New ADODB.Recordset
        Dim tmpSQL As String = "SELECT *  FROM ProcessBomParameter " & _
                                " where   GridSrNo = " & GridRowIndex & "  and Mastercode =" & ModifyCode & _
                                " order by Srno "
        Dim I As Integer
        I = 0
        rsTmp = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)
        Do While Not (rsTmp.EOF)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P1").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P2").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P3").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P4").Value)
            KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(rsTmp.Fields("P5").Value)

            KpGridW1.Grid.Rows(I).Cells(GrdTag_MainQty).Value = KPQuantityFormat(rsTmp.Fields("V1").Value, ConfInventoryVij.QtyDecimal)
            I = I + 1
            rsTmp.MoveNext()
        Loop
        rsTmp.Close()
        rsTmp = Nothing
    End Sub
    ''' <summary>
    ''' Clears every column of each row from the top down to the first row whose column 0, the first
    ''' parameter, is empty. Len of an empty cell value is 0. Rows below that gap are left alone,
    ''' matching how save treats the first empty row as the end of the set.
    ''' </summary>
    Private Sub BlankGrid()
        Dim I As Integer
        Dim J As Integer

        For I = 0 To KpGridW1.Grid.RowCount - 1

            If Len(KpGridW1.Grid.Rows(I).Cells(0).Value) = 0 Then
                Exit For
            Else
                For J = 0 To KpGridW1.Grid.ColumnCount - 1
                    KpGridW1.Grid.Rows(I).Cells(J).Value = Nothing
                Next
            End If

        Next

    End Sub

    ''' <summary>
    ''' Applies saved widths from the columnconfig rows of type 'Parameter_Opn', matching each row
    ''' by its tagname to one of the six columns. Tags that match nothing are ignored. Columns with
    ''' no row keep the widths set in Load, and when a tag appears twice the later row's width wins.
    ''' </summary>
    Private Sub GridColumnSetting()
        Dim rsTmp As Recordset
        rsTmp = New Recordset

        rsTmp = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_Opn'", 1)
        Do While Not rsTmp.EOF
            If rsTmp.Fields("tagname").Value = "GrdTag_P_Opn_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(rsTmp.Fields("width").Value)
            End If
            If rsTmp.Fields("tagname").Value = "GrdTag_P_Opn_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(rsTmp.Fields("width").Value)
            End If
            If rsTmp.Fields("tagname").Value = "GrdTag_P_Opn_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(rsTmp.Fields("width").Value)
            End If
            If rsTmp.Fields("tagname").Value = "GrdTag_P_Opn_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(rsTmp.Fields("width").Value)
            End If
            If rsTmp.Fields("tagname").Value = "GrdTag_P_Opn_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(rsTmp.Fields("width").Value)
            End If


            If rsTmp.Fields("tagname").Value = "GrdTag_P_Opn_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(rsTmp.Fields("width").Value)
            End If

            rsTmp.MoveNext()
        Loop
    End Sub

    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' lblMainQty is the value cmdSave_Click and each editor's Enter navigation compare with
        ' MainQty, so the editors, F9 and Button1 call this after quantities change.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class

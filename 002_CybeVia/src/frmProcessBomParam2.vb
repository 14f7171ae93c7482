''' <summary>
''' Lets the user split an item's process quantity across combinations of up to five configured
''' parameters and saves the breakdown to ProcessBomParameter. The load handler builds an 81-column
''' grid from the item group's parameter configuration. It picks one parameter whose values become
''' value-column headings (GrdColumnerParam), fills rows through LoadGridModify, and RecalculateGrid
''' keeps lblMainQty at the MainQty column total. Typing or Enter in a cell opens one of three
''' overlay editors (free text, predefined list, number) placed over the cell; their Enter handlers
''' write back, recalculate and move the cursor. Saving requires the total to match MainQty and each
''' checked predefined value to resolve to a master code, then rewrites this GridNo's records.
''' GridNo -1 rows can be loaded into other grids with F11 and, after a save, copied to other grid
''' rows.
''' </summary>
Public Class frmProcessBomParam2
    ''' <summary>
    ''' True only between a mouse-down and mouse-up on lblTitle; while set, mouse moves on the title
    ''' reposition the form.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner at mouse-down, kept so the form does not jump
    ''' under the cursor while dragging.
    ''' </summary>
    Dim mousex, mousey As Integer
    Dim vvalidDate As Boolean
    Dim ConfigMisc3 As udtConfigMisc3
    ''' <summary>
    ''' Per parameter slot, filled at load with the maximum character count and the predefine flag
    ''' joined by "@@@@@"; slots beyond ConfigParam.SrNo stay Nothing.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    ''' <summary>
    ''' Both are overwritten at load with ConfigParam.SrNo, the number of configured parameters; 5
    ''' is only the value before load.
    ''' </summary>
    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5

    Dim ConfigMisc As udtConfigMisc
    Dim tmpPrefix As String
    Dim tmpLength As Integer
    Dim tmpStartBCN As Long
    Dim tmpAlphanumeric_Type As Boolean
    Dim tmpModeBarcodeSemi As Boolean

    ''' <summary>
    ''' Set by the caller before showing the form: the quantity the rows must add up to, the item
    ''' and its group, the ProcessBomParameter Mastercode (ModifyCode), the bin, machine and process
    ''' codes, and GridNo, the GridSrNo this form edits, where -1 selects the rows that F11 loads
    ''' into other grids.
    ''' </summary>
    Public MainQty As Double
    Public ItemMasterCode As Long
    Public ItemGrpCode As Long
    Public ModifyCode As Long
    Public BinCode As Long
    Public MCCode As Long
    Public ProcessCode As Long
    Public GridNo As Integer

    ''' <summary>
    ''' Display names only, joined into lblItem at load.
    ''' </summary>
    Public ItemName As String
    Public ProcessName As String
    Public MCName As String
    Public BINName As String
    ''' <summary>
    ''' Set by each editor commit and by F9; after saving a GridNo -1 grid it decides whether
    ''' copying the rows to other grid rows is offered.
    ''' </summary>
    Public P_GridChanges As Boolean = False
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    ''' <summary>
    ''' Grid column layout: five blocks of 16 columns, each a parameter column (0, 16, 32, 48, 64)
    ''' followed by 15 value columns, so column n belongs to parameter n \ 16 + 1; for example
    ''' column 37 is Param3_5.
    ''' </summary>
    Dim GrdTag_Param1 As Integer = 0
    Dim GrdTag_Param1_1 As Integer = 1
    Dim GrdTag_Param1_2 As Integer = 2
    Dim GrdTag_Param1_3 As Integer = 3
    Dim GrdTag_Param1_4 As Integer = 4
    Dim GrdTag_Param1_5 As Integer = 5
    Dim GrdTag_Param1_6 As Integer = 6
    Dim GrdTag_Param1_7 As Integer = 7
    Dim GrdTag_Param1_8 As Integer = 8
    Dim GrdTag_Param1_9 As Integer = 9
    Dim GrdTag_Param1_10 As Integer = 10
    Dim GrdTag_Param1_11 As Integer = 11
    Dim GrdTag_Param1_12 As Integer = 12
    Dim GrdTag_Param1_13 As Integer = 13
    Dim GrdTag_Param1_14 As Integer = 14
    Dim GrdTag_Param1_15 As Integer = 15

    Dim GrdTag_Param2 As Integer = 16
    Dim GrdTag_Param2_1 As Integer = 17
    Dim GrdTag_Param2_2 As Integer = 18
    Dim GrdTag_Param2_3 As Integer = 19
    Dim GrdTag_Param2_4 As Integer = 20
    Dim GrdTag_Param2_5 As Integer = 21
    Dim GrdTag_Param2_6 As Integer = 22
    Dim GrdTag_Param2_7 As Integer = 23
    Dim GrdTag_Param2_8 As Integer = 24
    Dim GrdTag_Param2_9 As Integer = 25
    Dim GrdTag_Param2_10 As Integer = 26
    Dim GrdTag_Param2_11 As Integer = 27
    Dim GrdTag_Param2_12 As Integer = 28
    Dim GrdTag_Param2_13 As Integer = 29
    Dim GrdTag_Param2_14 As Integer = 30
    Dim GrdTag_Param2_15 As Integer = 31

    Dim GrdTag_Param3 As Integer = 32
    Dim GrdTag_Param3_1 As Integer = 33
    Dim GrdTag_Param3_2 As Integer = 34
    Dim GrdTag_Param3_3 As Integer = 35
    Dim GrdTag_Param3_4 As Integer = 36
    Dim GrdTag_Param3_5 As Integer = 37
    Dim GrdTag_Param3_6 As Integer = 38
    Dim GrdTag_Param3_7 As Integer = 39
    Dim GrdTag_Param3_8 As Integer = 40
    Dim GrdTag_Param3_9 As Integer = 41
    Dim GrdTag_Param3_10 As Integer = 42
    Dim GrdTag_Param3_11 As Integer = 43
    Dim GrdTag_Param3_12 As Integer = 44
    Dim GrdTag_Param3_13 As Integer = 45
    Dim GrdTag_Param3_14 As Integer = 46
    Dim GrdTag_Param3_15 As Integer = 47


    Dim GrdTag_Param4 As Integer = 48
    Dim GrdTag_Param4_1 As Integer = 49
    Dim GrdTag_Param4_2 As Integer = 50
    Dim GrdTag_Param4_3 As Integer = 51
    Dim GrdTag_Param4_4 As Integer = 52
    Dim GrdTag_Param4_5 As Integer = 53
    Dim GrdTag_Param4_6 As Integer = 54
    Dim GrdTag_Param4_7 As Integer = 55
    Dim GrdTag_Param4_8 As Integer = 56
    Dim GrdTag_Param4_9 As Integer = 57
    Dim GrdTag_Param4_10 As Integer = 58
    Dim GrdTag_Param4_11 As Integer = 59
    Dim GrdTag_Param4_12 As Integer = 60
    Dim GrdTag_Param4_13 As Integer = 61
    Dim GrdTag_Param4_14 As Integer = 62
    Dim GrdTag_Param4_15 As Integer = 63

    Dim GrdTag_Param5 As Integer = 64
    Dim GrdTag_Param5_1 As Integer = 65
    Dim GrdTag_Param5_2 As Integer = 66
    Dim GrdTag_Param5_3 As Integer = 67
    Dim GrdTag_Param5_4 As Integer = 68
    Dim GrdTag_Param5_5 As Integer = 69
    Dim GrdTag_Param5_6 As Integer = 70
    Dim GrdTag_Param5_7 As Integer = 71
    Dim GrdTag_Param5_8 As Integer = 72
    Dim GrdTag_Param5_9 As Integer = 73
    Dim GrdTag_Param5_10 As Integer = 74
    Dim GrdTag_Param5_11 As Integer = 75
    Dim GrdTag_Param5_12 As Integer = 76
    Dim GrdTag_Param5_13 As Integer = 77
    Dim GrdTag_Param5_14 As Integer = 78
    Dim GrdTag_Param5_15 As Integer = 79

    ''' <summary>
    ''' The quantity column right after the last block; RecalculateGrid totals it into lblMainQty.
    ''' </summary>
    Dim GrdTag_MainQty As Integer = 80


    ''' <summary>
    ''' Grid ColumnCount set at load, giving column indexes 0 to 80.
    ''' </summary>
    Dim GrdTag_TotalColumns As Integer = 81
    ''' <summary>
    ''' Index of the parameter column whose values appear as value-column headings. It starts at 0,
    ''' which equals GrdTag_Param1, so Param1 plays this role unless LoadColumnerField matches
    ''' another caption; save validation skips this parameter and InsertGridChanges fills it from
    ''' the heading of each non-empty value cell.
    ''' </summary>
    Dim GrdColumnerParam As Integer = 0




    ''' <summary>
    ''' Starts a drag of the form by its title label.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Offsets in screen coordinates; e.g. cursor at 500 with the form's left edge at 420
        ' stores 80.
        mousex = System.Windows.Forms.Cursor.Position.X - Me.Left
        mousey = System.Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        ' Moves the form only while the button is held since lblTitle_MouseDown.
        If drag Then
            ' Keeps the stored offset; e.g. cursor at 600 with offset 80 puts the left edge at
            ' 520.
            Me.Top = System.Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = System.Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Form-level shortcuts for closing, saving and reloading the GridNo -1 rows.
    ''' </summary>
    Private Sub frmProcessBomParam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape closes without saving, whether or not save is enabled.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Exit Sub
        End If

        ' While save is disabled (from the start of a save onward) every other shortcut, F11
        ' included, is ignored.
        If cmdSave.Enabled = False Then Exit Sub
        ' And binds tighter than Or, so this reads Ctrl+S, Alt+S or F2; all three go through the
        ' button handler and its checks.
        If e.KeyCode = Keys.S And e.Control = True Or e.KeyCode = Keys.S And e.Alt = True Or e.KeyCode = Keys.F2 And cmdSave.Enabled = True Then
            cmdSave_Click(sender, e)
        ElseIf e.KeyCode = Keys.F11 And Button1.Visible = True Then
            Call Button1_Click_1(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Validates, writes and optionally propagates the grid. The quantity check and the per-cell
    ''' master check run before cmdSave is disabled, so a failed check returns with save still
    ''' usable; once the button is disabled the form closes at the end.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Guards against a second run from a shortcut after the button was disabled.
        If cmdSave.Enabled = False Then Exit Sub
        Dim LastRowIndex As Integer
        For LastRowIndex = 1 To (KpGridW1.Grid.RowCount - 1)
            If KpGridW1.Grid.Rows(LastRowIndex).Cells(0).Value = vbNullString Then Exit For
        Next
        LastRowIndex = LastRowIndex - 1
        ' The label text and the Double compare as numbers; e.g. a total of "95.00" against
        ' MainQty 100 fails. YesNoClick is cleared before the dialog and read after it: 0 or 27
        ' aborts and returns focus to the grid, any other value lets the save go on despite the
        ' mismatch.
        If lblMainQty.Text <> MainQty Then
            YesNoClick = 0
            ' Message dialog pattern used throughout: image, title and text are set on the form
            ' object, it is shown modally over this form, then disposed.
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Data !"
            frmMsgOk.lblMsg.Text = "Parameter quantity is not matched with Item's Quantity."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            If YesNoClick = 27 Or YesNoClick = 0 Then
                KpGridW1.Focus()
                Exit Sub
            End If
        End If

        ' Reloaded so the check uses the configuration InsertGridChanges will use; ItemGrpCode may
        ' already be -1 from the load handler.
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        Dim RowIndex As Integer
        Dim ColumnIndex As Integer
        For RowIndex = 0 To KpGridW1.Grid.Rows.Count - 1
            ' Rows are read top down and the first blank Param1 cell ends the list, so rows after
            ' a gap are neither checked nor saved.
            If KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param1).Value = vbNullString Then Exit For
            ' Only the first ConfigParam.SrNo parameters are checked, and of those only ones
            ' flagged Predefine = 1 that are not the heading parameter; free-text parameters
            ' accept anything.
            For ColumnIndex = 0 To ConfigParam.SrNo - 1
                If ColumnIndex = 0 And ConfigParam.Predefine1 = 1 And GrdColumnerParam <> GrdTag_Param1 Then
                    ' A result of 0 from MasterParaName2Code is treated as an unknown name for
                    ' this slot and group; the message gives the 1-based row number.
                    If GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater1 in Row No " & RowIndex + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        ' Puts the caret on the failing cell so it can be corrected straight away.
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param1)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf ColumnIndex = 1 And ConfigParam.Predefine2 = 1 And GrdColumnerParam <> GrdTag_Param2 Then
                    If GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater2 in Row No " & RowIndex + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param2)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf ColumnIndex = 2 And ConfigParam.Predefine3 = 1 And GrdColumnerParam <> GrdTag_Param3 Then
                    If GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater3 in Row No " & RowIndex + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param3)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf ColumnIndex = 3 And ConfigParam.Predefine4 = 1 And GrdColumnerParam <> GrdTag_Param4 Then
                    If GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater4 in Row No " & RowIndex + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param4)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                ElseIf ColumnIndex = 4 And ConfigParam.Predefine5 = 1 And GrdColumnerParam <> GrdTag_Param5 Then
                    If GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode) = 0 Then
                        YesNoClick = 0
                        frmMsgOk.MsgImg.Image = My.Resources.AutoNo
                        frmMsgOk.lblTitle.Text = "Invalid Data !"
                        frmMsgOk.lblMsg.Text = "Invalid Paramater5 in Row No " & RowIndex + 1 & "."
                        frmMsgOk.ShowDialog(Me)
                        frmMsgOk.Dispose()
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param5)
                        KpGridW1.Focus()
                        Exit Sub
                    End If
                End If
            Next
        Next
        ' From here the save runs to the end; disabling the button also blocks the keyboard
        ' shortcuts.
        cmdSave.Enabled = False
        ' For GridNo -1 the previous rows are kept aside first: any older -100 copy is deleted,
        ' then the current -1 rows are renumbered to -100, so InsertGridChanges, which deletes by
        ' GridNo, starts from nothing while the old version stays available under -100.
        If GridNo = -1 Then
            Dim Sql As String
            Sql = "Delete from  ProcessBomParameter where  GridSrNo = -100  and Mastercode =" & ModifyCode & ""
            C_EQ.RunTmpSqlQueryExecute(Sql, 1)
            Sql = "Update ProcessBomParameter  Set  GridSrNo = -100  where  GridSrNo = -1  and Mastercode =" & ModifyCode & ""
            C_EQ.RunTmpSqlQueryExecute(Sql, 1)
        End If
        ' Deletes and rewrites this GridNo's records from the grid.
        InsertGridChanges()

        If GridNo = -1 Then
            ' 101 slots; filling starts at index 1, so at most 100 grid numbers can be recorded.
            GlobalVariables.Pick_Item_Array = New String(100) {}

            ' rs1 holds the reference parent-group configuration, rs2 first the new -1 rows and
            ' later the list of grid rows, rs3 the configuration of each grid row's item.
            Dim rs1 As New ADODB.Recordset
            Dim rs2 As New ADODB.Recordset
            Dim rs3 As New ADODB.Recordset
            Dim EndModifyDetectParameter As Boolean = False
            Dim Sql As String
            Dim i As Integer
            rs1.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            rs2.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            ' Reads back the rows just inserted; only the first record's ItemCode is used below,
            ' to find the reference parent-group configuration.
            Sql = "Select ItemCode,P1,P2,P3,P4,P5,V1 from  ProcessBomParameter where  GridSrNo = -1  and Mastercode =" & ModifyCode & " Order By P1,P2,P3,P4,P5,V1"
            rs2 = C_EQ.RunTmpSqlQueryReturn(Sql, 1)
            ' Copying is offered only when something was edited since load; otherwise the -100
            ' copy is left in place.
            If P_GridChanges = True Then
                YesNoClick = 0
                frmMsgYesNo.MsgImg.Image = My.Resources.save
                frmMsgYesNo.lblTitle.Text = "Records Changed ?"
                frmMsgYesNo.lblMsg.Text = "Do you want to apply changes to items ?"
                frmMsgYesNo.ShowDialog(Me)
                frmMsgYesNo.Dispose()

                ' Declining (0) or Escape (27) drops the -100 copy and keeps the new -1 rows
                ' without touching other grid rows.
                If YesNoClick = 0 Or YesNoClick = 27 Then
                    Sql = "Delete from  ProcessBomParameter where  GridSrNo =-100  and Mastercode =" & ModifyCode & ""
                    C_EQ.RunTmpSqlQueryExecute(Sql, 1)
                Else
                    ' lblApplyChanges is cleared and shown while the rows are updated.
                    lblApplyChanges.Text = ""
                    lblApplyChanges.Visible = True
                    ' Global that the load handler resets to False; it is True while
                    ' SaveTopValuesToBootom runs for the rows below.
                    Pick_Apply_Qty = True
                    i = 1
                    ' Parent group of the reference item, left-joined to its ParameterConfig row,
                    ' so P1 to P5 can be Null when the group has none.
                    Sql = "Select M1.V11,Code,Name,NumberOfParameter,ParameterConfig.P1,ParameterConfig.P2,ParameterConfig.P3,ParameterConfig.P4,ParameterConfig.P5 From Master1  as M1  Left Join  ParameterConfig    On M1.Code=ParameterConfig.ItemGrpCode   Where  M1.Code In (  Select ParentGrp  From Master1 Where Code=" & rs2.Fields("ItemCode").Value.ToString & ")"
                    rs1 = C_EQ.RunSqlQueryReturn(Sql, 1)


                    ' One record per existing grid row (GridSrNo 0 and up) of this Mastercode,
                    ' with its item, process, machine and bin, so each grid row is considered
                    ' once.
                    Sql = "Select  GridSrNo ,ItemCode,ProcessCode,MCCode,BinCode from  ProcessBomParameter Where GridSrNo>=0  and Mastercode =" & ModifyCode & "  Group BY  GridSrNo ,ItemCode,ProcessCode,MCCode,BinCode"
                    rs2 = C_EQ.RunTmpSqlQueryReturn(Sql, 1)
                    Do Until rs2.EOF
                        ' The same parent-group lookup for this grid row's item, compared with rs1
                        ' below.
                        Sql = "Select M1.V11,Code,Name,NumberOfParameter,ParameterConfig.P1,ParameterConfig.P2,ParameterConfig.P3,ParameterConfig.P4,ParameterConfig.P5 From Master1  as M1  Left Join  ParameterConfig    On M1.Code=ParameterConfig.ItemGrpCode   Where  M1.Code In (  Select ParentGrp  From Master1 Where Code=" & rs2.Fields("ItemCode").Value.ToString & ")"
                        rs3 = C_EQ.RunSqlQueryReturn(Sql, 1)

                        ' Rows whose parent group has a different V11 are skipped. With equal V11
                        ' of 0 the row is updated without further checks; otherwise
                        ' NumberOfParameter and the P columns named in the condition must also be
                        ' equal.
                        If rs1.Fields("V11").Value = rs3.Fields("V11").Value Then
                            If rs1.Fields("V11").Value = 0 Then
                                SaveTopValuesToBootom(rs2.Fields("GridSrNo").Value, rs2.Fields("ItemCode").Value, rs2.Fields("ProcessCode").Value, rs2.Fields("MCCode").Value, rs2.Fields("BinCode").Value)
                                ' i starts at 1 and advances only when a row is updated, so the
                                ' array lists updated GridSrNo values in record order.
                                Pick_Item_Array(i) = rs2.Fields("GridSrNo").Value
                                i = i + 1
                            ElseIf rs1.Fields("NumberOfParameter").Value = rs3.Fields("NumberOfParameter").Value And rs1.Fields("P1").Value = rs3.Fields("P2").Value And rs1.Fields("P2").Value = rs3.Fields("P3").Value And rs1.Fields("P4").Value = rs3.Fields("P4").Value And rs1.Fields("P5").Value = rs3.Fields("P5").Value Then
                                SaveTopValuesToBootom(rs2.Fields("GridSrNo").Value, rs2.Fields("ItemCode").Value, rs2.Fields("ProcessCode").Value, rs2.Fields("MCCode").Value, rs2.Fields("BinCode").Value)
                                Pick_Item_Array(i) = rs2.Fields("GridSrNo").Value
                                i = i + 1
                            End If
                        End If

                        rs2.MoveNext()
                    Loop
                    ' The -100 copy is dropped once copying finishes.
                    Sql = "Delete from  ProcessBomParameter where  GridSrNo =-100  and Mastercode =" & ModifyCode & ""
                    C_EQ.RunTmpSqlQueryExecute(Sql, 1)
                End If
            End If
        End If
        ' Left at 1 when the form closes after a completed save; the early returns above leave
        ' whatever value the dialogs set.
        YesNoClick = 1
        Me.Close()
    End Sub
    'Save Gird changes to databsae
    Private Sub InsertGridChanges()
        ' Each non-empty value cell becomes one record, not each grid row: the row's parameters
        ' plus that cell's column heading as the heading parameter, with the cell's number in V1
        ' and 0 in V2. Any exception is caught here and the method returns silently, keeping the
        ' records inserted so far.
        Try
            Dim RsTmp As New ADODB.Recordset
            ' SrNo counter shared by all rows, so records are numbered 1, 2, 3 in grid order
            ' across the whole GridNo.
            Dim i As Integer = 1
            Dim Sql As String

            Dim P1 As String
            Dim P2 As String
            Dim P3 As String
            Dim P4 As String
            Dim P5 As String

            Dim RowIndex As Integer
            Dim ColumnIndex As Integer
            Dim P_Value As Double


            Dim ArrayparaMaster() As String

            ' Existing records for this GridNo and Mastercode are removed first; the grid is the
            ' complete new content.
            Sql = "Delete from  ProcessBomParameter where  GridSrNo = " & GridNo & "  and Mastercode =" & ModifyCode & ""
            RsTmp = C_EQ.RunTmpSqlQueryExecute(Sql, 1)
            For RowIndex = 0 To KpGridW1.Grid.Rows.Count - 1
                ' The first row with an empty Param1 cell ends the whole method, not only the
                ' loop.
                If KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param1).Value = vbNullString Then Exit Sub
                ' Six slots (0 to 5); only 0 to 4 go to P1 to P5, and slots beyond
                ' ConfigParam.SrNo stay Nothing.
                ReDim ArrayparaMaster(6 - 1)
                ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
                For ColumnIndex = 0 To ConfigParam.SrNo - 1

                    ' Predefined parameters are stored as "@#@#@#" followed by the master code
                    ' looked up from the shown name, free-text ones exactly as typed; e.g. a name
                    ' whose code is 12 is stored as "@#@#@#12".
                    If ColumnIndex = 0 And ConfigParam.Predefine1 = 1 Then
                        ArrayparaMaster(ColumnIndex) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                    ElseIf ColumnIndex = 1 And ConfigParam.Predefine2 = 1 Then
                        ArrayparaMaster(ColumnIndex) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                    ElseIf ColumnIndex = 2 And ConfigParam.Predefine3 = 1 Then
                        ArrayparaMaster(ColumnIndex) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                    ElseIf ColumnIndex = 3 And ConfigParam.Predefine4 = 1 Then
                        ArrayparaMaster(ColumnIndex) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                    ElseIf ColumnIndex = 4 And ConfigParam.Predefine5 = 1 Then
                        ArrayparaMaster(ColumnIndex) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                    Else
                        If ColumnIndex = 0 Then
                            ArrayparaMaster(ColumnIndex) = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param1).Value
                        ElseIf ColumnIndex = 1 Then
                            ArrayparaMaster(ColumnIndex) = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param2).Value
                        ElseIf ColumnIndex = 2 Then
                            ArrayparaMaster(ColumnIndex) = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param3).Value
                        ElseIf ColumnIndex = 3 Then
                            ArrayparaMaster(ColumnIndex) = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param4).Value
                        ElseIf ColumnIndex = 4 Then
                            ArrayparaMaster(ColumnIndex) = KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param5).Value
                        End If
                    End If
                Next
                P1 = ""
                ' The 15 value columns after the heading parameter column; e.g. with
                ' GrdColumnerParam 16 this scans columns 17 to 31. Empty cells produce no record.
                For ColumnIndex = GrdColumnerParam + 1 To GrdColumnerParam + 15
                    ' Each non-empty cell overwrites the heading parameter's slot with the code of
                    ' that column's caption, so every record carries the value column it came
                    ' from; P_Value takes the cell's number.
                    If KpGridW1.Grid.Rows(RowIndex).Cells(ColumnIndex).Value <> vbNullString Then
                        If GrdColumnerParam = GrdTag_Param1 Then
                            ArrayparaMaster(0) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColumnIndex).Name, 1, 0, ItemGrpCode)
                            P_Value = KpGridW1.Grid.Rows(RowIndex).Cells(ColumnIndex).Value
                        ElseIf GrdColumnerParam = GrdTag_Param2 Then
                            ArrayparaMaster(1) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColumnIndex).Name, 2, 0, ItemGrpCode)
                            P_Value = KpGridW1.Grid.Rows(RowIndex).Cells(ColumnIndex).Value
                        ElseIf GrdColumnerParam = GrdTag_Param3 Then
                            ArrayparaMaster(2) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColumnIndex).Name, 3, 0, ItemGrpCode)
                            P_Value = KpGridW1.Grid.Rows(RowIndex).Cells(ColumnIndex).Value
                        ElseIf GrdColumnerParam = GrdTag_Param4 Then
                            ArrayparaMaster(3) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColumnIndex).Name, 4, 0, ItemGrpCode)
                            P_Value = KpGridW1.Grid.Rows(RowIndex).Cells(ColumnIndex).Value
                        ElseIf GrdColumnerParam = GrdTag_Param5 Then
                            ArrayparaMaster(4) = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColumnIndex).Name, 5, 0, ItemGrpCode)
                            P_Value = KpGridW1.Grid.Rows(RowIndex).Cells(ColumnIndex).Value
                        End If
                        ' Text values are quoted with single quotes doubled; codes and P_Value are
                        ' concatenated as they are, and FormID is inserted empty.
                        P1 = "Insert into  ProcessBomParameter (FormID,Mastercode,GridSrNo,ProcessCode,ItemCode,MCCode,BinCode,SrNo,P1,P2,P3,P4,P5,V1,V2) VALUES ( '', " & "" & ModifyCode & "," & GridNo & " ," & ProcessCode & "," & ItemMasterCode & "," & MCCode & "," & BinCode & ","
                        P1 = P1 & " " & i & ",'" & Replace(ArrayparaMaster(0), "'", "''") & "','" & Replace(ArrayparaMaster(1), "'", "''") & "','" & Replace(ArrayparaMaster(2), "'", "''") & "','" & Replace(ArrayparaMaster(3), "'", "''") & "','" & Replace(ArrayparaMaster(4), "'", "''") & "'," & P_Value & ",0) "
                        RsTmp = C_EQ.RunTmpSqlQueryExecute(P1, 1)
                        i = i + 1
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the grid for the current configuration, then loads data and sizes the form. Captions
    ''' must be set before LoadColumnerField compares them with the heading parameter name, and
    ''' visibility must be final before widths are summed.
    ''' </summary>
    Private Sub frmProcessBomParam_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblItem.Text = "Process : " & ProcessName & " ; Item : " & ItemName & " ; MC : " & MCName & " ; Bin : " & BINName
        lblOpnStk.Text = "Main Qty : " & KPQuantityFormat(MainQty, GlobalConstant.ConfInventoryVij.QtyDecimal)
        ConfigMisc3 = LoadConfigMiscInfo3(7)


        ' New columns start visible, so value columns stay shown unless LoadColumnerField hides
        ' them.
        KpGridW1.Grid.ColumnCount = GrdTag_TotalColumns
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

        ' All parameter columns start hidden; the loop below shows only the configured ones.
        KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
        KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
        KpGridW1.Grid.Columns(GrdTag_MainQty).Visible = True


        ' A fixed 100 rows; saving and BlankGrid stop at the first empty row.
        KpGridW1.Grid.RowCount = 100

        Dim CntMin As Integer
        Dim ColMin As Integer
        Dim Lastvisibleindex As Integer


        ' The F11 reload of the -1 rows is offered only when editing another grid.
        If GridNo = -1 Then Button1.Visible = False Else Button1.Visible = True
        Dim row As DataGridViewRow
        ' Row headers show 1-based row numbers.
        For Each row In KpGridW1.Grid.Rows
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next


        Dim ItemGroup As MasterStuctures.udtMasterItemGrp

        ItemGroup = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        ' Groups whose ParameterConfigType is 0 use the configuration stored under group -1. This
        ' overwrites the public ItemGrpCode, so every later lookup and query on this form uses -1
        ' as well.
        If ItemGroup.ParameterConfigType = 0 Then ItemGrpCode = -1

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        tmpStartBCN = 1

        ' SrNo is the number of configured parameters; the loop below handles up to 5.
        ConfigNoOfParaDefine = ConfigParam.SrNo
        ItemNoOfParaDefine = ConfigParam.SrNo


        ' For each configured slot: caption its parameter column from the configuration, show it
        ' and record the max-length/predefine pair; e.g. SrNo 3 shows columns 0, 16 and 32.
        For CntMin = 0 To ConfigParam.SrNo - 1
            KpGridW1.Grid.Columns(GrdTag_Param1 + CntMin).Visible = True
            If CntMin = 0 Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Name = ConfigParam.ParaCaption1
                KpGridW1.Grid.Columns(GrdTag_Param1).Visible = True
                tmpParaSetting(CntMin) = ConfigParam.ParaMaxChr1 & "@@@@@" & ConfigParam.Predefine1
            End If
            If CntMin = 1 Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Name = ConfigParam.ParaCaption2
                KpGridW1.Grid.Columns(GrdTag_Param2).Visible = True
                tmpParaSetting(CntMin) = ConfigParam.ParaMaxChr2 & "@@@@@" & ConfigParam.Predefine2
            End If
            If CntMin = 2 Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Name = ConfigParam.ParaCaption3
                KpGridW1.Grid.Columns(GrdTag_Param3).Visible = True
                tmpParaSetting(CntMin) = ConfigParam.ParaMaxChr3 & "@@@@@" & ConfigParam.Predefine3
            End If
            If CntMin = 3 Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Name = ConfigParam.ParaCaption4
                KpGridW1.Grid.Columns(GrdTag_Param4).Visible = True
                tmpParaSetting(CntMin) = ConfigParam.ParaMaxChr4 & "@@@@@" & ConfigParam.Predefine4
            End If
            If CntMin = 4 Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Name = ConfigParam.ParaCaption5
                KpGridW1.Grid.Columns(GrdTag_Param5).Visible = True
                tmpParaSetting(CntMin) = ConfigParam.ParaMaxChr5 & "@@@@@" & ConfigParam.Predefine5
            End If
        Next
        ' Must follow the captioning, since it matches the heading parameter's name against these
        ' captions and may hide one parameter column and rename or hide value columns.
        Call LoadColumnerField()

        ' Clears the propagation globals from any earlier use before this grid's rows are loaded.
        Pick_Apply_Qty = False
        Pick_Item_Array = Nothing
        LoadGridModify(GridNo)

        ' ColMin becomes the first visible column, where the cursor starts.
        For Lastvisibleindex = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(0).Cells(Lastvisibleindex).Visible = True Then
                ColMin = Lastvisibleindex

                Exit For

            End If

        Next

        Dim GridWidth As Long = 0
        ' The form's width follows the visible columns: e.g. visible widths totalling 550 give a
        ' grid of 635, labels of 685 and a form of 705, with the close label at its right edge.
        For CntMin = 0 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Columns(CntMin).Visible = True Then
                GridWidth = GridWidth + KpGridW1.Grid.Columns(CntMin).Width
            End If
        Next
        KpGridW1.Width = GridWidth + 85
        cmdSave.Left = KpGridW1.Width - 135
        lblItem.Width = KpGridW1.Width + 50
        lblOpnStk.Width = KpGridW1.Width + 50
        lblTitle.Width = KpGridW1.Width
        lblBottom.Width = KpGridW1.Width

        Me.Width = KpGridW1.Width + 70
        ' Replaces the position set above: the save button sits just left of the form's middle and
        ' cmdQuit 100 pixels to its right.
        cmdSave.Left = (Me.Width / 2) - (cmdSave.Width + 5)
        lblClose.Left = Me.Width - lblClose.Width
        cmdQuit.Left = cmdSave.Left + 100

        ' Editing starts at the first visible cell of the first row.
        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(0).Cells(ColMin)
        ' lblMainQty sits under the MainQty column so the total lines up with the quantities.
        lblMainQty.Left = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Left + KpGridW1.Left
        lblMainQty.Width = KpGridW1.Grid.GetCellDisplayRectangle(GrdTag_MainQty, KpGridW1.Grid.CurrentRow.Index, False).Width


        ' Shows the total of the loaded rows, which the save check and Enter navigation compare
        ' with MainQty.
        RecalculateGrid()
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Applies ParamColumnConfig captions and widths and picks the heading parameter. With no
    ''' configuration rows it falls back to GridColumnSetting and GrdColumnerParam stays 0.
    ''' </summary>
    Private Sub LoadColumnerField()
        Dim RsTmp As New ADODB.Recordset
        Dim Sql As String
        RsTmp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        ' The inner Top 1 over codes -1 and ItemGrpCode, ordered descending, picks the group's own
        ' configuration when one exists, else the -1 one. SrNo 4 to 84 covers 81 rows, one per
        ' grid column; PName is the caption on that code's GridNo -1, SrNo -1 row.
        Sql = "Select *,(Select   Top 1  tb1.Name  From ParamColumnConfig as Tb1   Where  Tb1.GridNo=-1 and Tb1.Srno=-1  and Tb1.Code=ParamColumnConfig.Code )as PName  From ParamColumnConfig Where GridNO=2    and SrNo>3  and SrNo<=84     and Code In (  Select Top 1  Tb2.Code From  ParamColumnConfig as Tb2   Where Tb2.Code In (-1," & ItemGrpCode & ")  Order By Tb2.Code Desc    )   Order By SrNo"
        Dim ColumnIndex As Integer = 0
        RsTmp = C_EQ.RunSqlQueryReturn(Sql, 1)
        If RsTmp.RecordCount = 0 Then
            Call GridColumnSetting()
            Exit Sub
        End If
        ' Records go to columns in SrNo order, one column each; with SrNo 4 to 84 all present,
        ' SrNo n lands on column n - 4, e.g. SrNo 20 on column 16 (Param2).
        Do Until RsTmp.EOF
            ' A blank name hides the column; a non-blank one sets its width and, except for the
            ' five parameter columns, its caption.
            If Trim(RsTmp.Fields("Name").Value).Length > 0 Then
                ' SrNo 4, 20, 36, 52 and 68 are the parameter columns 0, 16, 32, 48 and 64; their
                ' captions from ParameterConfig are kept so the PName match below still works.
                If Val(RsTmp.Fields("SrNo").Value) <> 4 And Val(RsTmp.Fields("SrNo").Value) <> 20 And Val(RsTmp.Fields("SrNo").Value) <> 36 And Val(RsTmp.Fields("SrNo").Value) <> 52 And Val(RsTmp.Fields("SrNo").Value) <> 68 Then
                    KpGridW1.Grid.Columns(ColumnIndex).Name = RsTmp.Fields("Name").Value
                End If
                KpGridW1.Grid.Columns(ColumnIndex).Width = Val(RsTmp.Fields("Width").Value)
            Else
                KpGridW1.Grid.Columns(ColumnIndex).Visible = False
            End If

            ColumnIndex = ColumnIndex + 1
            RsTmp.MoveNext()
        Loop
        ' PName is read from the first record, and all records share it since they carry one Code.
        ' The parameter column captioned with it is hidden and becomes GrdColumnerParam; if
        ' several matched the last wins, and if none match it stays 0.
        RsTmp.MoveFirst()
        If Trim(RsTmp.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param1).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
            GrdColumnerParam = GrdTag_Param1
        End If
        If Trim(RsTmp.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param2).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
            GrdColumnerParam = GrdTag_Param2
        End If
        If Trim(RsTmp.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param3).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
            GrdColumnerParam = GrdTag_Param3
        End If
        If Trim(RsTmp.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param4).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
            GrdColumnerParam = GrdTag_Param4
        End If
        If Trim(RsTmp.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param5).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
            GrdColumnerParam = GrdTag_Param5
        End If
    End Sub

    ''' <summary>
    ''' Handles cmdQuit: closes without saving.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub


    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Key handler for the grid's current cell. F9 recalculates; on predefined parameter columns F3
    ''' or Alt+C creates a master entry, Alt+M or Ctrl+M edits the current one, and Enter on an
    ''' empty cell opens the list editor; any other Enter moves to the next visible column or row.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter

        Dim RowIndex As Integer
        Dim valueMin As Long
        Dim wid As Rectangle
        Dim ColumnIndex As Integer
        If e.KeyCode = Keys.F9 Then
            P_GridChanges = True
            RecalculateGrid()
        Else
            ' F3, or Alt with C, since And binds tighter than Or. Master_F3 is cleared before the
            ' dialog and read after it.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
                If ConfigParam.Predefine1 = 1 Then
                    Master_F3 = ""
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 1
                    frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
                    frmParameterPreDefine.ShowDialog()
                    frmParameterPreDefine.Dispose()
                    ' An empty Master_F3 means the dialog returned nothing, and the cell is left
                    ' as it was.
                    If Master_F3 = "" Then Exit Sub
                    KpGridW1.Grid.CurrentCell.Value = Master_F3
                    Master_F3 = ""

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = vbNullString Then
                        ' A newly filled row with no quantity gets the remainder; e.g. MainQty 100
                        ' with a grid total of 60 puts 40 into this row, formatted with
                        ' QtyDecimal.
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    RecalculateGrid()
                    ' Lets the grid repaint before the next key is handled.
                    Application.DoEvents()
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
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

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = vbNullString Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    RecalculateGrid()
                    Application.DoEvents()
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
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

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = vbNullString Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If

                    RecalculateGrid()
                    Application.DoEvents()
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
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

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = vbNullString Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    RecalculateGrid()
                    Application.DoEvents()

                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True) Then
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

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = vbNullString Then
                        KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat(MainQty - CDbl(lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                    End If
                    RecalculateGrid()
                    Application.DoEvents()

                End If
            End If

            ' Alt+M or Ctrl+M opens the dialog on the master code of the cell's current name; a
            ' non-empty Master_AltM afterwards replaces the cell text and becomes the only entry
            ' in the list editor.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
                If ConfigParam.Predefine1 = 1 Then
                    frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 1
                    frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                    frmParameterPreDefine.ShowDialog(Me)
                    frmParameterPreDefine.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                    txtParaPredifine.ListBox1.SelectedIndex = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value = Master_AltM
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
                If ConfigParam.Predefine2 = 1 Then
                    frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 2
                    frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                    frmParameterPreDefine.ShowDialog(Me)
                    frmParameterPreDefine.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                    txtParaPredifine.ListBox1.SelectedIndex = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value = Master_AltM
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
                If ConfigParam.Predefine3 = 1 Then
                    frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 3
                    frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                    frmParameterPreDefine.ShowDialog(Me)
                    frmParameterPreDefine.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                    txtParaPredifine.ListBox1.SelectedIndex = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value = Master_AltM
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
                If ConfigParam.Predefine4 = 1 Then
                    frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 4
                    frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                    frmParameterPreDefine.ShowDialog(Me)
                    frmParameterPreDefine.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                    txtParaPredifine.ListBox1.SelectedIndex = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value = Master_AltM
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And (e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M) Then
                If ConfigParam.Predefine5 = 1 Then
                    frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
                    frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                    frmParameterPreDefine.ParameterSrno = 5
                    frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                    frmParameterPreDefine.ShowDialog(Me)
                    frmParameterPreDefine.Dispose()
                    If Master_AltM = "" Then Exit Sub
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListBox1.Items.Add(Master_AltM)
                    txtParaPredifine.ListBox1.SelectedIndex = 0
                    KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value = Master_AltM
                End If
            End If
            ' Enter on an empty predefined cell lays the list editor over the cell with the slot's
            ' list type and focuses it. The space-then-backspace sent to it leaves its text empty
            ' while it still receives keystrokes; for Param1 they are sent only when the list
            ' already has entries.
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value) = 0 Then
                If ConfigParam.Predefine1 = 1 Then
                    txtParaPredifine.TextBox1.Text = ""
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    ' Position is the cell's display rectangle offset by the grid control's
                    ' position on the form, so the editor covers the cell exactly.
                    txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                    txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                    txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                    txtParaPredifine.ListBox1.Items.Clear()
                    txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                    Threading.Thread.Sleep(2)
                    Application.DoEvents()
                    txtParaPredifine.Visible = True
                    txtParaPredifine.Focus()
                    txtParaPredifine.TextBox1.SelectionStart = 1
                    If txtParaPredifine.ListBox1.Items.Count > 0 Then SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Application.DoEvents()
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value) = 0 Then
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
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value) = 0 Then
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
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value) = 0 Then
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
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 And e.KeyCode = Keys.Return And Len(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value) = 0 Then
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
                    SendKeys.Send(" ") : SendKeys.Send("{backspace}")
                    Exit Sub
                End If
            End If

            ' Finds the next visible column after the current one, stopping before MainQty. After
            ' Exit For ColumnIndex holds that column; if none is visible, ColumnIndex ends at
            ' GrdTag_MainQty and ColumnIndex2 stays the current column.
            Dim ColumnIndex2 As Integer
            ColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex
            ColumnIndex2 = ColumnIndex
            For ColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_MainQty - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex).Visible = True Then
                    ColumnIndex2 = ColumnIndex
                    Exit For
                End If
            Next

            If e.KeyCode = Keys.Return Then
                ' Move right when a later visible column was found; otherwise, if the next row is
                ' empty and the total matches MainQty, go to save, else start the next row at
                ' Param1. E.g. a total of 100.00 against MainQty 100 on the last filled row sends
                ' focus to cmdSave.
                If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColumnIndex2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_MainQty Or ColumnIndex2 > GrdTag_MainQty Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex)
                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1).Value = vbNullString And Val(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                Else
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                    Exit Sub
                End If
            End If
            ' Every key reaching this point is marked handled so it is not processed again.
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A key typed on a cell starts editing in an overlay editor over that cell, seeded with the
    ''' typed character: parameter columns use the free-text editor when Predefine is 0 and the list
    ''' editor when it is 1, value columns use the numeric editor, and the MainQty column opens
    ''' nothing.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        Dim ParamUResLoadColumnKPGridW1lType As Integer
        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
            ' Starts from Predefine1; the column tests below replace it with the actual column's
            ' flag.
            ParamUResLoadColumnKPGridW1lType = ConfigParam.Predefine1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then ParamUResLoadColumnKPGridW1lType = ConfigParam.Predefine1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then ParamUResLoadColumnKPGridW1lType = ConfigParam.Predefine2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then ParamUResLoadColumnKPGridW1lType = ConfigParam.Predefine3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then ParamUResLoadColumnKPGridW1lType = ConfigParam.Predefine4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then ParamUResLoadColumnKPGridW1lType = ConfigParam.Predefine5
            If ParamUResLoadColumnKPGridW1lType = 0 Then
                ' Free text is entered in proper case and limited to the slot's ParaMaxChr.
                Me.txtParaOpen.TextLoadType = TextLoadType.ProperCase
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then Me.txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5
                Me.txtParaOpen.TextBox1.SelectionStart = 1
                Me.txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
                Me.txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
                Me.txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
                Me.txtParaOpen.Visible = True
                Me.txtParaOpen.Focus()
                ' The typed key becomes the first character with the caret after it, so typing
                ' continues in the editor.
                Me.txtParaOpen.TextBox1.Text = e.KeyChar
                Me.txtParaOpen.TextBox1.SelectionStart = 1
            ElseIf ParamUResLoadColumnKPGridW1lType = 1 Then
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
                ' Re-sent because the group code may have become -1 at load.
                txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1
                SendKeys.Send(" ") : SendKeys.Send("{backspace}")
            Else
            End If
        ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_MainQty Then
            ' Value columns use the numeric editor, positioned over the cell the same way.
            txtNumber.TextBox1.SelectionStart = 1
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            EnterKey_NotValid = True
        Else
        End If
    End Sub
    Private Sub KpGridW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    Private Sub txtParaOpen_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_GotFocus

    End Sub
    ''' <summary>
    ''' Commits the free-text editor on Enter; Escape and other keys are left to the editor.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Return Then
            ' Suppresses the Enter so neither the editor nor the grid acts on it again.
            e.SuppressKeyPress = True
            e.Handled = True : EnterKey_NotValid = True
            Dim ColumnIndex As Integer
            Dim ColumnIndex2 As Integer
            ColumnIndex2 = KpGridW1.Grid.CurrentCell.ColumnIndex
            ' Here the scan reaches the last column, so MainQty (80) can be the next visible
            ' column.
            For ColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex).Visible = True Then
                    ColumnIndex2 = ColumnIndex
                    Exit For
                End If
            Next

            ' Stored as typed; free-text parameters are not checked against any master.
            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            P_GridChanges = True
            RecalculateGrid()
            ' ColumnCount is 81, so the current index never equals 85 and ColumnIndex2 never
            ' exceeds it; the test reduces to whether a later visible column was found, and if so
            ' the cursor moves there.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColumnIndex2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColumnIndex2 > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex)
                KpGridW1.Focus()
            ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                If Val(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                Else
                End If
            Else
                For ColumnIndex = 0 To KpGridW1.Grid.ColumnCount - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex).Visible = True Then
                        ColumnIndex2 = ColumnIndex
                        Exit For
                    End If
                Next
                ' On other rows, save gets focus when the total already matches and this row has
                ' no quantity; otherwise the cursor moves to the first visible column of the next
                ' row.
                If Val(lblMainQty.Text) = MainQty And KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = vbNullString Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColumnIndex2)
                KpGridW1.Focus()
            End If

        Else
        End If
    End Sub


    ''' <summary>
    ''' The free-text editor hides as soon as it loses focus; the committed value then shows only in
    ''' the cell.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False
    End Sub
    Private Sub txtParaPredifine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load
    End Sub


    Private Sub txtParaPredifine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.LostFocus
    End Sub

    ''' <summary>
    ''' Key handler for the list editor. F3/Alt+C (create) and Alt+M/Ctrl+M (modify) open the
    ''' parameter dialog and, when it returns a name, make it the only list entry and fall through
    ''' to the same commit as Enter; Escape and other keys leave without committing.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown

        If e.KeyCode = Keys.F3 Or e.KeyCode = Keys.C And e.Alt = True Then
            ' Max length starts as ParaMaxChr1 and is replaced by the current column's value.
            Dim tmpChr As Integer = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then tmpChr = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then tmpChr = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then tmpChr = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then tmpChr = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then tmpChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMaxWidthChr = tmpChr
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            ' The slot number comes from the editor's list type, set when it was opened.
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
            Master_F3 = ""
            Master_AltM = ""
        ElseIf e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            frmParameterPreDefine.lblTitle.Text = "Parameter Master - Modify"
            ' The selected list entry becomes the name whose master code is edited.
            txtParaPredifine.TextBox1.Text = txtParaPredifine.ListBox1.Text
            Dim tmpChr As Integer = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then tmpChr = ConfigParam.ParaMaxChr1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then tmpChr = ConfigParam.ParaMaxChr2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then tmpChr = ConfigParam.ParaMaxChr3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then tmpChr = ConfigParam.ParaMaxChr4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then tmpChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 1, 0, ItemGrpCode)
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 2, 0, ItemGrpCode)
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 3, 0, ItemGrpCode)
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 4, 0, ItemGrpCode)
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParaMasterCode = GlobalConstant.C_MS.MasterParaName2Code(txtParaPredifine.TextBox1.Text, 5, 0, ItemGrpCode)
            frmParameterPreDefine.ShowDialog(Me)
            frmParameterPreDefine.Dispose()
            If Master_AltM = "" Then Exit Sub
            txtParaPredifine.ListBox1.Items.Clear()
            txtParaPredifine.ListBox1.Items.Add(Master_AltM)
            txtParaPredifine.ListBox1.SelectedIndex = 0
            txtParaPredifine.TextBox1.Text = Master_AltM
            Master_AltM = ""
            Master_F3 = ""
        ElseIf e.KeyCode = Keys.Escape Then
            Exit Sub
        Else
            If e.KeyCode = Keys.Return Then
            Else
                Exit Sub
            End If
        End If

        ' Commit path shared by Enter, create and modify.
        e.SuppressKeyPress = True
        e.Handled = True : EnterKey_NotValid = True
        EnterKey_GridList = True
        Dim ColumnIndex As Integer
        Dim ColumnIndex2 As Integer
        ColumnIndex2 = KpGridW1.Grid.CurrentCell.ColumnIndex
        For ColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex).Visible = True Then
                ColumnIndex2 = ColumnIndex
                Exit For
            End If
        Next
        ' The list selection is turned into a code and back into a name, so the cell receives the
        ' name MasterCode2ParaName returns for that code rather than the typed text.
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 1, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 2, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 3, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 4, 0, ItemGrpCode))
        If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then txtParaPredifine.TextBox1.Text = C_MS.MasterCode2ParaName(C_MS.MasterParaName2Code(txtParaPredifine.ListBox1.Text, 5, 0, ItemGrpCode))
        KpGridW1.Grid.CurrentCell.Value = txtParaPredifine.TextBox1.Text
        P_GridChanges = True
        ' Hidden here explicitly, since this editor's LostFocus handler does nothing.
        txtParaPredifine.Visible = False
        Application.DoEvents()

        RecalculateGrid()
        Application.DoEvents()
        ' Same navigation as the free-text editor, except that on an inner row save gets focus
        ' whenever the total matches, whether or not this row has a quantity.
        If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColumnIndex2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 85 Or ColumnIndex2 > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex)
            KpGridW1.Focus()
        ElseIf KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
            If Val(lblMainQty.Text) = MainQty Then
                cmdSave.Focus()
                Exit Sub
            End If
        Else
            For ColumnIndex = 0 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex).Visible = True Then
                    ColumnIndex2 = ColumnIndex
                    Exit For
                End If
            Next
            If Val(lblMainQty.Text) = MainQty Then
                cmdSave.Focus()
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(ColumnIndex2)
            KpGridW1.Focus()

        End If
    End Sub

    Private Sub txtNumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNumber.Load
    End Sub

    ''' <summary>
    ''' Commits a number on Enter: the value is formatted with QtyDecimal, CalRowWise runs on the
    ''' row, the total is recomputed, then the cursor moves.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        If e.KeyCode = Keys.Escape Then Exit Sub
        If e.KeyCode = Keys.Return Then
            ' Val of blank or non-numeric text is 0, so such input is stored as a zero quantity;
            ' e.g. "abc" becomes "0.00" before formatting.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            P_GridChanges = True
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            CalRowWise(KpGridW1.Grid.CurrentRow.Index)
            RecalculateGrid()
            Dim ColumnIndex As Integer
            Dim ColumnIndex2 As Integer
            ColumnIndex2 = KpGridW1.Grid.CurrentCell.ColumnIndex
            For ColumnIndex = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To KpGridW1.Grid.ColumnCount - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex).Visible = True Then
                    ColumnIndex2 = ColumnIndex
                    Exit For
                End If
            Next

            ' The scan includes MainQty at 80, above 75, so the cursor moves right whenever a
            ' later visible column exists; e.g. from column 17 with 18 visible it goes to 18, and
            ' from the last visible value column to MainQty.
            If KpGridW1.Grid.CurrentCell.ColumnIndex <> ColumnIndex2 And KpGridW1.Grid.CurrentCell.ColumnIndex <> 75 Or ColumnIndex2 > 75 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(ColumnIndex)
                KpGridW1.Focus()
            Else
                ' Otherwise save gets focus when the total matches, else the next row starts at
                ' Param1.
                If Val(lblMainQty.Text) = MainQty Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                End If
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                KpGridW1.Focus()
            End If
            ' The editor is hidden only after the cursor has moved.
            txtNumber.Visible = False
        End If
    End Sub
    Private Sub frmItemParameter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Centres the form on the primary screen's working area once shown, after the load handler
        ' has set its width.
        Me.Location = New Point((Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))
    End Sub

    ''' <summary>
    ''' F11 or Button1: clears the grid, loads the GridNo -1 rows into it and recomputes the total;
    ''' nothing is written until cmdSave.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        BlankGrid()
        Call LoadGridModify(-1)

        RecalculateGrid()
        KpGridW1.Focus()
    End Sub

    ''' <summary>
    ''' Fills grid rows from the records of the given GridSrNo in SrNo order, one record per row
    ''' starting at row 0, passing each stored P value through MasterParameterCode2Name.
    ''' </summary>
    Private Sub LoadDefaultGrid(ByVal GridRowIndex As Integer)
        Dim RsTmp As New ADODB.Recordset
        Dim Sql As String
        Sql = "SELECT *  FROM ProcessBomParameter  where   GridSrNo = " & GridRowIndex & "  and Mastercode =" & ModifyCode & " order by Srno "
        Dim RowIndex As Integer = 0
        RsTmp = C_EQ.RunTmpSqlQueryExecute(Sql, 1)
        Do Until RsTmp.EOF

            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param1).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("P1").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param2).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("P2").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param3).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("P3").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param4).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("P4").Value)
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_Param5).Value = C_MS.MasterParameterCode2Name(RsTmp.Fields("P5").Value)
            ' V1 goes to the MainQty column formatted with QtyDecimal.
            KpGridW1.Grid.Rows(RowIndex).Cells(GrdTag_MainQty).Value = KPQuantityFormat(RsTmp.Fields("V1").Value, GlobalConstant.ConfInventoryVij.QtyDecimal)
            RowIndex = RowIndex + 1
            RsTmp.MoveNext()
        Loop
        RsTmp.Close()
    End Sub
    ''' <summary>
    ''' Clears every cell of each row from the top; rows below the first one with an empty column 0
    ''' are left untouched.
    ''' </summary>
    Private Sub BlankGrid()
        Dim CntMin As Integer
        Dim ColumnIndex As Integer
        For CntMin = 0 To KpGridW1.Grid.RowCount - 1
            ' Column 0 is Param1, so the first row with no Param1 ends the clearing.
            If Len(KpGridW1.Grid.Rows(CntMin).Cells(0).Value) = 0 Then Exit Sub
            For ColumnIndex = 0 To KpGridW1.Grid.ColumnCount - 1
                KpGridW1.Grid.Rows(CntMin).Cells(ColumnIndex).Value = vbNullString
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fallback widths when ParamColumnConfig has no rows: each columnconfig row of type
    ''' Parameter_Opn whose tagname matches sets that column's width; captions and visibility are
    ''' unchanged.
    ''' </summary>
    Private Sub GridColumnSetting()
        Dim Rs As New ADODB.Recordset
        Rs = C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_Opn'", 1)

        Do Until Rs.EOF
            ' Tag names are matched exactly; rows with other tags are ignored.
            If Rs.Fields("tagname").Value = "GrdTag_P_Opn_Param1" Then KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(Rs.Fields("width").Value)
            If Rs.Fields("tagname").Value = "GrdTag_P_Opn_Param2" Then KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(Rs.Fields("width").Value)
            If Rs.Fields("tagname").Value = "GrdTag_P_Opn_Param3" Then KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(Rs.Fields("width").Value)
            If Rs.Fields("tagname").Value = "GrdTag_P_Opn_Param4" Then KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(Rs.Fields("width").Value)
            If Rs.Fields("tagname").Value = "GrdTag_P_Opn_Param5" Then KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(Rs.Fields("width").Value)
            If Rs.Fields("tagname").Value = "GrdTag_P_Opn_MainQty" Then KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(Rs.Fields("width").Value)
            Rs.MoveNext()
        Loop
    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load

    End Sub


    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' lblMainQty is the running total that save and Enter navigation compare with MainQty;
        ' e.g. rows of 40 and 60 with QtyDecimal 2 show 100.00, which Val reads as 100.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class

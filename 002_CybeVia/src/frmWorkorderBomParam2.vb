' Splits a work-order item's quantity across parameter combinations in a grid and stores the split
' as WorkOrderProcessParameter rows. The grid holds five parameter columns, each followed by
' fifteen sub-columns, then lot number, tracking number and main quantity. LoadColumnerField
' renames, sizes or hides those columns from ParamColumnConfig and picks the parameter whose
' sub-columns act as amount columns. Typing or pressing Enter in a cell floats an overlay editor
' over it, and the overlay's Enter handler writes the cell, refreshes the total in lblMainQty and
' moves to the next visible cell, the next row or Save. InsertGridChanges replaces the stored rows
' for GridNo and ModifyCode from the grid, while F4Bom_ParameterSetting copies the GridSrNo -1
' rows of ModifyCode into VchItemParameterDetails for one voucher item row. Public fields such as
' FormID, ModifyCode, GridNo, ItemGrpCode and MainQty feed every query and balance check, so they
' need values before the grid is edited or saved.
Imports System.Math
Imports System.Char


Public Class frmWorkorderBomParam2
    ''' <summary>
    ''' Title-bar drag state: drag is set while the mouse button is held on lblTitle, and
    ''' mousex/mousey keep the cursor's offset from the form's top-left corner so the form follows
    ''' the cursor without jumping.
    ''' </summary>
    Dim drag As Boolean
    Dim mousex As Integer
    Dim mousey As Integer
    Public AdjustedSerialNumbers As String
    Public VchNo As String
    ''' <summary>
    ''' Any value other than 0 lets F4 run PickParameterFromProcessBOM from the form's KeyDown
    ''' handler.
    ''' </summary>
    Public WORecType As Integer         '0=BOM , 1, Job Card

    Public Master_Code As Long
    Public MultiItem As Boolean = False

    Private vvalidDate As Boolean

    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3


    ''' <summary>
    ''' Per-parameter settings for Param1 to Param5 at indexes 0 to 4, read as text split on
    ''' "@@@@@": part 0 is passed to frmParameterPreDefine.ParaMaxWidthChr, and part 1 must read as
    ''' 1 before any predefined-list editor or picker opens for that parameter.
    ''' </summary>
    Dim tmpParaSetting(5) As String
    Dim tmpParaMaster(5) As String
    ''' <summary>
    ''' Set by InsertGridChanges when an exception stops the save; it is cleared at the start of
    ''' each save attempt, so it reflects the latest run.
    ''' </summary>
    Dim InsertGridFailed As Boolean

    Dim ConfigNoOfParaDefine As Integer = 5
    Dim ItemNoOfParaDefine As Integer = 5

    Private ConfigMisc As MasterStuctures.udtConfigMisc

    Dim tmpPrefix As String
    Dim tmpLength As Integer
    Dim tmpStartBCN As Long
    Dim tmpAlphanumeric_Type As Boolean
    Dim tmpModeBarcodeSemi As Boolean
    ''' <summary>
    ''' Voucher code that, together with FormID, selects the VchItemParameterDetails rows
    ''' F4Bom_ParameterSetting reads, updates, inserts and deletes.
    ''' </summary>
    Public ModVchcode As Long
    ''' <summary>
    ''' Set to True whenever an overlay commits a value into the grid or F9 recalculates the total.
    ''' </summary>
    Private P_GridChanges As Boolean = False
    ''' <summary>
    ''' Target quantity the grid rows must add up to. Navigation compares it with lblMainQty to
    ''' decide when to jump to Save, and an empty main-quantity cell is filled with MainQty minus
    ''' the current total.
    ''' </summary>
    Public MainQty As Double
    Public ItemMasterCode As Long
    Public BinCode As Long
    ''' <summary>
    ''' Embedded in every query with apostrophes doubled, and stored as FormID in both tables.
    ''' </summary>
    Public FormID As String
    Public TrackingNo As String
    Public ItemGrpCode As Long
    ''' <summary>
    ''' Written as Mastercode in WorkOrderProcessParameter. InsertGridChanges deletes and rewrites
    ''' rows under it and GridNo, and F4Bom_ParameterSetting reads its GridSrNo -1 rows.
    ''' </summary>
    Public ModifyCode As Long
    Public MCCode As Long
    Public ProcessCode As Long
    ''' <summary>
    ''' Saved as GridSrNo, so each grid number under one ModifyCode keeps its own set of rows.
    ''' </summary>
    Public GridNo As Integer
    Public ItemName As String
    Public ProcessName As String
    Public MCName As String
    Public BINName As String

    ''' <summary>
    ''' Parameter configuration for ItemGrpCode. SrNo is how many of the five parameters are in use,
    ''' PredefineN picks list entry (1) or free text (0), and ParaMaxChrN caps free-text length.
    ''' InsertGridChanges reloads it for every row, and the key-press handler reads whatever was
    ''' loaded last.
    ''' </summary>
    Private ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting

    ''' <summary>
    ''' Column indexes in KpGridW1. Each parameter owns a block of 16: its own column followed by 15
    ''' sub-columns, so Param1 spans 0-15, Param2 16-31, Param3 32-47, Param4 48-63 and Param5
    ''' 64-79. Code that walks sub-columns, such as GrdColumnerParam + 1 to GrdColumnerParam + 15,
    ''' relies on this spacing.
    ''' </summary>
    Private GrdTag_Param1 As Integer = 0
    Private GrdTag_Param1_1 As Integer = 1
    Private GrdTag_Param1_2 As Integer = 2
    Private GrdTag_Param1_3 As Integer = 3
    Private GrdTag_Param1_4 As Integer = 4
    Private GrdTag_Param1_5 As Integer = 5
    Private GrdTag_Param1_6 As Integer = 6
    Private GrdTag_Param1_7 As Integer = 7
    Private GrdTag_Param1_8 As Integer = 8
    Private GrdTag_Param1_9 As Integer = 9
    Private GrdTag_Param1_10 As Integer = 10
    Private GrdTag_Param1_11 As Integer = 11
    Private GrdTag_Param1_12 As Integer = 12
    Private GrdTag_Param1_13 As Integer = 13
    Private GrdTag_Param1_14 As Integer = 14
    Private GrdTag_Param1_15 As Integer = 15

    Private GrdTag_Param2 As Integer = 16
    Private GrdTag_Param2_1 As Integer = 17
    Private GrdTag_Param2_2 As Integer = 18
    Private GrdTag_Param2_3 As Integer = 19
    Private GrdTag_Param2_4 As Integer = 20
    Private GrdTag_Param2_5 As Integer = 21
    Private GrdTag_Param2_6 As Integer = 22
    Private GrdTag_Param2_7 As Integer = 23
    Private GrdTag_Param2_8 As Integer = 24
    Private GrdTag_Param2_9 As Integer = 25
    Private GrdTag_Param2_10 As Integer = 26
    Private GrdTag_Param2_11 As Integer = 27
    Private GrdTag_Param2_12 As Integer = 28
    Private GrdTag_Param2_13 As Integer = 29
    Private GrdTag_Param2_14 As Integer = 30
    Private GrdTag_Param2_15 As Integer = 31

    Private GrdTag_Param3 As Integer = 32
    Private GrdTag_Param3_1 As Integer = 33
    Private GrdTag_Param3_2 As Integer = 34
    Private GrdTag_Param3_3 As Integer = 35
    Private GrdTag_Param3_4 As Integer = 36
    Private GrdTag_Param3_5 As Integer = 37
    Private GrdTag_Param3_6 As Integer = 38
    Private GrdTag_Param3_7 As Integer = 39
    Private GrdTag_Param3_8 As Integer = 40
    Private GrdTag_Param3_9 As Integer = 41
    Private GrdTag_Param3_10 As Integer = 42
    Private GrdTag_Param3_11 As Integer = 43
    Private GrdTag_Param3_12 As Integer = 44
    Private GrdTag_Param3_13 As Integer = 45
    Private GrdTag_Param3_14 As Integer = 46
    Private GrdTag_Param3_15 As Integer = 47

    Private GrdTag_Param4 As Integer = 48
    Private GrdTag_Param4_1 As Integer = 49
    Private GrdTag_Param4_2 As Integer = 50
    Private GrdTag_Param4_3 As Integer = 51
    Private GrdTag_Param4_4 As Integer = 52
    Private GrdTag_Param4_5 As Integer = 53
    Private GrdTag_Param4_6 As Integer = 54
    Private GrdTag_Param4_7 As Integer = 55
    Private GrdTag_Param4_8 As Integer = 56
    Private GrdTag_Param4_9 As Integer = 57
    Private GrdTag_Param4_10 As Integer = 58
    Private GrdTag_Param4_11 As Integer = 59
    Private GrdTag_Param4_12 As Integer = 60
    Private GrdTag_Param4_13 As Integer = 61
    Private GrdTag_Param4_14 As Integer = 62
    Private GrdTag_Param4_15 As Integer = 63

    Private GrdTag_Param5 As Integer = 64
    Private GrdTag_Param5_1 As Integer = 65
    Private GrdTag_Param5_2 As Integer = 66
    Private GrdTag_Param5_3 As Integer = 67
    Private GrdTag_Param5_4 As Integer = 68
    Private GrdTag_Param5_5 As Integer = 69
    Private GrdTag_Param5_6 As Integer = 70
    Private GrdTag_Param5_7 As Integer = 71
    Private GrdTag_Param5_8 As Integer = 72
    Private GrdTag_Param5_9 As Integer = 73
    Private GrdTag_Param5_10 As Integer = 74
    Private GrdTag_Param5_11 As Integer = 75
    Private GrdTag_Param5_12 As Integer = 76
    Private GrdTag_Param5_13 As Integer = 77
    Private GrdTag_Param5_14 As Integer = 78
    Private GrdTag_Param5_15 As Integer = 79


    ''' <summary>
    ''' Trailing columns after the parameter blocks. The navigation loops stop at GrdTag_MainQty -
    ''' 1, so Enter-driven movement within a row never lands on the main-quantity column.
    ''' </summary>
    Private GrdTag_LotNo As Integer = 80
    Private GrdTag_TrackingNo As Integer = 81
    Private GrdTag_MainQty As Integer = 82
    Private GrdTag_ColumnCount As Integer = 83


    ''' <summary>
    ''' Index of the parameter column whose 15 sub-columns hold amounts, set by LoadColumnerField.
    ''' It starts at 0, which equals GrdTag_Param1, so without a match InsertGridChanges reads
    ''' Param1's sub-columns.
    ''' </summary>
    Private GrdColumnerParam As Integer

    ''' <summary>
    ''' 1 to 5 for the parameter matched in LoadColumnerField; it stays 0 when no parameter column
    ''' matched.
    ''' </summary>
    Private Columner_Param_Position As Integer = 0

    Public tmpConFAU As Double   'tmpConversionFactor
    Public tmpConFSU As Double   'tmpConversionFactor
    Public tmpAltContype As String 'Cal Operator
    Public tmpSubContype As String
    Public MainUnit As String      'we will track Main Unit here as no link field in this table
    Public AltUnit As String
    Public SubUnit As String

    ''' <summary>
    ''' Load, Save and Pick-from-SO are attached here with AddHandler after InitializeComponent has
    ''' created the controls; the other events use Handles clauses.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmProcessBomParam_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler BtnPickFromSO.Click, AddressOf BtnPickFromSO_Click
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True 'Sets drag to true
        ' The offset between the cursor and the form corner is kept so the move handler can
        ' restore it. Example: form Left 100 and cursor X 150 give mousex 50; when the cursor
        ' reaches X 400, the form's Left becomes 350.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets variable mousex to mouse pad. 
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top 'Sets variable mousey to mouse pad. 
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then 'If drag is true
            Top = Windows.Forms.Cursor.Position.Y - mousey
            Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False 'Sets drag to false
    End Sub
    Private Sub frmProcessBomParam_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape closes the form, but the checks below still run for the same key event and do
        ' nothing for Escape.
        If e.KeyCode = Windows.Forms.Keys.Escape Then Me.Close()

        If e.KeyCode = Windows.Forms.Keys.F4 And (WORecType <> 0) Then PickParameterFromProcessBOM()

        ' With Save disabled, the empty branch swallows the save shortcuts. Otherwise Ctrl+S,
        ' Alt+S and F2 all call cmdSave_Click directly, passing this key event as its arguments.
        If cmdSave.Enabled = False Then
            'Save Button
        ElseIf (e.KeyCode = Windows.Forms.Keys.S And e.Control) Or (e.KeyCode = Windows.Forms.Keys.S And e.Alt) Or (e.KeyCode = Windows.Forms.Keys.F2 And cmdSave.Enabled = True) Then
            cmdSave_Click(sender, e)
        End If

    End Sub
    ''' <summary>
    ''' Copies the GridSrNo -1 rows stored under ModifyCode into VchItemParameterDetails for item
    ''' row tmpRow of the voucher FormID/ModVchcode. Each source row updates the detail row with the
    ''' same SrNo or, if there is none, inserts one. Afterwards, detail rows numbered above the last
    ''' copied SrNo are deleted. Example: source SrNo 1, 2, 3 against details 1 to 5 updates 1 to 3
    ''' and deletes 4 and 5.
    ''' </summary>
    Private Sub F4Bom_ParameterSetting(ByRef tmpRow As Long)
        Dim mSr_No As String, I As Integer
        Dim Param1 As String, Param2 As Integer, Param3 As Integer
        Dim Param4 As Integer, Param5 As Integer

        Dim J As Integer = 0, A As Integer = 0, B As Integer = 0, C As Integer = 0
        Dim Rs_BomP As ADODB.Recordset
        Dim Rs_1 As ADODB.Recordset
        Dim Rs_Ch As ADODB.Recordset
        Dim tmpSQL As String

        Dim Str_Para1 As String
        Dim Str_Para2 As String
        Dim Str_Para3 As String
        Dim Str_Para4 As String
        Dim Str_Para5 As String
        Dim Str_MainQty As String
        Dim Str_AltQty As String
        Dim Str_SubQty As String

        Dim tmpStrQty As String
        Dim tmpNepaliDate As String
        Dim tmpFinYear As String


        Rs_1 = New ADODB.Recordset
        Rs_Ch = New ADODB.Recordset

        ' Header row (SrNo 1) of this item in the voucher. Its dates, item, master, bin, process
        ' and mode fields are reused for every row the insert branch creates.
        Rs_BomP = C_EQ.RunTmpSqlQueryReturn("Select * from   VchItemParameterDetails   Where    FormID='" & Replace(FormID, "'", "''") & "' and  Vchcode =" & ModVchcode & " and  Srno=1 and ItemSrNo=" & tmpRow, 1)
        ' Ordered by SrNo, so mSr_No holds the highest source SrNo after the loop, and the final
        ' delete depends on that.
        tmpSQL = "Select  * from    WorkOrderProcessParameter where  GridSrNo = -1  and Mastercode =" & ModifyCode & "  Order By SrNo "
        Rs_1.CursorLocation = ADODB.CursorLocationEnum.adUseClient


        Rs_1 = C_EQ.RunTmpSqlQueryExecute(tmpSQL, 1)

        ' With no source rows the method leaves before the delete, so existing detail rows stay as
        ' they are.
        If Rs_1.RecordCount = 0 Then Exit Sub

        Do While Not Rs_1.EOF()
            Param1 = Rs_1.Fields("V1").Value
            Str_MainQty = "0.00"
            Str_AltQty = "0.00"
            Str_SubQty = "0.00"

            ' V1 becomes MainQty. The two strings, reset to "0.00" for each row, are passed to
            ' GridCellCalculateAltUnit and then written as AltQty and SubQty.
            Call GridCellCalculateAltUnit(Param1, Str_MainQty, Str_AltQty)

            mSr_No = Rs_1.Fields("SrNo").Value
            tmpSQL = "Select * From  VchItemParameterDetails    Where    FormID='" & Replace(FormID, "'", "''") & "' and  Vchcode =" & ModVchcode & " and ItemSrno=" & tmpRow & "  and  SrNo=" & Rs_1.Fields("SrNo").Value
            Rs_Ch = C_EQ.RunTmpSqlQueryReturn(tmpSQL, 1)

            If Rs_Ch.RecordCount > 0 Then
                ' Existing row: overwrite the five parameters and the quantities. LotNo and
                ' TrackingID both come from the source TrackingID field, and CDbl(Param1) needs V1
                ' to read as a number.
                C_EQ.RunTmpSqlQueryExecute("UpDate VchItemParameterDetails Set Para1='" & Replace(Convert.ToString(Rs_1.Fields("P1").Value), "'", "''") & "' , Para2='" & Replace(Convert.ToString(Rs_1.Fields("P2").Value), "'", "''") & "',Para3='" & Replace(Convert.ToString(Rs_1.Fields("P3").Value), "'", "''") & "',Para4='" & Replace(Convert.ToString(Rs_1.Fields("P4").Value), "'", "''") & "',Para5='" & Replace(Convert.ToString(Rs_1.Fields("P5").Value), "'", "''") & "',LotNo='" & Replace(Convert.ToString(Rs_1.Fields("TrackingID").Value), "'", "''") & "',MainQty=" & CDbl(Param1) & ",AltQty=" & CDbl(Str_MainQty) & ",SubQty=" & CDbl(Str_AltQty) & ",TrackingID='" & Replace(Convert.ToString(Rs_1.Fields("TrackingID").Value), "'", "''") & "'   Where    FormID='" & Replace(FormID, "'", "''") & "' and  Vchcode =" & ModVchcode & " and ItemSrno=" & tmpRow & "  and  SrNo=" & Rs_1.Fields("SrNo").Value, 1)
            Else
                ' Nepali date text comes from the header VchDate, and the financial-year label is
                ' built from the year FYBegin falls in and the next one (begin year Y gives
                ' "Y-(Y+1)"). Both go through KP_StringValue and are placed in the insert without
                ' added quotes.
                tmpNepaliDate = KP_StringValue(SetDateString_2_NepaliDateString(Format(Rs_BomP.Fields("VchDate").Value, "dd-MM-yyyy")))
                tmpFinYear = KP_StringValue(CStr(Year(CompanyInfoIxdatix.FYBegin)) & "-" & CStr(Year(CompanyInfoIxdatix.FYBegin) + 1))
                ' The insert names no columns, so its values must stay in the table's column
                ' order. Dates are written as #dd-MMM-yyyy# literals, the fixed 30 and the zeros
                ' fill columns this copy does not set, and SrNo comes from the source row.
                C_EQ.RunTmpSqlQueryExecute("Insert into  VchItemParameterDetails VALUES ('" & Replace(FormID, "'", "''") & "', " & ModVchcode & "," & 30 & ",0,0,'',#" & Format(Rs_BomP.Fields("VchDate").Value, "dd-MMM-yyyy") & "#,#" & Format(Rs_BomP.Fields("Dated").Value, "dd-MMM-yyyy") & "# ,  " & Rs_BomP.Fields("ItemCode").Value & " ," & Rs_BomP.Fields("MasterCode1").Value & "," & Rs_BomP.Fields("MasterCode2").Value & "," & Rs_BomP.Fields("BinCode").Value & "," & tmpRow & " , " & mSr_No & ", " & CDbl(Param1) & ", " & CDbl(0) & ", " & CDbl(Str_MainQty) & " , " & CDbl(0) & " , " & CDbl(Str_AltQty) & ", " & CDbl(0) & " , " & CDbl(0) & ", " & CDbl(0) & ", " & CDbl(0) & ", " & CDbl(0) & ", '' , '" & Replace(Convert.ToString(Rs_1.Fields("P1").Value), "'", "''") & "', '" & Replace(Convert.ToString(Rs_1.Fields("P2").Value), "'", "''") & "', '" & Replace(Convert.ToString(Rs_1.Fields("P3").Value), "'", "''") & "', '" & Replace(Convert.ToString(Rs_1.Fields("P4").Value), "'", "''") & "', '" & Replace(Convert.ToString(Rs_1.Fields("P5").Value), "'", "''") & "', " & CDbl(0) & " , " & 0 & " , " & 0 & " , " & CDbl(0) & " , '', 0, '" & Replace(Convert.ToString(Rs_1.Fields("TrackingID").Value), "'", "''") & "', 0 , " & CDbl(0) & ", 0, " & CDbl(0) & " , " & CDbl(0) & " , " & CDbl(0) & " , #" & Format(Rs_BomP.Fields("ExpDated").Value, "dd-MMM-yyyy") & "# , #" & Format(Rs_BomP.Fields("MfgDated").Value, "dd-MMM-yyyy") & "# , '', " & Rs_BomP.Fields("ProcessCode").Value & "," & Rs_BomP.Fields("WorkingArea").Value & "," & Rs_BomP.Fields("ModeType").Value & "," & Rs_BomP.Fields("MasterCode1").Value & "," & Rs_BomP.Fields("BinCode").Value & ",'" & Replace(Convert.ToString(Rs_1.Fields("TrackingID").Value), "'", "''") & "'," & tmpNepaliDate & "," & tmpFinYear & ",'') ", 1)
            End If

            Rs_1.MoveNext()
        Loop

        ' Uses mSr_No from the final loop pass; detail rows with a lower or equal SrNo were
        ' already updated or inserted above.
        C_EQ.RunTmpSqlQueryExecute("Delete From VchItemParameterDetails    Where     FormID='" & Replace(FormID, "'", "''") & "' and Vchcode =" & ModVchcode & " and ItemSrno=" & tmpRow & "  and  SrNo>" & mSr_No, 1)
    End Sub
    ''' <summary>
    ''' Saves the grid by deleting every WorkOrderProcessParameter row for this GridNo and
    ''' ModifyCode and then inserting one row per non-zero sub-column cell. SNo runs 1, 2, 3 across
    ''' all grid rows, not per row. An error mid-loop is shown and flags the save as failed,
    ''' leaving the delete and any inserts already done in place.
    ''' </summary>
    Private Sub InsertGridChanges()
        Dim tmpParaQry As String
        Dim tmpAmount As Double
        Err.Clear()
        InsertGridFailed = False
        Dim Rs_user As ADODB.Recordset, GridRowCounter As Integer
        Try
            Rs_user = New ADODB.Recordset

            Dim I As Integer, SNo As Integer = 1
            Dim ParaNo As Integer, ColNo As Integer
            GridRowCounter = 1
            Rs_user = C_EQ.RunTmpSqlQueryExecute("Delete from  WorkOrderProcessParameter where  GridSrNo = " & GridNo & "  and Mastercode =" & ModifyCode & "", 1)

            For I = 0 To KpGridW1.Grid.Rows.Count - 1
                ' Rows are saved only up to the first row with an empty Param1 cell. Exit Sub ends
                ' the whole save there, so filled rows below a blank one are not written.
                If KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value = Nothing Then
                    Exit Sub
                End If
                Dim CmpParam(5) As String
                ' Reloaded for every grid row; this also refreshes the ConfigParam field read by
                ' the key-press handler.
                ConfigParam = C_Config.LoadConfigParameter(ItemGrpCode)
                '----Config Parameter A
                For ParaNo = 0 To ConfigParam.SrNo - 1
                    'ConfigParam.SrNo.......1=Param1, 2=param2, 3=param3, 4=param4, 5=param5

                    If ParaNo = 0 And ConfigParam.Predefine1 = 1 Then
                        CmpParam(ParaNo) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value, 1, 0, ItemGrpCode)
                    ElseIf ParaNo = 1 And ConfigParam.Predefine2 = 1 Then
                        CmpParam(ParaNo) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value, 2, 0, ItemGrpCode)
                    ElseIf ParaNo = 2 And ConfigParam.Predefine3 = 1 Then
                        CmpParam(ParaNo) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value, 3, 0, ItemGrpCode)
                    ElseIf ParaNo = 3 And ConfigParam.Predefine4 = 1 Then
                        CmpParam(ParaNo) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value, 4, 0, ItemGrpCode)
                    ElseIf ParaNo = 4 And ConfigParam.Predefine5 = 1 Then
                        CmpParam(ParaNo) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value, 5, 0, ItemGrpCode)
                    Else
                        If ParaNo = 0 Then
                            CmpParam(ParaNo) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param1).Value
                        ElseIf ParaNo = 1 Then
                            CmpParam(ParaNo) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param2).Value
                        ElseIf ParaNo = 2 Then
                            CmpParam(ParaNo) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param3).Value
                        ElseIf ParaNo = 3 Then
                            CmpParam(ParaNo) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param4).Value
                        ElseIf ParaNo = 4 Then
                            CmpParam(ParaNo) = KpGridW1.Grid.Rows(I).Cells(GrdTag_Param5).Value
                        End If
                    End If
                Next

                tmpParaQry = ""

                ' Each non-empty sub-column of the GrdColumnerParam block becomes its own saved
                ' row. The block's parameter slot is overwritten with "@#@#@#" plus the code of
                ' that sub-column's Name, and the cell is the amount. Example: GrdColumnerParam 16
                ' with values in columns 17 and 19 writes two rows, whose P2 come from the names
                ' of columns 17 and 19. A row with no filled sub-column writes nothing, and the
                ' MainQty column is not stored here.
                For ColNo = GrdColumnerParam + 1 To GrdColumnerParam + 15


                    If KpGridW1.Grid.Rows(I).Cells(ColNo).Value <> Nothing Then
                        If GrdColumnerParam = GrdTag_Param1 Then
                            CmpParam(0) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColNo).Name, 1, 0, ItemGrpCode)
                            tmpAmount = KpGridW1.Grid.Rows(I).Cells(ColNo).Value
                        ElseIf GrdColumnerParam = GrdTag_Param2 Then
                            CmpParam(1) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColNo).Name, 2, 0, ItemGrpCode)
                            tmpAmount = KpGridW1.Grid.Rows(I).Cells(ColNo).Value
                        ElseIf GrdColumnerParam = GrdTag_Param3 Then
                            CmpParam(2) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColNo).Name, 3, 0, ItemGrpCode)
                            tmpAmount = KpGridW1.Grid.Rows(I).Cells(ColNo).Value
                        ElseIf GrdColumnerParam = GrdTag_Param4 Then
                            CmpParam(3) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColNo).Name, 4, 0, ItemGrpCode)
                            tmpAmount = KpGridW1.Grid.Rows(I).Cells(ColNo).Value
                        ElseIf GrdColumnerParam = GrdTag_Param5 Then
                            CmpParam(4) = "@#@#@#" & C_MS.MasterParaName2Code(KpGridW1.Grid.Columns(ColNo).Name, 5, 0, ItemGrpCode)
                            tmpAmount = KpGridW1.Grid.Rows(I).Cells(ColNo).Value
                        End If

                        ' An empty LotNo is filled in the grid itself from TrackingNo before
                        ' saving, so the change stays visible after the save.
                        If KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = Nothing Then KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value = KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value

                        ' A zero amount is skipped without using up an SNo.
                        If Val(tmpAmount) <> 0 Then
                            tmpParaQry = "Insert into  WorkOrderProcessParameter (FormID,Mastercode,GridSrNo,ProcessCode,ItemCode,MCCode,BinCode,SrNo,P1,P2,P3,P4,P5,LotNo,V1,V2,TrackingID) VALUES (  '" & Replace(FormID, "'", "''") & "',"
                            tmpParaQry = tmpParaQry & "" & ModifyCode & "," & GridNo & " ," & ProcessCode & "," & ItemMasterCode & "," & MCCode & "," & BinCode & ","
                            ' V2 is always written as 0. LotNo and TrackingID come from the grid
                            ' row, with apostrophes doubled like every text value here.
                            tmpParaQry = tmpParaQry & " " & SNo & ",'" & Replace(CmpParam(0), "'", "''") & "','" & Replace(CmpParam(1), "'", "''") & "','" & Replace(CmpParam(2), "'", "''") & "','" & Replace(CmpParam(3), "'", "''") & "','" & Replace(CmpParam(4), "'", "''") & "','" & Replace(Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_LotNo).Value), "'", "''") & "'," & tmpAmount & ",0,'" & Replace(Convert.ToString(KpGridW1.Grid.Rows(I).Cells(GrdTag_TrackingNo).Value), "'", "''") & "') "
                            Rs_user = C_EQ.RunTmpSqlQueryExecute(tmpParaQry, 1)
                            SNo = SNo + 1
                        End If
                    End If
                Next

            Next I
        Catch ex As Exception
            ' The caller can read InsertGridFailed after this returns; the message box shows the
            ' exception text.
            InsertGridFailed = True
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Save Failed !"
            frmMsgOk.lblMsg.Text = ex.Message
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Joins the parts with "-" and skips any optional part that is blank after trimming; P_Str1 is
    ''' kept even when empty. Example: ("A", "", "C") gives "A-C", and ("", "B") gives "-B".
    ''' </summary>
    Private Function MergerString(ByVal P_Str1 As String, Optional ByVal P_Str2 As String = "", Optional ByVal P_Str3 As String = "", Optional ByVal P_Str4 As String = "", Optional ByVal P_Str5 As String = "")
        If P_Str2.Trim.Length > 0 Then P_Str1 = P_Str1 & "-" & P_Str2
        If P_Str3.Trim.Length > 0 Then P_Str1 = P_Str1 & "-" & P_Str3
        If P_Str4.Trim.Length > 0 Then P_Str1 = P_Str1 & "-" & P_Str4
        If P_Str5.Trim.Length > 0 Then P_Str1 = P_Str1 & "-" & P_Str5

        Return P_Str1
    End Function

    ''' <summary>
    ''' Configures the grid's columns from ParamColumnConfig and works out which parameter column
    ''' acts as the columner parameter, the one whose sub-columns hold amounts.
    ''' </summary>
    Private Sub LoadColumnerField()
        Dim I As Integer = 0

        Dim Rs_Config As New ADODB.Recordset
        Dim tmpSQL As String
        '-----Column Rename
        Rs_Config.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Fetches GridNo 2 rows with SrNo 4 to 84, plus SrNo 94, all from one Code: the Top 1 of
        ' -1 and ItemGrpCode in descending order. A group's own configuration therefore wins over
        ' the -1 default when ItemGrpCode is above -1 and has rows. PName is the name on that
        ' Code's GridNo -1, SrNo -1 row, the same for every row returned.
        tmpSQL = "Select *,(Select   Top 1  tb1.Name  From ParamColumnConfig as Tb1   Where  Tb1.GridNo=-1 and Tb1.Srno=-1  and Tb1.Code=ParamColumnConfig.Code )as PName  From ParamColumnConfig Where GridNO=2    and     ((SrNo>3  and SrNo<=84 ) Or (SrNo=94) )      and Code In (  Select Top 1  Tb2.Code From  ParamColumnConfig as Tb2   Where Tb2.Code In (-1," & ItemGrpCode & ")  Order By Tb2.Code Desc    )   Order By SrNo"
        I = 0
        Rs_Config = C_EQ.RunSqlQueryReturn(tmpSQL, 1)
        ' With nothing configured, the grid keeps its designer names, widths and visibility, and
        ' GrdColumnerParam stays as it was.
        If Rs_Config.RecordCount = 0 Then Exit Sub

        Do While Not Rs_Config.EOF()
            ' Rows map to columns by their position in the result, not by SrNo: the k-th row
            ' configures column k. With every SrNo from 4 to 84 present, SrNo 4, 20, 36, 52 and 68
            ' fall on the parameter columns 0, 16, 32, 48 and 64.
            If Trim(Rs_Config.Fields("Name").Value).Length > 0 Then

                ' The listed SrNo values never rename a column, so those columns keep their
                ' designer names; the parameter-column names are what PName is compared with
                ' below.
                If Val(Rs_Config.Fields("SrNo").Value) <> 4 And Val(Rs_Config.Fields("SrNo").Value) <> 20 And Val(Rs_Config.Fields("SrNo").Value) <> 36 And Val(Rs_Config.Fields("SrNo").Value) <> 52 And Val(Rs_Config.Fields("SrNo").Value) <> 68 And Val(Rs_Config.Fields("SrNo").Value) <> 84 And Val(Rs_Config.Fields("SrNo").Value) <> 94 Then KpGridW1.Grid.Columns(I).Name = Rs_Config.Fields("Name").Value

                ' SrNo 84 and 94 set the widths of the main-quantity and lot-number columns
                ' instead of the column at the current position.
                If Val(Rs_Config.Fields("SrNo").Value) = 84 Then
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(Rs_Config.Fields("Width").Value)
                ElseIf Val(Rs_Config.Fields("SrNo").Value) = 94 Then
                    KpGridW1.Grid.Columns(GrdTag_LotNo).Width = Val(Rs_Config.Fields("Width").Value)
                Else
                    KpGridW1.Grid.Columns(I).Width = Val(Rs_Config.Fields("Width").Value)
                End If

            Else
                ' A blank name hides the column at the current position, whatever its SrNo.
                KpGridW1.Grid.Columns(I).Visible = False
            End If
            I = I + 1
            Rs_Config.MoveNext()
        Loop

        ' PName is read from the first row. Each of the five checks that matches hides that
        ' parameter column and makes it the columner parameter; if more than one matches, the last
        ' one wins.
        Rs_Config.MoveFirst()
        If Trim(Rs_Config.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param1).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
            GrdColumnerParam = GrdTag_Param1
            Columner_Param_Position = 1
        End If

        If Trim(Rs_Config.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param2).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
            GrdColumnerParam = GrdTag_Param2
            Columner_Param_Position = 2

        End If

        If Trim(Rs_Config.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param3).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
            GrdColumnerParam = GrdTag_Param3
            Columner_Param_Position = 3
        End If

        If Trim(Rs_Config.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param4).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
            GrdColumnerParam = GrdTag_Param4
            Columner_Param_Position = 4
        End If

        If Trim(Rs_Config.Fields("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param5).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
            GrdColumnerParam = GrdTag_Param5
            Columner_Param_Position = 5
        End If
        Rs_Config.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Me.Close()
    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub KpGridW1_Grid_CellGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellGotFocus

    End Sub
    Private Sub KpGridW1_Grid_CellLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Grid_CellLostFocus

    End Sub
    Private Sub KpGridW1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.KeyDown

    End Sub
    ''' <summary>
    ''' Key handling for the grid itself: F9 recalculates, F3 or Alt+C on a parameter column opens
    ''' the full picker, Alt+M on Param2 opens it on the current value, Enter on an empty predefined
    ''' parameter cell opens the list overlay, and any other Enter moves the cursor.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        Dim I As Integer, CellCount As Integer
        If e.KeyCode = Keys.F9 Then
            ' F9 refreshes the total and marks the grid changed without moving the cursor or
            ' setting e.Handled.
            Call RecalculateGrid()
            P_GridChanges = True
            Exit Sub
        End If


        ' F3 or Alt+C on Param1 opens the full picker, provided part 1 of tmpParaSetting(0) reads
        ' as 1; otherwise the key falls through to the checks below.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1) And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim tmpStr() As String
            ' The subtraction is always 0 here because the column is Param1, so this reads
            ' tmpParaSetting(0), matching the fixed indexes of the other branches.
            tmpStr = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 1
                tmpStr = Split(tmpParaSetting(KpGridW1.Grid.CurrentCell.ColumnIndex - GrdTag_Param1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpStr(0)
                ' The picker returns its choice through the shared Master_F3, which is cleared
                ' beforehand so an empty value afterwards means nothing was chosen.
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                ' When nothing was chosen, the code jumps to NextStep at the end, skipping
                ' e.Handled and the navigation below.
                If Master_F3 = "" Then GoTo NextStep Else KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                ' An empty main-quantity cell gets the balance still missing, MainQty minus the
                ' total in lblMainQty. Example: MainQty 100 with 60.00 already entered fills 40 at
                ' the configured quantity decimals.
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)

                Call RecalculateGrid()
                Application.DoEvents()

            End If

        End If

        ' Param2 to Param5 repeat the Param1 branch with fixed indexes 1 to 4 and ParameterSrno 2
        ' to 5.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2) And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(1), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                tmpStr = Split(tmpParaSetting(1), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpStr(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then GoTo NextStep Else KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                Call RecalculateGrid()
                Application.DoEvents()
            End If
        End If

        ' Alt+M on Param2 preloads Master_F3 with the cell text and passes its code as
        ' ParaMasterCode, so the picker opens on the current value; only Param2 has this branch.
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2) And (e.KeyCode = Keys.M And e.Alt) Then
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(1), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                Master_F3 = KpGridW1.Grid.CurrentCell.Value
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 2
                tmpStr = Split(tmpParaSetting(1), "@@@@@")
                frmParameterPreDefine.ParaMasterCode = C_MS.MasterParaName2Code(Master_F3, 2, 0, ItemGrpCode)
                frmParameterPreDefine.ParaMaxWidthChr = tmpStr(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then GoTo NextStep Else KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                Call RecalculateGrid()
                Application.DoEvents()
            End If
        End If


        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3) And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(2), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 3
                tmpStr = Split(tmpParaSetting(2), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpStr(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then GoTo NextStep Else KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                Call RecalculateGrid()
                Application.DoEvents()
            End If
        End If

        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4) And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(3), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 4
                tmpStr = Split(tmpParaSetting(3), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpStr(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then GoTo NextStep Else KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                Call RecalculateGrid()
                Application.DoEvents()
            End If
        End If

        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5) And (e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt)) Then
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(4), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                Master_F3 = ""
                frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
                frmParameterPreDefine.ParameterSrno = 5
                tmpStr = Split(tmpParaSetting(4), "@@@@@")
                frmParameterPreDefine.ParaMaxWidthChr = tmpStr(0)
                frmParameterPreDefine.ShowDialog()
                frmParameterPreDefine.Dispose()
                If Master_F3 = "" Then GoTo NextStep Else KpGridW1.Grid.CurrentCell.Value = Master_F3
                Master_F3 = ""
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
                Call RecalculateGrid()
                Application.DoEvents()
            End If
        End If

        '****************************************
        'Grid For Parameter   Start

        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1) And (e.KeyCode = Keys.Return) And Len((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param1).Value)) = 0 Then
            ' Enter on an empty Param1 cell opens the list overlay when part 1 of the setting
            ' reads as 1; a filled cell goes on to navigation instead.
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(0), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' The overlay covers the current cell. The cell rectangle is relative to the grid,
                ' so the grid's Left and Top are added, and the overlay takes the cell's width.
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                ' DoEvents processes pending window messages after the list is cleared and before
                ' the overlay is shown and focused.
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                ' A space followed by a backspace leaves the text unchanged but feeds the box
                ' keystrokes, so its key handling runs with empty search text.
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Application.DoEvents()


                ' Leaving here skips the e.Handled = True at the end.
                Exit Sub
            End If
        End If

        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2) And (e.KeyCode = Keys.Return) And Len((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param2).Value)) = 0 Then

            ' Param2 follows the Param1 pattern with tmpParaSetting(1) and
            ' ListLoadType.Parameter2; the Param3 to Param5 branches below repeat it with indexes
            ' 2 to 4.
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(1), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If



        End If

        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3) And (e.KeyCode = Keys.Return) And Len((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param3).Value)) = 0 Then

            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(2), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")

                Exit Sub
            End If

        End If
        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4) And (e.KeyCode = Keys.Return) And Len((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param4).Value)) = 0 Then
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(3), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")
                Exit Sub
            End If
        End If

        If (KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5) And (e.KeyCode = Keys.Return) And Len((KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_Param5).Value)) = 0 Then
            Dim tmpStr() As String
            tmpStr = Split(tmpParaSetting(4), "@@@@@")
            If Val(tmpStr(1)) = 1 Then
                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                System.Threading.Thread.Sleep(2)
                Application.DoEvents()
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.SelectionStart = 1
                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")

                Exit Sub
            End If
        End If


        CellCount = KpGridW1.Grid.CurrentCell.ColumnIndex

        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_MainQty - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                CellCount = I
                Exit For
            End If
        Next


        If e.KeyCode = Keys.Return Then
            ' Enter moves right within the row. From the last column it goes to the next row's
            ' Param1, or to the Save button when the total already equals MainQty and the next row
            ' is empty or missing.
            If (KpGridW1.Grid.CurrentCell.ColumnIndex <> CellCount And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_MainQty) Or CellCount > GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            Else

                If lblMainQty.Text = MainQty Then
                    ' OrElse keeps the Rows(Index + 1) lookup from running on the last row.
                    If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 OrElse KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1).Value = Nothing Then
                        cmdSave.Focus()
                    Else
                        KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    End If
                    Exit Sub

                ElseIf KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then
                    KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                End If

            End If
        End If
        ' Every key that reaches this point is marked handled, including keys other than Enter.
        e.Handled = True

        Exit Sub

NextStep:

    End Sub
    ''' <summary>
    ''' Typing a character in a cell opens the matching overlay editor, seeded with that character.
    ''' Parameter columns get free text or a list depending on PredefineN, the lot and tracking
    ''' columns get lot text, and the rest get a number box. The main-quantity column gets no
    ''' editor, so it cannot be typed into.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress

        If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then

            Dim tmPredefine As Integer
            ' Defaults to Param1's flag; the checks below replace it with the current column's
            ' flag.
            tmPredefine = ConfigParam.Predefine1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then tmPredefine = ConfigParam.Predefine1
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then tmPredefine = ConfigParam.Predefine2
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then tmPredefine = ConfigParam.Predefine3
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then tmPredefine = ConfigParam.Predefine4
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then tmPredefine = ConfigParam.Predefine5

            ' A flag of 0 opens the free-text overlay in proper case, capped at the parameter's
            ' ParaMaxChr length; values other than 0 or 1 open nothing.
            If tmPredefine = 0 Then
                txtParaOpen.TextLoadType = TextLoadType.ProperCase
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr1
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr2
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr3
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr4
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then txtParaOpen.TextMaxLength = ConfigParam.ParaMaxChr5

                txtParaOpen.TextBox1.SelectionStart = 1
                txtParaOpen.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtParaOpen.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtParaOpen.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0
                txtParaOpen.Visible = True
                txtParaOpen.Focus()
                ' The typed character becomes the overlay's first character and the caret goes
                ' after it, so typing continues in the overlay.
                txtParaOpen.TextBox1.Text = e.KeyChar
                txtParaOpen.TextBox1.SelectionStart = 1
            ElseIf tmPredefine = 1 Then

                txtParaPredifine.TextBox1.Text = ""
                txtParaPredifine.TextBox1.SelectionStart = 1
                txtParaPredifine.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtParaPredifine.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtParaPredifine.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter1
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter2
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter3
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter4
                If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then txtParaPredifine.ListLoadType = ListLoadType.Parameter5
                txtParaPredifine.ListParameterGrpCode_CodeAllocate = ItemGrpCode
                txtParaPredifine.Visible = True
                txtParaPredifine.Focus()
                txtParaPredifine.TextBox1.Text = e.KeyChar
                txtParaPredifine.TextBox1.SelectionStart = 1

                System.Windows.Forms.SendKeys.Send(" ")
                System.Windows.Forms.SendKeys.Send("{backspace}")


            Else



            End If
        Else
            '-----------------------LOT NO.-------------------------------
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo Or KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_TrackingNo Then
                ' Lot number and tracking number share the txtLotNo overlay; its Enter handler
                ' also copies the text into the lot-number cell.
                txtLotNo.TextBox1.SelectionStart = 1
                txtLotNo.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtLotNo.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtLotNo.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0
                txtLotNo.Visible = True
                txtLotNo.Focus()
                txtLotNo.TextBox1.Text = e.KeyChar
                txtLotNo.TextBox1.SelectionStart = 1
                ' Sets the shared EnterKey_NotValid flag, as each overlay commit in this form
                ' does.
                EnterKey_NotValid = True

            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_MainQty Then
                txtNumber.TextBox1.SelectionStart = 1

                txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Left + KpGridW1.Left
                txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Top + KpGridW1.Top
                txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, (KpGridW1.Grid.CurrentCell.RowIndex), False).Width + 0


                txtNumber.Visible = True
                txtNumber.Focus()

                ' Only a numeric character seeds the number box; any other key opens it empty.
                ' IsNumeric is True for "5" and False for "a".
                If IsNumeric(e.KeyChar) = True Then
                    txtNumber.TextBox1.Text = e.KeyChar
                Else
                    txtNumber.TextBox1.Text = ""
                End If
                txtNumber.TextBox1.SelectionStart = 1

                EnterKey_NotValid = True
            End If
        End If

    End Sub
    Private Sub KpGridW1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpGridW1.Load

    End Sub
    ''' <summary>
    ''' Commits free-text parameter input on Enter and then moves on; Escape and other keys do
    ''' nothing here.
    ''' </summary>
    Private Sub txtParaOpen_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaOpen.Text_KeyDown
        Dim I As Integer, CellCount As Integer
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Return Then

            ' SuppressKeyPress stops this Enter from going on as a keystroke once it has been
            ' handled here.
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            ' Next visible column to the right, found before the cell is changed, with the same
            ' search as the grid's key handler.
            CellCount = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_MainQty - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    CellCount = I
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtParaOpen.TextBox1.Text
            P_GridChanges = True
            ' GenerateLotNo runs for the row after the parameter changes. Then an empty main
            ' quantity gets the remaining balance and the total is refreshed, so the checks below
            ' see the new total.
            Call GenerateLotNo(KpGridW1.Grid.CurrentRow.Index)
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
            Call RecalculateGrid()

            ' Stays in the row when another visible column remains; otherwise it chooses between
            ' Save and the next row.
            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = CellCount And Not (Me.KpGridW1.Grid.CurrentCell.ColumnIndex) = 85) Or CellCount > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else
                ' On the last row the cursor does not move; Save gets focus only when the total
                ' equals MainQty.
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    If Val(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    Else

                    End If
                    Exit Sub
                End If


                ' First visible column of the row, used as the entry column on the next row.
                For I = 0 To GrdTag_MainQty - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        CellCount = I
                        Exit For
                    End If
                Next
                ' When the total is reached, focus goes to Save instead of the next row.
                If Val(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                    Exit Sub
                End If
                ' The last-row case returned above, so a next row exists.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CellCount)
                KpGridW1.Focus()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Hidden when it loses focus, so leaving without Enter drops the typed text.
    ''' </summary>
    Private Sub txtParaOpen_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Text_LostFocus
        txtParaOpen.Visible = False

    End Sub

    Private Sub txtParaPredifine_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.Load

    End Sub
    Private Sub txtParaPredifine_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaPredifine.LostFocus

    End Sub
    ''' <summary>
    ''' Commits the list overlay. F3 or Alt+C first opens the full picker; if something is chosen,
    ''' it becomes the only list entry and is then committed like Enter. Escape and other keys leave
    ''' without doing anything.
    ''' </summary>
    Private Sub txtParaPredifine_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParaPredifine.Text_KeyDown
        Dim I As Integer, CellCount As Integer

        Dim tmpStr() As String
        Dim k As Long
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt) Then
            If KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param1 Then
                ' The setting is chosen from the current grid column, while ParameterSrno below
                ' follows the overlay's ListLoadType.
                tmpStr = Split(tmpParaSetting(0), "@@@@@")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param2 Then
                tmpStr = Split(tmpParaSetting(1), "@@@@@")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param3 Then
                tmpStr = Split(tmpParaSetting(2), "@@@@@")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param4 Then
                tmpStr = Split(tmpParaSetting(3), "@@@@@")
            ElseIf KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_Param5 Then
                tmpStr = Split(tmpParaSetting(4), "@@@@@")
            End If
            frmParameterPreDefine.ParaMaxWidthChr = tmpStr(0)

            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode

            If txtParaPredifine.ListLoadType = ListLoadType.Parameter1 Then frmParameterPreDefine.ParameterSrno = 1
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter2 Then frmParameterPreDefine.ParameterSrno = 2
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter3 Then frmParameterPreDefine.ParameterSrno = 3
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter4 Then frmParameterPreDefine.ParameterSrno = 4
            If txtParaPredifine.ListLoadType = ListLoadType.Parameter5 Then frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()

            ' If nothing was chosen, the overlay stays open and nothing is committed.
            If Master_F3 = "" Then
                Exit Sub
            Else
                ' The chosen name replaces the list, so the commit path below resolves it from
                ' ListBox1.Text.
                txtParaPredifine.ListBox1.Items.Clear()
                txtParaPredifine.ListBox1.Items.Add(Master_F3)
                txtParaPredifine.ListBox1.SelectedIndex = 0
                txtParaPredifine.TextBox1.Text = Master_F3
                Master_F3 = ""
            End If

            ' Master_AltM is cleared after every F3 pick.
            Master_AltM = ""
        ElseIf e.KeyCode = Keys.Escape Then
            Exit Sub
        ElseIf e.KeyCode = Keys.Return Then
        Else
            Exit Sub
        End If

        ' From here the F3 pick and a plain Enter share one commit path.
        e.SuppressKeyPress = True
        e.Handled = True
        EnterKey_NotValid = True
        EnterKey_GridList = True

        CellCount = KpGridW1.Grid.CurrentCell.ColumnIndex
        For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_MainQty - 1
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                CellCount = I
                Exit For
            End If
        Next

        ' The list text is turned into a code and back into a name, so the cell stores the name
        ' MasterCode2ParaName gives for that code, not the text as typed.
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
        P_GridChanges = True
        Call GenerateLotNo(KpGridW1.Grid.CurrentRow.Index)
        ' The overlay is hidden and focus returned to the grid before recalculating; the free-text
        ' handler has no such line and relies on its LostFocus handler.
        txtParaPredifine.Visible = False
        KpGridW1.Focus()
        Application.DoEvents()

        ' Same balance fill as in the free-text handler.
        If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = Nothing Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_MainQty).Value = KPQuantityFormat((MainQty - lblMainQty.Text), GlobalConstant.ConfInventoryVij.QtyDecimal)
        Call RecalculateGrid()
        System.Windows.Forms.Application.DoEvents()

        If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = CellCount And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or CellCount > 85 Then
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
            KpGridW1.Focus()

        Else
            If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                If Val(lblMainQty.Text) = MainQty Then
                    cmdSave.Focus()
                Else


                End If
                Exit Sub
            End If

            For I = 0 To GrdTag_MainQty - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    CellCount = I
                    Exit For
                End If
            Next
            If Val(lblMainQty.Text) = MainQty Then
                cmdSave.Focus()
                Exit Sub
            End If
            KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CellCount)
            KpGridW1.Focus()

        End If

    End Sub
    ''' <summary>
    ''' Commits a number on Enter. Empty or non-numeric text becomes "0.00", the value is formatted
    ''' to the quantity decimals, CalRowWise handles the row, and the total is refreshed before
    ''' moving.
    ''' </summary>
    Private Sub txtNumber_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.Text_KeyDown
        Dim I As Integer, CellCount As Integer
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Return Then
            ' Val reads "", "abc" and "0" all as 0, so each is replaced by "0.00" before
            ' formatting rather than left blank.
            If Val(txtNumber.TextBox1.Text) = 0 Then txtNumber.TextBox1.Text = "0.00"
            KpGridW1.Grid.CurrentCell.Value = KPQuantityFormat(txtNumber.TextBox1.Text, GlobalConstant.ConfInventoryVij.QtyDecimal)
            P_GridChanges = True
            e.Handled = True
            e.SuppressKeyPress = True
            EnterKey_NotValid = True
            ' CalRowWise runs before RecalculateGrid, so the total includes any change it makes in
            ' the row.
            Call CalRowWise(KpGridW1.Grid.CurrentRow.Index)


            Call RecalculateGrid()
            CellCount = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_MainQty - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    CellCount = I
                    Exit For
                End If
            Next

            ' Unlike the text overlays, this one hides itself explicitly, and from the last column
            ' it jumps to the next row's Param1 rather than to the first visible column.
            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = CellCount And KpGridW1.Grid.CurrentCell.ColumnIndex <> GrdTag_MainQty) Or CellCount > GrdTag_MainQty Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()
            Else


                ' When the total is reached, Save gets focus from any row, not only the last.
                If Val(lblMainQty.Text) = MainQty Then
                    txtNumber.Visible = False
                    cmdSave.Focus()
                    Exit Sub
                Else
                    ' With a short total on the last row, the cursor stays and only focus returns
                    ' to the grid.
                    If KpGridW1.Grid.CurrentRow.Index < KpGridW1.Grid.RowCount - 1 Then KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(GrdTag_Param1)
                    KpGridW1.Focus()
                End If


            End If

            txtNumber.Visible = False

        End If

    End Sub

    Private Sub frmItemParameter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Centres the form on the primary screen's working area. Example: a 1920 by 1040 area and
        ' an 800 by 600 form give Location (560, 220).
        Me.Location = New Point((Windows.Forms.Screen.PrimaryScreen.WorkingArea.Width / 2) - (Me.Width / 2), (Windows.Forms.Screen.PrimaryScreen.WorkingArea.Height / 2) - (Me.Height / 2))

    End Sub

    Private Sub txtParaOpen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParaOpen.Load

    End Sub

    Private Sub txtLotNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNo.Load

    End Sub

    ''' <summary>
    ''' Commits lot or tracking text on Enter, without recalculating totals or checking the balance
    ''' before moving to the next row.
    ''' </summary>
    Private Sub txtLotNo_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLotNo.Text_KeyDown
        Dim I As Integer, CellCount As Integer

        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            e.Handled = True
            EnterKey_NotValid = True

            CellCount = KpGridW1.Grid.CurrentCell.ColumnIndex
            For I = KpGridW1.Grid.CurrentCell.ColumnIndex + 1 To GrdTag_MainQty - 1
                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                    CellCount = I
                    Exit For
                End If
            Next

            KpGridW1.Grid.CurrentCell.Value = txtLotNo.TextBox1.Text
            P_GridChanges = True
            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = Nothing And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_LotNo Then KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = txtLotNo.TextBox1.Text
            ' Whichever of the two columns is edited, the row's lot-number cell ends up with the
            ' typed text, so typing a tracking number also sets the lot number.
            KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value = txtLotNo.TextBox1.Text


            If (Not KpGridW1.Grid.CurrentCell.ColumnIndex = CellCount And Not KpGridW1.Grid.CurrentCell.ColumnIndex = 85) Or CellCount > 85 Then
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I)
                KpGridW1.Focus()

            Else
                If KpGridW1.Grid.CurrentRow.Index = KpGridW1.Grid.RowCount - 1 Then
                    If Val(lblMainQty.Text) = MainQty Then
                        cmdSave.Focus()
                    Else

                    End If
                    Exit Sub
                End If


                ' First visible column of the row; the next row is entered there even when the
                ' total already equals MainQty.
                For I = 0 To GrdTag_MainQty - 1
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(I).Visible = True Then
                        CellCount = I
                        Exit For
                    End If
                Next
                ' The last-row case returned above, so a next row exists.
                KpGridW1.Grid.CurrentCell = KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index + 1).Cells(CellCount)
                KpGridW1.Focus()

            End If
        End If
    End Sub

    ''' <summary>
    ''' Hidden on lost focus, like the free-text overlay.
    ''' </summary>
    Private Sub txtLotNo_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLotNo.Text_LostFocus
        txtLotNo.Visible = False

    End Sub

    ''' <summary>
    ''' On every tick, shows the picture for the current row's lot number, loaded from
    ''' LotNoImagePath\&lt;lot number&gt;.jpg.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ItemImage.ImageLocation = GlobalConstant.ConfInventoryVij.udtInvParameterDet.LotNoImagePath & "\" & KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_LotNo).Value & ".jpg"
            ItemImage.Image = Image.FromFile(ItemImage.ImageLocation)
        Catch ex As Exception
            ' Any failure, such as a missing file or no current row, falls back to the built-in
            ' item image and clears the path, so the viewer receives none.
            ItemImage.Image = My.Resources.Itm_Image
            ItemImage.ImageLocation = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Opens the viewer with the image and path now shown; after a fallback the path is Nothing.
    ''' </summary>
    Private Sub ItemImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemImage.Click
        frmImageView.ImageView.Image = ItemImage.Image
        frmImageView.tmpImagePath = ItemImage.ImageLocation
        frmImageView.ShowDialog(Me)
        frmImageView.Dispose()

    End Sub
    ' Totals of the grid columns shown under the grid.
    Private Sub RecalculateGrid()
        ' Only the main-quantity column is totalled here, formatted to the quantity decimals; the
        ' navigation and balance code compare with and subtract from this label text.
        lblMainQty.Text = KPQuantityFormat(GridColumnTotal(KpGridW1.Grid, GrdTag_MainQty), ConfInventoryVij.QtyDecimal)
    End Sub
End Class

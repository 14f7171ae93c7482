' Shows one item's parameter-level stock lines in a 17-column grid and computes a stock balance
' for a given set of parameter values. The caller fills the public fields (item name, quantity,
' RecType, sqlMC and others) before the form loads, because Load and GetParameterStk_Balance read
' them. When RecType is 2, a keypress in the Req. Qty. cell opens the floating txtNumber editor
' over that cell, and leaving that editor hides it again unless P_Bool is set. Escape, lblClose
' and cmdQuit dispose the form, while F2 and Alt+S go to the save handler.
Imports CybeVia.NewGlobalConstant
Imports System.Windows.Forms

Partial Public Class FrmMRPParam

    Public ItemSrNo As Integer
    Public ItemName As String
    Public ItemCode As Long
    Public ProcessCode As Long
    Public ProcessBomCode As Long
    Public ItemQty As String
    Public SQLQuery As String
    ''' <summary>
    ''' Defaults to 1; only the value 2 lets keypresses in the Req. Qty. column open the overlay
    ''' editor.
    ''' </summary>
    Public RecType As Integer = 1
    Public D1 As Double
    Public D2 As Double
    Public Def As String
    Public HideScreen As Boolean
    ''' <summary>
    ''' Inserted verbatim inside "mastercode1 In (...)" when GetParameterStk_Balance runs with
    ''' CurrentVchcode 0, so it must hold a comma-separated list or a subquery before that call.
    ''' </summary>
    Public sqlMC As String
    Public ReportFilters As New ArrayList

    ''' <summary>
    ''' Column positions in KpGridW1.Grid, numbered 0 to 16 without gaps, because Load names each
    ''' column from the Heads array using the same index.
    ''' </summary>
    Dim GrdTag_RefNo As Integer = 0
    Dim GrdTag_LotNo As Integer = 1
    Dim GrdTag_Param1 As Integer = 2
    Dim GrdTag_Param2 As Integer = 3
    Dim GrdTag_Param3 As Integer = 4
    Dim GrdTag_Param4 As Integer = 5
    Dim GrdTag_Param5 As Integer = 6
    Dim GrdTag_Qty As Integer = 7
    Dim GrdTag_ReqQty As Integer = 8
    Dim GrdTag_AvlQty As Integer = 9
    Dim GrdTag_PendingPO As Integer = 10
    Dim GrdTag_FinalDefeciency As Integer = 11
    Dim GrdTag_QtyBooked As Integer = 12
    Dim GrdTag_KitReady As Integer = 13
    Dim GrdTag_WOQty As Integer = 14
    Dim GrdTag_QtyPerPcs As Integer = 15
    Dim GrdTag_QtyBookedTemp As Integer = 16
    ''' <summary>
    ''' A column count rather than an index: 17 columns, the last one being the hidden temporary
    ''' booked-quantity column.
    ''' </summary>
    Dim GrdTagColumn As Integer = 17

    Public Sub New()
        InitializeComponent()
        AddHandler txtNumber.Text_KeyDown, AddressOf txtNumber_Text_KeyDown
        AddHandler KpGridW1.RowColEnter, AddressOf KpGridW1_RowColEnter
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler Timer1.Tick, AddressOf Timer1_Tick
    End Sub

    ''' <summary>
    ''' F2 and Alt+S run the same handler as the Save button, so both paths save identically.
    ''' </summary>
    Private Sub FrmMRPParam_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.KeyCode = Keys.Escape Then Dispose()
        If e.KeyCode = Keys.F2 Or (e.KeyCode = Keys.S And e.Alt = True) Then cmdSave_Click(sender, e)

    End Sub

    Private Sub lblClose_Click(sender As System.Object, e As System.EventArgs) Handles lblClose.Click
        Me.Dispose()
    End Sub

    Private Sub cmdQuit_Click(sender As System.Object, e As System.EventArgs) Handles cmdQuit.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the main-quantity balance for the item up to RepDate, formatted with
    ''' ConfInventoryVij.QtyDecimal decimals, by adding the totals of two voucher-type groups in
    ''' itemparameterdetails.
    ''' </summary>
    Function GetParameterStk_Balance(ByVal ItemMasterCode As Long, ByVal MCMasterCode As Long, ByVal BinMasterCode As Long, ByVal RepDate As Date, _
                                          Optional ByVal Param1 As String = "", Optional ByVal Param2 As String = "", Optional ByVal Param3 As String = "", _
                                          Optional ByVal Param4 As String = "", Optional ByVal Param5 As String = "", _
                                          Optional ByVal BatchNo As String = "", Optional ByVal BCN As String = "", _
                                          Optional ByVal CurrentVchcode As Double = 0, Optional ByVal LotNo As String = "") As String
        On Error GoTo ErrPart
        ' Each optional argument that is not blank adds an equality filter, with single quotes
        ' doubled (for example, Param1 "A'B" adds " and para1='A''B'"). Blank or whitespace-only
        ' arguments add nothing, so they match any value.
        Dim mstr As String = ""
        Dim rsTemp As ADODB.Recordset
        Dim mSQLStr, str1 As String

        If Len(Trim(Param1)) > 0 Then
            mstr = mstr & " and para1='" & Replace(Param1, "'", "''") & "'"
        End If
        If Len(Trim(Param2)) > 0 Then
            mstr = mstr & " and para2='" & Replace(Param2, "'", "''") & "'"
        End If
        If Len(Trim(Param3)) > 0 Then
            mstr = mstr & " and para3='" & Replace(Param3, "'", "''") & "'"
        End If
        If Len(Trim(Param4)) > 0 Then
            mstr = mstr & " and para4='" & Replace(Param4, "'", "''") & "'"
        End If
        If Len(Trim(Param5)) > 0 Then
            mstr = mstr & " and para5='" & Replace(Param5, "'", "''") & "'"
        End If
        If Len(Trim(BatchNo)) > 0 Then
            mstr = mstr & " and batchno='" & Replace(BatchNo, "'", "''") & "'"
        End If
        If Len(Trim(BCN)) > 0 Then
            mstr = mstr & " and bcn='" & Replace(BCN, "'", "''") & "'"
        End If
        If Len(Trim(LotNo)) > 0 Then
            mstr = mstr & " and LotNo='" & Replace(LotNo, "'", "''") & "' "
        End If
        ' With CurrentVchcode 0 the query filters on the sqlMC list and ignores MCMasterCode and
        ' BinMasterCode. Otherwise it matches the exact mastercode1 and Bincode and leaves out
        ' that voucher's own rows.
        If CurrentVchcode = 0 Then

            ' The outer SELECT adds together the two inner sums produced under the alias v.
            mSQLStr = " select sum(m1) as mainQty1,sum(a1) as altQty1,sum(s1) as subQty1 from ("
            ' Only this first group leaves out vouchers whose tran1 AdjRecType is 25 or 8; the
            ' second group has no such filter.
            mSQLStr = mSQLStr & " select sum(mainqty) as m1,sum(Altqty) as a1,sum(Subqty) as s1 from itemparameterdetails where Itemcode=" & ItemMasterCode & _
                    "   " & mstr & "  and mastercode1 In (" & sqlMC & ")  and vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & _
                    ") and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and vchdate<=" & C_MS.getLongDate(Format(RepDate, "dd-MMM-yyyy")) & ""
            ' UNION ALL keeps both inner rows even when their sums are equal; with plain UNION,
            ' two sums of 5 would merge into one row and give 5 instead of 10.
            mSQLStr = mSQLStr & " union all"
            mSQLStr = mSQLStr & " select sum(mainqty) as m1,sum(Altqty) as a1,sum(Subqty) as s1 from itemparameterdetails where Itemcode=" & ItemMasterCode & _
                    "  " & mstr & "  and mastercode1 In (" & sqlMC & ")  and vchtype in (" & 5 & " ," & 8 & " ," & 6 & " ," & 11 & "  ," & 4 & _
                    " ,0,40,41) and vchdate<=" & C_MS.getLongDate(Format(RepDate, "dd-MMM-yyyy")) & ""
            mSQLStr = mSQLStr & ") as v "

        Else

            mSQLStr = " select sum(m1) as mainQty1,sum(a1) as altQty1,sum(s1) as subQty1 from ("
            mSQLStr = mSQLStr & " select sum(mainqty) as m1,sum(Altqty) as a1,sum(Subqty) as s1 from itemparameterdetails where vchcode<>" & CurrentVchcode & " and Itemcode=" & ItemMasterCode & " and mastercode1=" & MCMasterCode & " and Bincode=" & BinMasterCode & " " & mstr & " and vchtype in (" & 2 & " , " & 10 & " ," & 9 & " ," & 3 & _
                ") and vchcode not in (select vchcode from tran1 where AdjRecType in (25,8)) and vchdate<=" & C_MS.getLongDate(Format(RepDate, "dd-MMM-yyyy")) & ""
            mSQLStr = mSQLStr & " union all"
            mSQLStr = mSQLStr & " select sum(mainqty) as m1,sum(Altqty) as a1,sum(Subqty) as s1 from itemparameterdetails where vchcode<>" & CurrentVchcode & " and Itemcode=" & ItemMasterCode & " and mastercode1=" & MCMasterCode & " and Bincode=" & BinMasterCode & " " & mstr & " and vchtype in (" & 5 & " ," & 8 & " ," & 6 & " ," & 11 & "  ," & 4 & _
                " ,0,40,41) and vchdate<=" & C_MS.getLongDate(Format(RepDate, "dd-MMM-yyyy")) & ""
            mSQLStr = mSQLStr & ") as v "

        End If
        rsTemp = New ADODB.Recordset
        rsTemp.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        If rsTemp.State = 1 Then rsTemp.Close()
        rsTemp = C_EQ.RunSqlQueryReturn(mSQLStr, 1)
        ' Only mainQty1 is read; altQty1 and subQty1 are not returned.
        GetParameterStk_Balance = KPCurrencyFormat(rsTemp.Fields("mainQty1").Value, ConfInventoryVij.QtyDecimal)
        Exit Function
' Any failure while building or running the query is raised to the caller.
ErrPart:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Function


    ''' <summary>
    ''' While False, moving focus out of txtNumber hides the overlay editor.
    ''' </summary>
    Dim P_Bool As Boolean
    Private Sub txtNumber_Text_LostFocus(sender As System.Object, e As System.EventArgs) Handles txtNumber.Text_LostFocus

        If P_Bool = False Then txtNumber.Visible = False

    End Sub

    ''' <summary>
    ''' Opens the overlay editor only when RecType is 2, the current column is Req. Qty. and that
    ''' cell already holds a value; any other keypress is left to the grid.
    ''' </summary>
    Private Sub KpGridW1_RowColKeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles KpGridW1.RowColKeyPress
        If RecType = 2 And KpGridW1.Grid.CurrentCell.ColumnIndex = GrdTag_ReqQty And (KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(GrdTag_ReqQty).Value <> Nothing) Then
            txtNumber.TextBox1.SelectionStart = 1
            ' GetCellDisplayRectangle gives coordinates inside the grid, so adding KpGridW1's Left
            ' and Top places txtNumber over the cell in the container that holds both.
            txtNumber.Left = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Left + KpGridW1.Left
            txtNumber.Top = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Top + KpGridW1.Top
            txtNumber.Width = KpGridW1.Grid.GetCellDisplayRectangle(KpGridW1.Grid.CurrentCell.ColumnIndex, KpGridW1.Grid.CurrentCell.RowIndex, False).Width
            txtNumber.Visible = True
            txtNumber.Focus()
            ' The typed key becomes the first character, and the caret is placed after it, so the
            ' first keystroke is not lost: typing 5 then 0 gives 50.
            txtNumber.TextBox1.Text = e.KeyChar
            txtNumber.TextBox1.SelectionStart = 1
            CompInfo.EnterKey_NotValid = True
        Else
            Exit Sub
        End If
    End Sub

    Private Sub KpGridW1_Load(sender As System.Object, e As System.EventArgs) Handles KpGridW1.Load

    End Sub

    ''' <summary>
    ''' Lays out the GrdTag columns (the working copy of the booked quantity hidden) and names the
    ''' item and its quantity in the heading labels.
    ''' </summary>
    Private Sub FrmMRPParam_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The order here must match the GrdTag indices; the empty final heading belongs to the
        ' hidden GrdTag_QtyBookedTemp column.
        Dim Heads() As String = {"Ref. No.", "Lot No.", "Param 1", "Param 2", "Param 3", "Param 4", "Param 5", "Qty.", "Req. Qty.", "Avl. Qty.", "Pending PO", "Final Deficiency", "Qty. Booked", "Kit Ready", "WO Qty.", "Qty./Pcs", ""}
        KpGridW1.Grid.ColumnCount = GrdTagColumn
        For c As Integer = 0 To GrdTagColumn - 1
            KpGridW1.Grid.Columns(c).Name = Heads(c)
            ' Columns 7 to 16 (Qty. onward) are right-aligned as numbers; columns 0 to 6 keep the
            ' default alignment.
            If c >= GrdTag_Qty Then KpGridW1.Grid.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        KpGridW1.Grid.Columns(GrdTag_QtyBookedTemp).Visible = False
        ' ItemName and ItemQty must be set before the form is shown, because they are read only
        ' here, at load.
        lblItem.Text = "Item : " & ItemName
        lblOpnStk.Text = "Main Qty : " & ItemQty
    End Sub
End Class

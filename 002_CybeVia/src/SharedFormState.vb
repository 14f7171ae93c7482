' Values that forms hand to one another (dialog in, dialog out) and results kept between screens.
Public Module SharedFormState
    Public Structure DisMarkUpdateGridInfo
        Public ItemDiscount1, ItemDiscount2, ItemDiscount3, ItemDiscount4, ItemDiscount5, ItemDiscountEffPrice As Double
        Public ItemMarkup1, ItemMarkup2, ItemMarkup3, ItemMarkup4, ItemMarkup5, ItemMarkupEffPrice As Double
        Public ItemNotionalPer, ItemNotionalEffAmt As Double
    End Structure
    ' Effective prices per voucher line, written by frmDisMarkupUpdate on save.
    Public udtDisMarkUpdateVchGridInfo() As DisMarkUpdateGridInfo
    ' The BOM row's parameters and wastage, exchanged with frmBOMParameter and frmBOMWastage.
    Public Bom_SelectedParameter, Bom_Param1, Bom_Param2, Bom_Param3, Bom_Param4, Bom_Param5 As String
    Public Bom_WastageQty As Double
    Public Bom_WastageUnit As String
    ' Round-off mode of a voucher series, in the order frmConfigRndOff lists them.
    Public Enum VchRoundedMode
        RoundedUpper = 0
        RoundedLower = 1
        RoundedAutomatic = 2
    End Enum
    ' An item's minimum, maximum and reorder quantity per material centre, edited by frmCriticalLevel for frmItem.
    Public Structure ItemCriticalInfo
        Public SrNo As Integer
        Public MCCode As Long
        Public MinQty, MaxQty, ReOrdQty As Double
    End Structure
    Public udtMasterItemCriticalDetails() As ItemCriticalInfo
    ' GST number of the transporter chosen in frmF3Transport, shown by the account screen.
    Public Master_F3_TransportGST As String = ""
    ' True while frmF4List is open.
    Public TempAllProcess As Boolean

    ' Appends an error (the exception given, else VB's current Err) with the time to Error.txt beside the program.
    Public Sub ErrorToText(Optional ByVal ex As Exception = Nothing)
        Dim Msg As String = If(ex IsNot Nothing, ex.ToString(), Err.Number & ": " & Err.Description)
        Using SW As New System.IO.StreamWriter(System.IO.Path.Combine(Application.StartupPath, "Error.txt"), True)
            SW.WriteLine("*** " & Now & " " & Msg)
        End Using
    End Sub
    ' An image embedded in the program under its manifest name (e.g. "CybeVia.AutoOkButton.png"); Nothing when absent.
    Public Function GetImageFromResource(ByVal ResourceName As String) As System.Drawing.Image
        Dim St As System.IO.Stream = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(ResourceName)
        If St Is Nothing Then Return Nothing
        Return System.Drawing.Image.FromStream(St)
    End Function
    ' A master's Add form takes its boxes (below Parent) into NewAccountBoxes when first shown and,
    ' with Restore, puts them back after saving a new master, so the next starts from the same defaults.
    Public Sub NewAccountBoxes_Walk(ByVal Parent As Control, ByVal Restore As Boolean, ByVal NewAccountBoxes As Dictionary(Of Control, String))
        For Each C As Control In Parent.Controls
            If TypeOf C Is KPTextBox OrElse TypeOf C Is KPListBox OrElse TypeOf C Is KPListDefault Then
                If Not Restore Then
                    NewAccountBoxes(C) = C.Controls("TextBox1").Text
                ElseIf NewAccountBoxes.ContainsKey(C) Then
                    If TypeOf C Is KPListDefault Then CType(C, KPListDefault).ListBox1.Text = NewAccountBoxes(C)
                    C.Controls("TextBox1").Text = NewAccountBoxes(C)
                End If
            Else
                NewAccountBoxes_Walk(C, Restore, NewAccountBoxes)
            End If
        Next
    End Sub
End Module

' List helper the configuration screens call as IUD_SIS.LstCntrl.ListAdd(list, text): adds one entry.
Public Module IUD_SIS
    Public Class LstCntrl
        Public Shared Sub ListAdd(ByVal List As ListBox, ByVal Item As Object)
            List.Items.Add(Item)
        End Sub
    End Class
    ' YesNoClick answers of the message dialogs (frmMsgYesNo, frmMsgOk...): 0 no/cancel, 1 yes/ok.
    Public Enum Enum_YesNo
        No = 0
        Yes = 1
    End Enum
    ' Enter in the optional-field grid of the group masters (Name, Type, Decimal Places, Maintain
    ' Database): an empty cell opens its editor over the cell (Decimal Places only on Numeric rows,
    ' Maintain Database only on Text rows); otherwise the cursor moves on, past the cells the row's
    ' type does not use, to the next row or to Save after the last row.
    Public Sub OptFieldGridRowColEnter(ByVal G As KPGridW, ByVal e As KeyEventArgs, ByVal txtNameGrid As KPTextBox, ByVal ListType As KPListDefault, ByVal ListYesNo As KPListDefault, ByVal cmdSave As Control)
        Dim Cell As DataGridViewCell = G.Grid.CurrentCell
        If Cell Is Nothing Or e.KeyCode <> Keys.Enter Then Exit Sub
        e.Handled = True
        Dim Row As DataGridViewRow = G.Grid.Rows(Cell.RowIndex)
        Dim RowType As String = Row.Cells(1).Value & ""
        Dim Editor As Control = Nothing
        If Len(Cell.Value & "") = 0 Then
            Select Case Cell.ColumnIndex
                Case 0 : txtNameGrid.TextLoadType = TextLoadType.ProperCase : Editor = txtNameGrid
                Case 1 : Editor = ListType
                Case 2 : If RowType = "Numeric" Then txtNameGrid.TextLoadType = TextLoadType.NumbericOnly : Editor = txtNameGrid
                Case 3 : If RowType = "Text" Then Editor = ListYesNo
            End Select
        End If
        If Editor IsNot Nothing Then
            Dim Rc As Rectangle = G.Grid.GetCellDisplayRectangle(Cell.ColumnIndex, Cell.RowIndex, False)
            Editor.Left = Rc.Left + G.Left : Editor.Top = Rc.Top + G.Top : Editor.Width = Rc.Width
            If TypeOf Editor Is KPTextBox Then CType(Editor, KPTextBox).TextBox1.Text = "" Else CType(Editor, KPListDefault).TextBox1.Text = ""
            Editor.Visible = True
            Editor.Focus()
            EnterKey_NotValid = True
            Exit Sub
        End If
        Dim NextCol As Integer = Cell.ColumnIndex + 1
        If RowType = "Text" And NextCol = 2 Then NextCol = 3
        If (RowType = "Numeric" And NextCol = 3) Or ((RowType = "Date" Or RowType = "Yes/No") And NextCol = 2) Then NextCol = 4
        If NextCol < G.Grid.ColumnCount Then
            G.Grid.CurrentCell = Row.Cells(NextCol)
        ElseIf Cell.RowIndex + 1 < G.Grid.RowCount Then
            G.Grid.CurrentCell = G.Grid.Rows(Cell.RowIndex + 1).Cells(0)
        Else
            cmdSave.Focus()
        End If
    End Sub
End Module

' TDS on a payment to a TDS-applicable party (accounting vouchers): FrmTDSCalculate with the party's
' own TDS account, which the payment rows do not pass in.
Public Class TDSPaymentCalculate
    Inherits FrmTDSCalculate
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        TDS_Acc = GlobalConstant.C_MS.MasterCode2TDSAccount(Acc_Code)
        MyBase.OnLoad(e)
    End Sub
End Class

' Handles the grid and keyboard work of this inventory voucher form and loads the form. The grid
' hooks work out per-unit net prices for the main, alternate and sub units, pass the row on to
' UpdateRowSetting, and can also recalculate the bill sundries. The key handler turns shortcut
' keys into the same captions shown on KpBackScreen1 and sends them to its ShortCutId handler.
Imports System.Data.SqlClient
Imports BarcodeLib
Partial Public Class frmInventryVch_ReStr
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LongDoubleCode is ignored here. The third argument to UpdateRowSetting is always 0, and the
    ''' ByRef value is never changed.
    ''' </summary>
    Private Sub InsertGridChanges(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef LongDoubleCode As Double = 0)
        UpdateRowSetting(GridRowIndex, GridColIndex, 0)
    End Sub

    ''' <summary>
    ''' This does the same job for the consumed-item grid, going to UpdateRowSetting_Consumed with
    ''' the same fixed 0.
    ''' </summary>
    Private Sub InsertGridChanges_Consumed(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef LongDoubleCode As Double = 0)
        UpdateRowSetting_Consumed(GridRowIndex, GridColIndex, 0)
    End Sub

    Private Sub loadGridChanges(ByVal GridRowIndex As Integer, ByVal GridColIndex As Integer, Optional ByRef editBSun As Boolean = False)
        On Error GoTo err_

        ' Each unit price is NetAmt divided by that unit's quantity, so NetAmt 150 with MainQty 4
        ' gives 37.5. Val reads a zero, blank or non-numeric quantity as 0, so that price cell is
        ' left unchanged and no division by zero happens.
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceMU).Value = KPCurrencyFormat(Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) / Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_MainQty).Value), 2)
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceAU).Value = KPCurrencyFormat(Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) / Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_AltQty).Value), 2)
        If Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value) > 0 Then KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetPriceSU).Value = KPCurrencyFormat(Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_NetAmt).Value) / Val(KpGridW1.Grid.Rows(GridRowIndex).Cells(GrdTag_SubQty).Value), 2)

        ' This runs after the three price cells are written, so UpdateRowSetting sees the
        ' recalculated prices.
        InsertGridChanges(GridRowIndex, GridColIndex)

        ' Bill sundries are recalculated only when the caller passes editBSun as True.
        If editBSun = True Then BSundry_EditCalculate(0, 0, True)

        Exit Sub
err_:
        ' Any runtime error shows its message and skips the steps that had not yet run.
        MsgBox(Err.Description)
    End Sub
    Private Sub frmInventryVch_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub

    ''' <summary>
    ''' As in frmInventryVch: quit, save, print, delete and cancel keys run the ShortCutId branch
    ''' whose caption names the key; Alt+X follows the caption lbl_Short26 shows.
    ''' </summary>
    Private Sub frmInventryVch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim Caption As String = ""
        If e.KeyCode = Keys.Escape Then Caption = "Esc. - Quit"
        If e.KeyCode = Keys.F2 Then Caption = "F2 - Save"
        If e.Alt And e.KeyCode = Keys.P And ModVchCode > 0 Then Caption = "Alt. P - Print"
        ' And binds tighter than Or, so this means Alt+D or plain F8, and either one counts only
        ' when ModVchCode is above 0.
        If (e.Alt And e.KeyCode = Keys.D Or e.KeyCode = Keys.F8) And ModVchCode > 0 Then Caption = "Alt. D - Delete"
        If e.Alt And e.KeyCode = Keys.X And ModVchCode > 0 Then Caption = KpBackScreen1.lbl_Short26.Text
        ' Keys with no caption leave e.Handled False and go on to normal handling.
        If Caption = "" Then Exit Sub
        e.Handled = True
        ' A new Label holding the caption is passed as the sender, along with the original key
        ' arguments.
        KpBackScreen1_ShortCutId(New Label With {.Text = Caption}, e)
    End Sub
#If False Then ' as in frmInventryVch: nothing calls it (the form's Load runs FormLoad_TaskA itself), and FormLoad_TaskB exists nowhere
    Private Function FormLoad_Task() As Task
        Dim task1 As Task = Task.Run(Sub() FormLoad_TaskA())
        Dim task2 As Task = Task.Run(Sub() FormLoad_TaskB())

        Task.WaitAll(task1, task2)
        Return Nothing

    End Function
#End If

    ''' <summary>
    ''' As in frmInventryVch: lays the form out, FormLoad_TaskA loads VchSer and the header lists,
    ''' the grids get their column counts before gridcon, SetGrid and SetGrid2, and a stock journal
    ''' (type 8) also gets its consumed-item grid.
    ''' </summary>
    Private Sub frmInventryVch_ReStr_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormID = FormUniqueID()
        KpBackScreen1.frm = Me
        ' The form takes the full screen width and sits 22 pixels from the top, 112 pixels shorter
        ' than the screen height.
        Me.Height = ScreenHeight - 112
        Me.Width = ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.lbl_Short1.Text = "F1 - Help"
        KpBackScreen1.lbl_Short2.Text = "Esc. - Quit"
        KpBackScreen1.lbl_Short3.Text = "F2 - Save"
        KpBackScreen1.lbl_Short22.Text = "Alt. P - Print"
        KpBackScreen1.lbl_Short25.Text = "Alt. D - Delete"
        KpBackScreen1.lbl_Short26.Text = "Alt. X - Cancel"
        KpBackScreen1.lbl_Short27.Text = "List"
        FormLoad_TaskA()
        ' Both grids get their column counts from tmpGrdIndex and tmpBSGrdIndex before gridcon,
        ' SetGrid and SetGrid2 run.
        KpGridW1.Grid.ColumnCount = tmpGrdIndex
        KpGridW2.Grid.ColumnCount = tmpBSGrdIndex
        gridcon()
        SetGrid()
        SetGrid2()
        If InventryVchtype = 8 Then
            gridcon3StkJrnl()
            SetGrid3StkJrnl()
        End If
    End Sub

End Class

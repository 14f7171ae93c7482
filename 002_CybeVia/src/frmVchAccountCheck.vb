''' <summary>
''' Shows debit and credit totals per account for the voucher rows in the VchAccountCheck table that
''' belong to FormID. On load, the form hides the ten footer labels and subclasses the list so it
''' hears about scrolling. It then builds the list, which also adds each column's sum into
''' Throw_Total_Footer. Next it hands those sums to the footer helpers and places the footer under
''' the columns. Activation, column resizes and list scrolls re-place the footer. The user can move
''' the window by dragging the title label or the top group box.
''' </summary>
Public Class frmVchAccountCheck
    ''' <summary>
    ''' Selects which VchAccountCheck rows are shown; it must be set before the form loads, because
    ''' the Load handler runs the query with it.
    ''' </summary>
    Public FormID As String
   
    ''' <summary>
    ''' Set while the left side of a drag is in progress; the mouse-move handlers move the form only
    ''' while this is True.
    ''' </summary>
    Private drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner at mouse-down, so the form keeps the same grip
    ''' point while moving.
    ''' </summary>
    Private mousex As Integer
    Private mousey As Integer

    ''' <summary>
    ''' Subclasses a control's window so that horizontal scroll, vertical scroll and mouse-wheel
    ''' messages raise a managed Scroll event, with the control as sender.
    ''' </summary>
    Public Class ControlScrollListener
        Inherits NativeWindow
        Implements IDisposable

        Public Event Scroll(ByVal sender As Object, ByVal e As EventArgs)
        Private Disposed As Boolean

        ''' <summary>
        ''' Standard Windows message identifiers for the scroll bars and the mouse wheel.
        ''' </summary>
        Private Const WM_HSCROLL As UInt32 = &H114
        Private Const WM_VSCROLL As UInt32 = &H115
        Private Const WM_MOUSEWHEEL As UInt32 = &H20A

        Private sender As Control

        ''' <summary>
        ''' With no control, no handle is assigned, so no messages arrive and Scroll never fires.
        ''' </summary>
        Public Sub New()
            Me.sender = Nothing
        End Sub

        ''' <summary>
        ''' Creates a new instance of the <see cref="ControlScrollListener"/> class.
        ''' </summary>
        ''' <param name="control">The <see cref="Control"/> to listen to certain events on.</param>
        Public Sub New(ByVal control As Control)
            Me.sender = control

            ' Reading Handle creates the control's window if needed, and from then on every
            ' message for it passes through WndProc below.
            Me.AssignHandle(Me.sender.Handle)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' The Scroll event is raised before the message reaches the control's own handler, then
        ''' the message is passed on unchanged.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Windows.Forms.Message)

            ' Call the control scroll event handler to determine of the event
            ' needs to be monitored.
            Me.HandleControlScroll(m)

            ' Continue the default message handler.
            MyBase.WndProc(m)
        End Sub

        ''' <summary>
        ''' Releases the unmanaged memory for this instance.
        ''' </summary>
        ''' <param name="disposing">Indicates whether or not called through the Dispose() method</param>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            ' A repeated Dispose call does nothing; the handle is released only once.
            If Me.Disposed Then Exit Sub

            If disposing Then
                ' Release the managed control.
                Me.sender = Nothing
            End If

            ' Release the actual control that is owned by this object.
            Me.ReleaseHandle()

            Me.Disposed = True
        End Sub

        ''' <summary>
        ''' Handles the scroll events for the sender.
        ''' </summary>
        ''' <param name="m">The Windows System Message.</param>
        Private Sub HandleControlScroll(ByVal m As Windows.Forms.Message)
            ' Any other message falls through without raising Scroll.
            If m.Msg = WM_HSCROLL Or m.Msg = WM_VSCROLL Or m.Msg = WM_MOUSEWHEEL Then

                ' Only fire the event of the control is available.
                If Me.sender IsNot Nothing Then
                    RaiseEvent Scroll(Me.sender, New EventArgs())
                End If

            End If
        End Sub
    End Class

    ''' <summary>
    ''' Column widths decide where each footer label sits, so the footer is re-placed after every
    ''' resize.
    ''' </summary>
    Private Sub MastList_ColumnWidthChanged(sender As Object, e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles MastList.ColumnWidthChanged
        Load_Totals_Footer_Location(MastList)
    End Sub

    Private Sub TopGrpBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseDown
        drag = True
        ' For example, with the cursor at X 500 and the form's Left at 400, mousex is 100; if the
        ' cursor then moves to 520, Left becomes 420.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub TopGrpBox_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub TopGrpBox_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TopGrpBox.MouseUp
        drag = False
    End Sub

    ''' <summary>
    ''' Same drag start as the group box, so the title label also works as a grip.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds and re-places the footer each time the form gets focus.
    ''' </summary>
    Private Sub frmVchAccountCheck_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Load_Totals_Footer()
        Load_Totals_Footer_Location(MastList)
    End Sub

    Private Sub frmTempReport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
        If e.KeyCode = Keys.F2 Then Me.Close()
    End Sub

    ''' <summary>
    ''' Running column sums, stored as text, that are fed to the footer: slots 1 and 2 hold debit
    ''' and credit, and slots 3 and 4 the matching second-amount sums. A slot that was never set
    ''' reads as 0 through Val.
    ''' </summary>
    Public Throw_Total_Footer(100) As String
    Private Sub LoadMCGroupMaster()
        MastList.Items.Clear()

        MastList.Columns.Clear()
        MastList.Refresh()
        MastList.Columns.Add("Account", 350, HorizontalAlignment.Left)
        ' In multi-currency mode there are four amount columns: debit and credit labelled with the
        ' currency's name, then debit and credit in Rs. Otherwise there are just two wider ones.
        If ConfAcctVij.MultiCurrency = True Then
            MastList.Columns.Add("Debit (" & C_MS.MasterCode2Name(tmpCurrencyCode) & ")", 150, HorizontalAlignment.Right)
            MastList.Columns.Add("Credit (" & C_MS.MasterCode2Name(tmpCurrencyCode) & ")", 150, HorizontalAlignment.Right)
            MastList.Columns.Add("Debit (Rs.)", 150, HorizontalAlignment.Right)
            MastList.Columns.Add("Credit (Rs.)", 150, HorizontalAlignment.Right)
        Else
            MastList.Columns.Add("Debit (Rs.)", 300, HorizontalAlignment.Right)
            MastList.Columns.Add("Credit (Rs.)", 300, HorizontalAlignment.Right)
        End If

        Dim lvi As Windows.Forms.ListViewItem
        ' Holds six slots, but only 0 to 4 are written; in single-currency mode, slots 3 and 4
        ' stay empty.
        Dim lvitext(5) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Dim tmprs1 As New ADODB.Recordset

        ' Sums v3 into amt and v8 into amt1 for each account and PartySettlement value of this
        ' FormID. ss is the account's lowest srno, so rows are ordered by PartySettlement and then
        ' by where the account first appears. Doubling apostrophes keeps a quote in FormID inside
        ' the string literal.
        tmprs1 = C_EQ.RunTmpSqlQueryExecute("select amt,amt1,mastercode1,ss from(select sum(v3) as amt,sum(v8) as amt1,mastercode1,PartySettlement,(select top 1 srno from VchAccountCheck where  FormID = '" & Replace(FormID, "'", "''") & "' and  mastercode1=v.mastercode1 order by srno) as ss from VchAccountCheck as v where  FormID = '" & Replace(FormID, "'", "''") & "' group by mastercode1,PartySettlement) as v1 order by PartySettlement,ss", 1)
        Dim totcramt As Double = 0, totdramt As Double = 0
        While tmprs1.EOF = False

            ' Rows are skipped when amt is zero, even in single-currency mode, where only amt1 is
            ' shown.
            If tmprs1.Fields("amt").Value <> 0 Then
                ' The text array is reused for every row, so each slot is cleared to stop the
                ' previous row's values carrying over.
                lvitext(0) = ""
                lvitext(1) = ""
                lvitext(2) = ""
                lvitext(3) = ""
                lvitext(4) = ""
                lvitext(0) = C_MS.MasterCode2Name(tmprs1.Fields("mastercode1").Value)
                If ConfAcctVij.MultiCurrency = True Then
                    ' The sign of amt sets the side for both amounts. For example, amt -250 and
                    ' amt1 -20000 put 250 in column 1 and 20000 in column 3, and add those to
                    ' footer slots 1 and 3.
                    If tmprs1.Fields("amt").Value < 0 Then
                        lvitext(1) = KPCurrencyFormat(CDbl(tmprs1.Fields("amt").Value * -1), ConfDefaultInfoVij.CurrencyDecimalPlace)
                        totdramt += CDbl(tmprs1.Fields("amt").Value * -1)
                        Throw_Total_Footer(1) = Val(Throw_Total_Footer(1)) + CDbl(tmprs1.Fields("amt").Value * -1)

                        lvitext(3) = KPCurrencyFormat(CDbl(tmprs1.Fields("amt1").Value * -1), ConfDefaultInfoVij.CurrencyDecimalPlace)
                        Throw_Total_Footer(3) = Val(Throw_Total_Footer(3)) + CDbl(tmprs1.Fields("amt1").Value * -1)
                    Else
                        lvitext(2) = KPCurrencyFormat(CDbl(tmprs1.Fields("amt").Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
                        totcramt += CDbl(tmprs1.Fields("amt").Value)
                        Throw_Total_Footer(2) = Val(Throw_Total_Footer(2)) + CDbl(tmprs1.Fields("amt").Value)

                        lvitext(4) = KPCurrencyFormat(CDbl(tmprs1.Fields("amt1").Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
                        Throw_Total_Footer(4) = Val(Throw_Total_Footer(4)) + CDbl(tmprs1.Fields("amt1").Value)
                    End If
                Else

                    ' Single-currency mode takes both the side and the value from amt1: a negative
                    ' amt1 is shown as a positive debit, otherwise it is a credit.
                    If tmprs1.Fields("amt1").Value < 0 Then
                        lvitext(1) = KPCurrencyFormat(CDbl(tmprs1.Fields("amt1").Value * -1), ConfDefaultInfoVij.CurrencyDecimalPlace)
                        totdramt += CDbl(tmprs1.Fields("amt1").Value * -1)
                        Throw_Total_Footer(1) = Val(Throw_Total_Footer(1)) + CDbl(tmprs1.Fields("amt1").Value * -1)
                    Else
                        lvitext(2) = KPCurrencyFormat(CDbl(tmprs1.Fields("amt1").Value), ConfDefaultInfoVij.CurrencyDecimalPlace)
                        totcramt += CDbl(tmprs1.Fields("amt1").Value)
                        Throw_Total_Footer(2) = Val(Throw_Total_Footer(2)) + CDbl(tmprs1.Fields("amt1").Value)
                    End If
                End If
                lvi = New Windows.Forms.ListViewItem(lvitext)
                MastList.Items.Add(lvi)
            End If
            tmprs1.MoveNext()
        End While

        ' The formatted debit sum is stored in CrTotal and the credit sum in DrTotal.
        CrTotal = KPCurrencyFormat(totdramt, ConfDefaultInfoVij.CurrencyDecimalPlace)
        DrTotal = KPCurrencyFormat(totcramt, ConfDefaultInfoVij.CurrencyDecimalPlace)

    End Sub
    Private Sub frmTempReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CrTotal = 0
        DrTotal = 0
        Lbl_Totals1.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals2.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals3.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals4.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals5.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals6.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals7.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals8.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals9.TextAlign = ContentAlignment.MiddleRight
        Lbl_Totals10.TextAlign = ContentAlignment.MiddleRight

        ' Every footer label starts hidden.
        Lbl_Totals1.Visible = False
        Lbl_Totals2.Visible = False
        Lbl_Totals3.Visible = False
        Lbl_Totals4.Visible = False
        Lbl_Totals5.Visible = False
        Lbl_Totals6.Visible = False
        Lbl_Totals7.Visible = False
        Lbl_Totals8.Visible = False
        Lbl_Totals9.Visible = False
        Lbl_Totals10.Visible = False

        ' Scrollbar and wheel activity on the list re-places the footer so it stays under the
        ' columns.
        Dim listControl = New ControlScrollListener(MastList)
        AddHandler listControl.Scroll, AddressOf listview1_scroll

        ' The list has to be built first, because that fills Throw_Total_Footer before the footer
        ' reads it.
        LoadMCGroupMaster()
        Load_Totals_Footer()
        Load_Totals_Footer_Location(MastList)

    End Sub

    Private Sub listview1_scroll(ByVal sender As Object, ByVal e As EventArgs)
        ' The listener passes the ListView as sender, typed as Object, and it is converted here to
        ' the ListView parameter.
        Load_Totals_Footer_Location(sender)
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        ' Text that is not numeric gives a width of 0 through Val; the list is kept 21 pixels
        ' narrower than the form.
        Me.Width = Val(TextBox1.Text)
        MastList.Width = Me.Width - 21
    End Sub
    ' The column totals in the footer labels under the list, and their place under the columns.
    Private Sub Load_Totals_Footer()
        ' Passes the form and the accumulated sums array to the shared footer routine.
        TotalsFooterShow(Me, Throw_Total_Footer)
    End Sub
    Private Sub Load_Totals_Footer_Location(ByVal L As ListView)
        ' Positions depend on the given list's current columns and scroll offset.
        TotalsFooterPlace(Me, L)
    End Sub
End Class

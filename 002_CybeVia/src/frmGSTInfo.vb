' Shows a per-rate summary of one form's tax postings, read from the gstsummary table by FormID,
' in a details ListView with a row of total labels beneath it. On load the form picks one of two
' loaders from the company's NepaliCompany flag. Each loader builds the columns, adds one row per
' rate group and adds every row's amounts into slots 1 to 4 of Throw_Total_Footer.
' Load_Totals_Footer then passes those totals to TotalsFooterShow. Load_Totals_Footer_Location
' places the labels again through TotalsFooterPlace when the form activates, a column is resized
' or the nested listener reports a scroll.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Runtime

Imports BarcodeLib

Public Class frmGSTInfo
    ''' <summary>
    ''' Key of the gstsummary rows to show. The loaders read it during Load, so it has to be set
    ''' before the form is shown. Single quotes are doubled before it goes into the SQL text.
    ''' </summary>
    Public FormID As String
    ''' <summary>
    ''' True from a MouseDown until the matching MouseUp on lblTitle or Label2. While it is set,
    ''' mouse moves over that label move the form.
    ''' </summary>
    Private drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's corner, taken at MouseDown so the form does not jump. Example:
    ''' cursor X 500 with Left 420 stores 80, and moving the cursor to 600 sets Left to 520.
    ''' </summary>
    Private mousex As Integer
    Private mousey As Integer

    ''' <summary>
    ''' Running column totals, indexed like the list columns: 1 taxable, 2 IGST, 3 CGST, 4 SGST or
    ''' UTGST. Unset entries are Nothing, which Val reads as 0. Sums are stored back as strings, so
    ''' "100" plus a TA of 50 becomes "150".
    ''' </summary>
    Public Throw_Total_Footer(100) As String

    ''' <summary>
    ''' Subclasses a control's window handle so that scroll-bar and mouse-wheel messages raise a
    ''' Scroll event, which ListView does not offer itself.
    ''' </summary>
    Public Class ControlScrollListener
        Inherits NativeWindow
        Implements IDisposable

        Public Event Scroll(sender As Object, e As EventArgs)

        ''' <summary>
        ''' Windows message numbers for horizontal scroll, vertical scroll and mouse wheel.
        ''' </summary>
        Private Const WM_HSCROLL As UInteger = &H114
        Private Const WM_VSCROLL As UInteger = &H115
        Private Const WM_MOUSEWHEEL As UInteger = &H20A

        Private sender As Control
        Private Disposed As Boolean

        ''' <summary>
        ''' Attaches to no window, and because sender stays Nothing it never raises Scroll.
        ''' </summary>
        Public Sub New()
            sender = Nothing
        End Sub

        ''' <summary>
        ''' Reading Handle creates the control's window if it does not exist yet, so the listener is
        ''' attached from this point on.
        ''' </summary>
        Public Sub New(control As Control)
            sender = control
            AssignHandle(sender.Handle)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Raises Scroll before the base window procedure handles the message, then always passes
        ''' the message on so the control keeps its own scrolling.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            HandleControlScroll(m)
            MyBase.WndProc(m)
        End Sub

        ''' <summary>
        ''' Detaches from the window handle only once, and later calls return at once. The sender
        ''' reference is dropped only on explicit disposal.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Disposed Then Return

            If disposing Then sender = Nothing

            ReleaseHandle()
            Disposed = True
        End Sub

        Private Sub HandleControlScroll(m As Message)
            ' Only these three message kinds raise Scroll. Every other message passes through
            ' without an event.
            If m.Msg = WM_HSCROLL Or m.Msg = WM_VSCROLL Or m.Msg = WM_MOUSEWHEEL Then

                If Not sender Is Nothing Then
                    RaiseEvent Scroll(sender, New EventArgs())
                End If

            End If
        End Sub

    End Class

    ''' <summary>
    ''' Resizing a column moves where the later columns start, so the footer labels are placed
    ''' again.
    ''' </summary>
    Private Sub MastList_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles MastList.ColumnWidthChanged
        Load_Totals_Footer_Location(MastList)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every activation shows the totals again and repositions the labels.
    ''' </summary>
    Private Sub frmVchAccountCheck_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        Load_Totals_Footer()
        Load_Totals_Footer_Location(MastList)
    End Sub

    Private Sub frmTempReport_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If

        If (e.KeyCode = Keys.F2) Then
            Me.Close()
        End If
    End Sub

#Region " Procedures ============================================================================= "

    Private Sub LoadMCGroupMaster()
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Tax Rate", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("IGST", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("CGST", 120, HorizontalAlignment.Right)
        If CompanyInfoIxdatix.UTState = True Then
            MastList.Columns.Add("UTGST", 120, HorizontalAlignment.Right)
        Else
            MastList.Columns.Add("SGST", 120, HorizontalAlignment.Right)
        End If

        ' Only indices 0 to 4 are written. They are blanked at the start of each row so no value
        ' carries over.
        Dim ListItems(6) As String

        Dim ItmGrp As ListViewItem

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Dim rsRst As ADODB.Recordset
        Dim clsName As System.Guid
        clsName = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        rsRst = New ADODB.Recordset

        Dim SafeFormID As String = Replace(FormID, "'", "''")
        ' Groups the form's rows by interstate flag and rate percentages and sums the taxable and
        ' tax amounts. Column ss is the lowest srno with the same taxrate, so the outer order by
        ' ss lists groups in the order their rate first appears on the form. Example: if srno 1 is
        ' at 18% and srno 2 at 5%, the 18% group comes first.
        rsRst = C_EQ.RunTmpSqlQueryExecute("select * from (select LocalInterstate,taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" & SafeFormID & "' and  taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" & SafeFormID & "' group by  LocalInterstate,taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)

        Dim x, y As Double
        x = 0
        y = 0
        Do While Not (rsRst.EOF = True)

            ListItems(0) = ""
            ListItems(1) = ""
            ListItems(2) = ""
            ListItems(3) = ""
            ListItems(4) = ""

            ' A LocalInterstate of 1 shows the single IGST rate. Any other value joins the CGST
            ' and SGST rates, so 9 and 9 give "9 + 9%".
            If rsRst.Fields("LocalInterstate").Value = 1 Then
                ListItems(0) = rsRst.Fields("igstper").Value & "%"
            Else
                ListItems(0) = rsRst.Fields("cgstper").Value & " + " & rsRst.Fields("sgstper").Value & "%"
            End If
            ListItems(1) = KPCurrencyFormat(rsRst.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            ' Each amount is both formatted for its cell and added to the footer slot with the
            ' same index as its column.
            Throw_Total_Footer(1) = Val(Throw_Total_Footer(1)) + rsRst.Fields("TA").Value
            ListItems(2) = KPCurrencyFormat(rsRst.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Throw_Total_Footer(2) = Val(Throw_Total_Footer(2)) + rsRst.Fields("IG").Value
            ListItems(3) = KPCurrencyFormat(rsRst.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Throw_Total_Footer(3) = Val(Throw_Total_Footer(3)) + rsRst.Fields("CG").Value
            ListItems(4) = KPCurrencyFormat(rsRst.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Throw_Total_Footer(4) = Val(Throw_Total_Footer(4)) + rsRst.Fields("SG").Value

            ItmGrp = New ListViewItem(ListItems)
            MastList.Items.Add(ItmGrp)
            rsRst.MoveNext()
        Loop
        rsRst.Close()

    End Sub
    ''' <summary>
    ''' Same query and totals as LoadMCGroupMaster, under VAT headings. Only four columns are added,
    ''' so the SG value has no visible column, but its sum still goes into slot 4 of
    ''' Throw_Total_Footer.
    ''' </summary>
    Private Sub LoadMCGroupMaster_Nepal()
        MastList.Items.Clear()
        MastList.Columns.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Tax Rate", 100, HorizontalAlignment.Right)
        MastList.Columns.Add("Taxable", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("VAT", 120, HorizontalAlignment.Right)
        MastList.Columns.Add("VAT", 120, HorizontalAlignment.Right)


        Dim ListItems(6) As String
        Dim ItmGrp As ListViewItem

        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Dim rsRst As ADODB.Recordset
        Dim clsName As System.Guid
        clsName = New System.Guid("00000535-0000-0010-8000-00AA006D2EA4")
        rsRst = New ADODB.Recordset

        Dim SafeFormID As String = Replace(FormID, "'", "''")
        rsRst = C_EQ.RunTmpSqlQueryExecute("select * from (select LocalInterstate,taxrate,igstper,cgstper,sgstper,sum(taxamt) as TA,sum(igstamt) as IG,sum(cgstamt) as CG,sum(sgstamt) as SG ,(select top 1 srno from gstsummary where  FormID = '" & SafeFormID & "' and  taxrate=v.taxrate order by srno) as ss from gstsummary as v where  FormID = '" & SafeFormID & "' group by  LocalInterstate,taxrate,igstper,cgstper,sgstper order by taxrate,igstper,cgstper,sgstper) as mm order by ss", 1)

        Dim x, y As Double
        x = 0
        y = 0
        Do While Not (rsRst.EOF = True)
            ListItems(0) = ""
            ListItems(1) = ""
            ListItems(2) = ""
            ListItems(3) = ""
            ListItems(4) = ""

            If rsRst.Fields("LocalInterstate").Value = 1 Then
                ListItems(0) = rsRst.Fields("igstper").Value & "%"
            Else
                ' Rows that are not interstate show only the CGST rate, with no joined second
                ' part.
                ListItems(0) = rsRst.Fields("cgstper").Value & "%"
            End If
            ListItems(1) = KPCurrencyFormat(rsRst.Fields("TA").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Throw_Total_Footer(1) = Val(Throw_Total_Footer(1)) + rsRst.Fields("TA").Value
            ListItems(2) = KPCurrencyFormat(rsRst.Fields("IG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Throw_Total_Footer(2) = Val(Throw_Total_Footer(2)) + rsRst.Fields("IG").Value
            ListItems(3) = KPCurrencyFormat(rsRst.Fields("CG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Throw_Total_Footer(3) = Val(Throw_Total_Footer(3)) + rsRst.Fields("CG").Value
            ListItems(4) = KPCurrencyFormat(rsRst.Fields("SG").Value, GlobalConstant.ConfDefaultInfoVij.CurrencyDecimalPlace)
            Throw_Total_Footer(4) = Val(Throw_Total_Footer(4)) + rsRst.Fields("SG").Value

            ItmGrp = New ListViewItem(ListItems)
            MastList.Items.Add(ItmGrp)
            rsRst.MoveNext()
        Loop
        rsRst.Close()
        ' The title changes only in this layout.
        lblTitle.Text = "VAT Posting Information"
    End Sub

#End Region     ' Procedures ===============================================================================


#Region " Subroutines ============================================================================ "

    ''' <summary>
    ''' Footer labels are right-aligned and hidden first. The list must be filled, which also fills
    ''' Throw_Total_Footer, before Load_Totals_Footer passes the totals on, and only then are the
    ''' labels placed under the new columns.
    ''' </summary>
    Private Sub frmTempReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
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

        ' The listener's Scroll event keeps the footer labels lined up under their columns while
        ' the list scrolls.
        Dim controlScroller As New ControlScrollListener(MastList)
        AddHandler controlScroller.Scroll, AddressOf listview1_scroll

        ' NepaliCompany picks the VAT layout, and any other value gives the GST layout.
        If LoadCompanyInfoIxdatix.NepaliCompany = False Then
            LoadMCGroupMaster()
        Else
            LoadMCGroupMaster_Nepal()
        End If

        Load_Totals_Footer()
        Load_Totals_Footer_Location(MastList)
    End Sub

    ''' <summary>
    ''' The sender is the ListView the listener was built with, so the cast holds.
    ''' </summary>
    Private Sub listview1_scroll(sender As Object, e As EventArgs)
        Load_Totals_Footer_Location(CType(sender, ListView))
    End Sub

    Private Sub lblTitle_Click(sender As System.Object, e As System.EventArgs) Handles lblTitle.Click

    End Sub

    ''' <summary>
    ''' Stores the cursor offset and starts the drag.
    ''' </summary>
    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown

        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top

    End Sub

    ''' <summary>
    ''' Moves the form so the stored offset stays under the cursor.
    ''' </summary>
    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove

        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If

    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp

        drag = False

    End Sub

    ''' <summary>
    ''' Repeats the lblTitle drag with the same flag and offsets, so either label can move the form.
    ''' </summary>
    Private Sub Label2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseDown

        drag = True
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top

    End Sub

    Private Sub Label2_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseMove

        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If

    End Sub

    Private Sub Label2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label2.MouseUp

        drag = False

    End Sub

#End Region     ' Subroutines ==============================================================================

    ' The column totals in the footer labels under the list, and their place under the columns.
    Private Sub Load_Totals_Footer()
        TotalsFooterShow(Me, Throw_Total_Footer)
    End Sub
    ''' <summary>
    ''' Every caller passes MastList, including the scroll handler through its cast sender.
    ''' </summary>
    Private Sub Load_Totals_Footer_Location(ByVal L As ListView)
        TotalsFooterPlace(Me, L)
    End Sub
End Class

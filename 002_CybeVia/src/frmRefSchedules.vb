' Lets the user spread a quantity over a date range by choosing a frequency (Daily, Weekly or
' Monthly) and a basis (Average or Equal), and shows the quantity per period. The caller fills the
' public fields before showing the form. Load copies Dated and VchNo into the controls, fills the
' two pick lists and computes a first figure. Validating the frequency, basis, reference or either
' date runs get_Qty again. Under Average, get_Qty divides MainQty by the period count and locks
' the quantity box; under Equal it unlocks the box for manual entry. Dragging the title label
' moves the form.
Partial Public Class frmRefSchedules
    Public Dated As Date
    Public Vchcode As Long
    Public Vchtype As Long
    Public VchNo As String
    Public RecTypeID As Integer
    Public ItemGridSrno As Integer
    Public FormID As String
    Public MainQty As Double
    Public AltQty As Double
    Public SubQty As Double

    ''' <summary>
    ''' Shared by the three title-label handlers. mousex and mousey hold the cursor's offset from
    ''' the form's corner, taken at mouse-down, so the form keeps the same grip point while moving.
    ''' </summary>
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private tmpMarkValue As Double

    Public Sub New()
        InitializeComponent()
        AddHandler CmdSave.Click, AddressOf CmdSave_Click
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True  'Sets drag to true
        ' Example: cursor X is 500 and Left is 420, so mousex is 80; moving the cursor to 600 then
        ' sets Left to 520.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets variable mousex
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top 'Sets variable mousey
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then 'does the following when drag is true
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey 'Move the form in Y-axis
            Me.Left = Windows.Forms.Cursor.Position.X - mousex 'Move the form in X-axis
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False 'Sets drag to False
    End Sub

    Private Sub CmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub frmRefSchedules_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Escape resets CompInfo.YesNoClick to 0 before closing, while CmdQuit and lblClose
            ' close without touching it.
            CompInfo.YesNoClick = 0
            Me.Close()
        ElseIf (e.KeyCode = Keys.S And e.Alt) Or e.KeyCode = Keys.F2 Then
            Call CmdSave_Click(sender, e)
        End If

    End Sub

    Private Sub frmRefSchedules_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtDateStart.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtDateEnd.TextLoadDateFormat = GlobalConstant.ConfDefaultInfoVij.DateFormat
        txtRefNo.TextBox1.Text = VchNo
        txtDateStart.TextBox1.Text = Format(Dated, "dd-MM-yyyy")
        txtDateEnd.TextBox1.Text = Format(Dated, "dd-MM-yyyy")
        ' TextDateBefore holds the date value that get_Qty reads, so the range starts as the
        ' single voucher day.
        txtDateStart.TextDateBefore = Dated
        txtDateEnd.TextDateBefore = Dated

        txtBasis.ListBox1.Items.Add("Average")
        txtBasis.ListBox1.Items.Add("Equal")
        txtBasis.TextBox1.Text = "Average"
        txtBasis.ListBox1.Text = "Average"
        ' Locked because the default Daily/Average pairing computes the figure.
        txtQty.TextLocked = TextLocked.LockTrue

        txtFreq.ListBox1.Items.Add("Daily")
        txtFreq.ListBox1.Items.Add("Weekly")
        txtFreq.ListBox1.Items.Add("Monthly")
        txtFreq.TextBox1.Text = "Daily"
        txtFreq.ListBox1.Text = "Daily"
        ' With both dates on Dated, Daily/Average gives MainQty divided by 1.
        get_Qty()

    End Sub

    Private Sub txtBasis_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBasis.Load

    End Sub

    Private Sub txtBasis_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBasis.Text_Validate
        get_Qty()
    End Sub

    Private Sub txtFreq_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreq.Load

    End Sub

    Private Sub txtFreq_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreq.Text_Change

    End Sub

    Private Sub get_Qty()

        Dim strVal As String = ""
        ' Joining frequency and basis gives one key such as "WeeklyEqual"; a key matching no
        ' branch leaves the quantity text and lock unchanged.
        strVal = txtFreq.TextBox1.Text & txtBasis.TextBox1.Text
        ' A reversed range under Average keeps the previous figure, but the Equal branches still
        ' unlock.
        If txtDateEnd.TextDateBefore < txtDateStart.TextDateBefore AndAlso strVal.EndsWith("Average") Then Exit Sub
        If strVal = "DailyAverage" Then
            ' The +1 counts both end days: 1 to 10 March gives 9 + 1 = 10 days, so a MainQty of 50
            ' shows 5.
            txtQty.TextBox1.Text = MainQty / (DateDiff(DateInterval.Day, txtDateStart.TextDateBefore, txtDateEnd.TextDateBefore) + 1)
            txtQty.TextLocked = TextLocked.LockTrue

        ElseIf strVal = "DailyEqual" Then
            ' The existing text is kept, and the user types the per-period quantity.
            txtQty.TextLocked = TextLocked.LockFalse

        ElseIf strVal = "MonthlyAverage" Then
            ' The Month interval counts calendar month boundaries crossed, ignoring the day, so 31
            ' Jan to 1 Feb gives 1 + 1 = 2 periods.
            txtQty.TextBox1.Text = MainQty / (DateDiff(DateInterval.Month, txtDateStart.TextDateBefore, txtDateEnd.TextDateBefore) + 1)
            txtQty.TextLocked = TextLocked.LockTrue

        ElseIf strVal = "MonthlyEqual" Then
            txtQty.TextLocked = TextLocked.LockFalse
        ElseIf strVal = "WeeklyAverage" Then
            ' The Weekday interval counts whole seven-day spans: 1 to 14 March is 13 days, 13 \ 7
            ' = 1, plus 1 gives 2 weeks.
            txtQty.TextBox1.Text = MainQty / (DateDiff(DateInterval.Weekday, txtDateStart.TextDateBefore, txtDateEnd.TextDateBefore) + 1)
            txtQty.TextLocked = TextLocked.LockTrue
        ElseIf strVal = "WeeklyEqual" Then
            txtQty.TextLocked = TextLocked.LockFalse
        End If

    End Sub

    Private Sub txtFreq_Text_Validate(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFreq.Text_Validate
        get_Qty()
    End Sub

    Private Sub txtRefNo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRefNo.Load

    End Sub

    Private Sub txtRefNo_Text_Validate(ByVal sender As Object) Handles txtRefNo.Text_Validate
        get_Qty()
    End Sub

    Private Sub txtDateStart_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateStart.Load

    End Sub

    ''' <summary>
    ''' The start date recomputes on both Text_Valid and Validated, so get_Qty may run twice for one
    ''' edit with the same result.
    ''' </summary>
    Private Sub txtDateStart_Text_Valid(ByVal sender As Object, ByVal errString As String, ByVal InValidEntry As Boolean) Handles txtDateStart.Text_Valid
        get_Qty()

    End Sub

    Private Sub txtDateEnd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateEnd.Load

    End Sub

    ''' <summary>
    ''' Nothing happens here; the end date recomputes in its Validated handler below.
    ''' </summary>
    Private Sub txtDateEnd_Text_Validate(ByVal sender As Object) Handles txtDateEnd.Text_Validate

    End Sub

    Private Sub txtDateEnd_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateEnd.Validated
        get_Qty()

    End Sub

    Private Sub txtDateStart_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateStart.Validated
        get_Qty()
    End Sub


End Class

' Builds a filter form's input rows one slot at a time, using the shared counter CtrlIndex as the
' slot number. Each method fills the LB, LD or TB entry at that index and names it in the form
' "TB(n)". It usually makes the entry visible, sets its TabIndex to n and then advances the
' counter. For every slot it fills, a method appends that name to ListBox2 and the kind code
' ("LB", "LD" or "TB") to ListBox1, so the two lists stay in step, one pair per slot, in call
' order. The order of calls therefore fixes the index each filter lands on, and methods that add
' several fields take consecutive slots.
Imports System.Data.SqlClient
Imports BarcodeLib
Imports System.Drawing.Printing

Partial Public Class FrmBulkPrintFilter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds one choice row with All, Even and Odd and uses one slot; "All" is the starting value in
    ''' both the list selection and TextBox1.
    ''' </summary>
    Public Sub ListEvenOdd(ByRef lbltext As String)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        LD(CtrlIndex).Width = 150
        ' The item order matters to any reader of the selected index: 0 is All, 1 is Even, 2 is
        ' Odd.
        LD(CtrlIndex).ListBox1.Items.Add("All")
        LD(CtrlIndex).ListBox1.Items.Add("Even")
        LD(CtrlIndex).ListBox1.Items.Add("Odd")
        LD(CtrlIndex).ListBox1.SelectedIndex = 0
        LD(CtrlIndex).TextBox1.Text = "All"

        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = True

        ' These two appends must stay paired: ListBox2 gets the slot's name and ListBox1 gets its
        ' kind at the same position, so index k in both lists describes the same slot.
        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")
        LD(CtrlIndex).TabIndex = CtrlIndex
        ' The increment comes last because every earlier line addresses the current slot; if it
        ' moved up, the next call would reuse or skip a slot.
        CtrlIndex += 1
    End Sub

    ''' <summary>
    ''' Fills one slot's list with the name of every printer installed on the machine, in the order
    ''' PrinterSettings.InstalledPrinters returns them, and picks a starting text.
    ''' </summary>
    Public Sub PrinterDriver(ByRef lbltext As String)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        Dim I As Int32
        Dim ArrPrinter() As String

        LD(CtrlIndex).Width = 300
        For I = 0 To PrinterSettings.InstalledPrinters.Count - 1
            ' The array grows by one element per pass, so after n printers it holds indices 0 to
            ' n-1.
            ReDim Preserve ArrPrinter(I)
            ArrPrinter(I) = PrinterSettings.InstalledPrinters.Item(I)
            LD(CtrlIndex).ListBox1.Items.Add(ArrPrinter(I))
            ' Selecting index 0 on each pass keeps the first printer selected, so TextBox1 takes
            ' the first printer's name. For example, with three printers it ends as printer 0,
            ' unless the next line replaces it.
            LD(CtrlIndex).ListBox1.SelectedIndex = 0
            LD(CtrlIndex).TextBox1.Text = LD(CtrlIndex).ListBox1.Text
            ' A non-blank configured driver name overrides the first printer, even when that name
            ' is not in the list. A name made only of spaces counts as blank because of Trim.
            If Len(Trim(GlobalConstant.ConfHardwareVij.PrinterDriver)) > 0 Then LD(CtrlIndex).TextBox1.Text = GlobalConstant.ConfHardwareVij.PrinterDriver

        Next
        ' With no installed printers the loop never runs, so the list stays empty and TextBox1
        ' keeps whatever text it had; the slot is still named, shown and counted.
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = True

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")
        LD(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1
    End Sub

    ''' <summary>
    ''' Adds a free-text row that starts empty, accepts up to 25 characters and uses the NormalCase
    ''' load type.
    ''' </summary>
    Public Sub Alpha_Option(ByRef lbltext As String)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True


        TB(CtrlIndex).Width = 300
        TB(CtrlIndex).TextControl = ""
        TB(CtrlIndex).TextBox1.Text = ""
        TB(CtrlIndex).TextBox1.MaxLength = 25
        TB(CtrlIndex).TextLoadType = TextLoadType.NormalCase
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1
    End Sub
    ''' <summary>
    ''' Adds a numeric row that starts at DefaultValue and uses one slot. For example, a default of
    ''' 2.5 becomes the string "2.5" through CStr, and the omitted default gives "0". The
    ''' NumbericOnlyWithoutComma load type governs what may be typed afterwards.
    ''' </summary>
    Public Sub Numeric_Option(ByRef lbltext As String, Optional ByVal DefaultValue As Double = 0)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        TB(CtrlIndex).Width = 150
        TB(CtrlIndex).TextControl = CStr(DefaultValue)
        TB(CtrlIndex).TextBox1.Text = CStr(DefaultValue)
        TB(CtrlIndex).TextBox1.MaxLength = 25
        TB(CtrlIndex).TextLoadType = TextLoadType.NumbericOnlyWithoutComma
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1
    End Sub

    ''' <summary>
    ''' Adds a text-only row with no input field and colours it purple. It still takes a slot and a
    ''' paired ListBox1 and ListBox2 entry, with the kind code "LB".
    ''' </summary>
    Public Sub Single_Lable(ByRef lbltext As String)

        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True
        LB(CtrlIndex).ForeColor = Color.Purple
        ListBox2.Items.Add("LB(" & CtrlIndex & ")")
        ListBox1.Items.Add("LB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1
    End Sub

    ''' <summary>
    ''' Adds one date row whose starting value is the date from C_MS.GetLastTransReportDate, based
    ''' on the company's BooksFrom date. DateAnyYear is the date rule for this field.
    ''' </summary>
    Public Sub AsOnDate(ByVal lbltext As String)
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        TB(CtrlIndex).Width = 96
        ' TextControl and TextBox1.Text get the same value, so the row starts from one default in
        ' both places.
        TB(CtrlIndex).TextControl = C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
        TB(CtrlIndex).TextBox1.Text = C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
        TB(CtrlIndex).TextLoadType = TextLoadType.DateText
        TB(CtrlIndex).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1
    End Sub

    ''' <summary>
    ''' Adds two consecutive date rows, "Start Date" then "End Date", and advances CtrlIndex by two.
    ''' For example, starting at 4 gives TB(4) and TB(5), and the counter ends at 6.
    ''' </summary>
    Public Sub DateRange(ByVal lbltext As String)
        '1 Start Date
        LB(CtrlIndex).Text = "Start Date"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LB(CtrlIndex).Enabled = True

        TB(CtrlIndex).Width = 96
        TB(CtrlIndex).TextControl = RepFilterStartDate()
        TB(CtrlIndex).TextBox1.Text = RepFilterStartDate()
        TB(CtrlIndex).TextLoadType = TextLoadType.DateText
        TB(CtrlIndex).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1

        '2 End Date
        LB(CtrlIndex).Text = "End Date"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True

        TB(CtrlIndex).Width = 96
        ' The end date defaults to the same last-transaction date that AsOnDate uses, while the
        ' start date comes from RepFilterStartDate.
        TB(CtrlIndex).TextControl = C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
        TB(CtrlIndex).TextBox1.Text = C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
        TB(CtrlIndex).TextLoadType = TextLoadType.DateText
        TB(CtrlIndex).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1


    End Sub
    ''' <summary>
    ''' Uses three consecutive slots: a Date/Voucher choice, then a start date and an end date. For
    ''' example, starting at 2 gives LD(2), TB(3) and TB(4) and leaves the counter at 5.
    ''' </summary>
    Public Sub VchDateRange(ByVal lbltext As String)
        '1 Date/Voucher
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LD(CtrlIndex).Width = 150
        LD(CtrlIndex).ListBox1.Items.Add("Date")
        LD(CtrlIndex).ListBox1.Items.Add("Voucher")
        ' "Date" is the default mode, and TextBox1 is set to match index 0.
        LD(CtrlIndex).ListBox1.SelectedIndex = 0
        LD(CtrlIndex).TextBox1.Text = "Date"
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = True

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")
        LD(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex += 1
        '2 Start Date
        LB(CtrlIndex).Text = "Start Date"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True

        TB(CtrlIndex).Width = 96
        TB(CtrlIndex).TextControl = RepFilterStartDate()
        TB(CtrlIndex).TextBox1.Text = RepFilterStartDate()
        TB(CtrlIndex).TextLoadType = TextLoadType.DateText
        TB(CtrlIndex).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1
        '3 End Date
        LB(CtrlIndex).Text = "End Date"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True

        TB(CtrlIndex).Width = 96
        TB(CtrlIndex).TextControl = C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
        TB(CtrlIndex).TextBox1.Text = C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
        TB(CtrlIndex).TextLoadType = TextLoadType.DateText
        TB(CtrlIndex).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1
    End Sub
    ''' <summary>
    ''' Uses five consecutive slots in a fixed order: the Date-Wise/Month-Wise choice, the start
    ''' date, the start month, the end date and the end month. Starting at 3, ListBox1 gains LD, TB,
    ''' LD, TB, LD for slots 3 to 7, and the counter ends at 8.
    ''' </summary>
    Public Sub MonthDateRange(ByVal lbltext As String)
        '1 Date/Month-Wise
        LB(CtrlIndex).Text = lbltext
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True
        LD(CtrlIndex).Width = 150
        LD(CtrlIndex).ListBox1.Items.Add("Date-Wise")
        LD(CtrlIndex).ListBox1.Items.Add("Month-Wise")
        LD(CtrlIndex).ListBox1.SelectedIndex = 0
        LD(CtrlIndex).TextBox1.Text = "Date-Wise"
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = True

        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")
        LD(CtrlIndex).TabIndex = CtrlIndex

        CtrlIndex += 1
        '2 Start Date
        LB(CtrlIndex).Text = "Start Date"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True

        TB(CtrlIndex).Width = 96
        TB(CtrlIndex).TextControl = RepFilterStartDate()
        TB(CtrlIndex).TextBox1.Text = RepFilterStartDate()
        TB(CtrlIndex).TextLoadType = TextLoadType.DateText
        TB(CtrlIndex).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1
        '3 Start Month
        LD(CtrlIndex).Width = 150
        ' Both month lists run from April to March, so index 0 is April and index 11 is March.
        LD(CtrlIndex).ListBox1.Items.Add("April")
        LD(CtrlIndex).ListBox1.Items.Add("May")
        LD(CtrlIndex).ListBox1.Items.Add("June")
        LD(CtrlIndex).ListBox1.Items.Add("July")
        LD(CtrlIndex).ListBox1.Items.Add("August")
        LD(CtrlIndex).ListBox1.Items.Add("September")
        LD(CtrlIndex).ListBox1.Items.Add("October")
        LD(CtrlIndex).ListBox1.Items.Add("November")
        LD(CtrlIndex).ListBox1.Items.Add("December")
        LD(CtrlIndex).ListBox1.Items.Add("January")
        LD(CtrlIndex).ListBox1.Items.Add("February")
        LD(CtrlIndex).ListBox1.Items.Add("March")
        LD(CtrlIndex).ListBox1.SelectedIndex = 0
        ' TextBox1 shows the full month name of the report start date and not the item at
        ' SelectedIndex 0. For example, a start date in January gives "January" while April stays
        ' selected. CDate raises an error if RepFilterStartDate returns text that is not a date.
        LD(CtrlIndex).TextBox1.Text = MonthName(Month(CDate(RepFilterStartDate())), False)
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        ' This slot is created hidden and gets no LB text here, unlike the date rows around it.
        LD(CtrlIndex).Visible = False
        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")
        LD(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1


        '4 End Date
        LB(CtrlIndex).Text = "End Date"
        LB(CtrlIndex).Name = "LB(" & CtrlIndex & ")"
        LB(CtrlIndex).Visible = True

        TB(CtrlIndex).Width = 96
        TB(CtrlIndex).TextControl = C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
        TB(CtrlIndex).TextBox1.Text = C_MS.GetLastTransReportDate(CompanyInfoIxdatix.BooksFrom)
        TB(CtrlIndex).TextLoadType = TextLoadType.DateText
        TB(CtrlIndex).TextLoadDateFinYear = TextLoadDateFinYear.DateAnyYear
        TB(CtrlIndex).Name = "TB(" & CtrlIndex & ")"
        TB(CtrlIndex).Visible = True
        ListBox2.Items.Add("TB(" & CtrlIndex & ")")
        ListBox1.Items.Add("TB")
        TB(CtrlIndex).TabIndex = CtrlIndex
        CtrlIndex += 1

        '5 END Month
        LD(CtrlIndex).Width = 150
        LD(CtrlIndex).ListBox1.Items.Add("April")
        LD(CtrlIndex).ListBox1.Items.Add("May")
        LD(CtrlIndex).ListBox1.Items.Add("June")
        LD(CtrlIndex).ListBox1.Items.Add("July")
        LD(CtrlIndex).ListBox1.Items.Add("August")
        LD(CtrlIndex).ListBox1.Items.Add("September")
        LD(CtrlIndex).ListBox1.Items.Add("October")
        LD(CtrlIndex).ListBox1.Items.Add("November")
        LD(CtrlIndex).ListBox1.Items.Add("December")
        LD(CtrlIndex).ListBox1.Items.Add("January")
        LD(CtrlIndex).ListBox1.Items.Add("February")
        LD(CtrlIndex).ListBox1.Items.Add("March")
        LD(CtrlIndex).ListBox1.SelectedIndex = 0
        ' The end month follows RepFilterEndDate, while the end date row above defaults to
        ' GetLastTransReportDate, so the two may name different months.
        LD(CtrlIndex).TextBox1.Text = MonthName(Month(CDate(RepFilterEndDate())), False)
        LD(CtrlIndex).Name = "LD(" & CtrlIndex & ")"
        LD(CtrlIndex).Visible = False
        ListBox2.Items.Add("LD(" & CtrlIndex & ")")
        ListBox1.Items.Add("LD")
        LD(CtrlIndex).TabIndex = CtrlIndex
        ' After this increment the counter points past all five slots, ready for the next row.
        CtrlIndex += 1
    End Sub

End Class

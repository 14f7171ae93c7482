' A grid report form whose report kind is picked by the NewMasterType string and whose settings
' arrive as a positional list in ReportFilters. It covers VAT account, trading account, profit and
' loss, balance sheet, ratio analysis and cash flow detail views. GetBudgetTargetQuery turns a
' start and end month into a parenthesised SQL subquery that averages monthly budget target
' columns, ending in "as annualamt" so it can sit as one column of a larger select. The grid key
' handler drives drill-down: on Enter it turns the current cell into a voucher code, a master code
' or a label, and opens a modal child form filled with a new positional filter list. When the
' child closes, the handler calls the matching load routine to rebuild this grid. Callers set
' NewMasterType and fill ReportFilters before the form is shown, because the handler reads filters
' by fixed index.
Imports System.Data.OleDb
Imports GALRAZO
Public Class frmGridViewReportLst

    Dim prg As Integer
    ''' <summary>
    ''' Positional filter values. The handler treats index 0 as the "Month-Wise" switch, 1 and 3 as
    ''' start and end month names, and 2 and 4 as start and end dates. Indexes 5 and 6 are forwarded
    ''' to drill-downs, and 9 and 10 are compared with "Y". Every caller must keep this order and
    ''' supply enough entries for the indexes the active report reads.
    ''' </summary>
    Public ReportFilters As ArrayList
    ''' <summary>
    ''' Selects the report. The handler compares it with exact strings such as "TradingAccount",
    ''' "BalanceSheet" and "VATReports_VATAccount", so a value matching none of them makes Enter
    ''' open nothing.
    ''' </summary>
    Public NewMasterType As String
    Public FirstTimeActivate As Boolean
    Dim ConfInv2 As udtConfigInventory
    Dim ConfAcct As udtConfigAccount
    Dim ConfigMisc3 As udtConfigMisc3
    Dim ConfigMisc As udtConfigMisc
    Dim tempval As Boolean
    Dim temponlcickval As Long
    ''' <summary>
    ''' Builds "(select ... from accbudgettarget where ...) as annualamt", averaging the monthly
    ''' budget columns from the start month through the end month in an April-to-March order.
    ''' Month-wise reports pass month names in SMonth and EMonth. Otherwise only the month part of
    ''' SDate and EDate is used, so their day and year have no effect. Grouptype 0 covers the
    ''' accounts under a parent group; any other value ties the subquery to the outer query's
    ''' master1 row.
    ''' </summary>
    Private Function GetBudgetTargetQuery(ByVal ParentGrpCode As Long, ByVal MonthDateWise As String, ByVal SMonth As String, ByVal EMonth As String, ByVal SDate As DateTime, ByVal EDate As Date, ByVal Grouptype As Integer) As String

        GetBudgetTargetQuery = ""
        Dim Nmonth, Cmonth, CYear, CDate2 As Integer
        Dim startmonth, endmonth As String

        ' Both stay 0 when a name is not one of the twelve full English month names tested below,
        ' and a 0 matches no branch of the chain that follows.
        Nmonth = 0
        Cmonth = 0
        ' Any mode string other than exactly "Month-Wise" is treated as date-wise, and
        ' getMonthName has to return the same full month spellings that the tests below compare
        ' against.
        If MonthDateWise = "Month-Wise" Then
            startmonth = SMonth
            endmonth = EMonth
        Else
            startmonth = getMonthName(Month(SDate))
            endmonth = getMonthName(Month(EDate))
        End If
        ' Converts the start month name to its calendar number. The tests are independent Ifs, so
        ' a given name can set Nmonth at most once.
        If startmonth = "April" Then Nmonth = 4
        If startmonth = "May" Then Nmonth = 5
        If startmonth = "June" Then Nmonth = 6
        If startmonth = "July" Then Nmonth = 7
        If startmonth = "August" Then Nmonth = 8
        If startmonth = "September" Then Nmonth = 9
        If startmonth = "October" Then Nmonth = 10
        If startmonth = "November" Then Nmonth = 11
        If startmonth = "December" Then Nmonth = 12
        If startmonth = "January" Then Nmonth = 1
        If startmonth = "February" Then Nmonth = 2
        If startmonth = "March" Then Nmonth = 3
        ' Same conversion for the end month, giving Cmonth.
        If endmonth = "April" Then Cmonth = 4
        If endmonth = "May" Then Cmonth = 5
        If endmonth = "June" Then Cmonth = 6
        If endmonth = "July" Then Cmonth = 7
        If endmonth = "August" Then Cmonth = 8
        If endmonth = "September" Then Cmonth = 9
        If endmonth = "October" Then Cmonth = 10
        If endmonth = "November" Then Cmonth = 11

        If endmonth = "December" Then Cmonth = 12
        If endmonth = "January" Then Cmonth = 1
        If endmonth = "February" Then Cmonth = 2
        If endmonth = "March" Then Cmonth = 3

        ' Each branch handles one start/end pair in a year running April to March. It adds one sum
        ' per month in the span and divides by the month count, giving the average monthly target.
        ' Example: June to August gives Nmonth 6 and Cmonth 8, so the text is (sum(June) +
        ' sum(July) + sum(Aug))/3.
        If Nmonth = 4 And Cmonth = 4 Then
            ' A single-month span needs no division, so it selects the plain sum and leaves the
            ' parenthesis open for the where clause appended at the end.
            GetBudgetTargetQuery = "(select sum(Apr)  " & _
                                   " from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 5 Then
            ' Column spellings are not uniform (Apr, June, Sept, March). Any new branch must reuse
            ' them exactly as written in the existing branches.
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) )/2 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 6 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) )/3 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 7 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July))/4 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 8 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July) + sum(Aug))/5 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 9 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept))/6 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 10 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct))/7 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 11 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov))/8 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec))/9 from accbudgettarget"

        ElseIf Nmonth = 4 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan))/10 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb))/11 from accbudgettarget"
        ElseIf Nmonth = 4 And Cmonth = 3 Then
            ' The widest span, April through March, sums all twelve columns and divides by 12.
            GetBudgetTargetQuery = "(select (sum(Apr) + sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/12 from accbudgettarget"

            'for May
        ElseIf Nmonth = 5 And Cmonth = 5 Then
            GetBudgetTargetQuery = "(select sum(May)  " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 5 And Cmonth = 6 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June))/2 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 7 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July))/3 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 8 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July) + sum(Aug))/4 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 9 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept))/5 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 10 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct))/6 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 11 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov))/7 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec))/8 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan))/9 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb))/10 from accbudgettarget"
        ElseIf Nmonth = 5 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(May) + sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/11 from accbudgettarget"

            'for June
        ElseIf Nmonth = 6 And Cmonth = 6 Then
            GetBudgetTargetQuery = "(select sum(June) " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 6 And Cmonth = 7 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July))/2 from accbudgettarget"
        ElseIf Nmonth = 6 And Cmonth = 8 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July) + sum(Aug))/3 from accbudgettarget"
        ElseIf Nmonth = 6 And Cmonth = 9 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July) + sum(Aug) + sum(Sept))/4 from accbudgettarget"
        ElseIf Nmonth = 6 And Cmonth = 10 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct))/5 from accbudgettarget"
        ElseIf Nmonth = 6 And Cmonth = 11 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov))/6 from accbudgettarget"
        ElseIf Nmonth = 6 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec))/7 from accbudgettarget"
        ElseIf Nmonth = 6 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan))/8 from accbudgettarget"
        ElseIf Nmonth = 6 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb))/9 from accbudgettarget"
        ElseIf Nmonth = 6 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(June) + sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/10 from accbudgettarget"

            'for July
        ElseIf Nmonth = 7 And Cmonth = 7 Then
            GetBudgetTargetQuery = "(select sum(July) " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 7 And Cmonth = 8 Then
            GetBudgetTargetQuery = "(select (sum(July) + sum(Aug))/2 from accbudgettarget"
        ElseIf Nmonth = 7 And Cmonth = 9 Then
            GetBudgetTargetQuery = "(select (sum(July) + sum(Aug) + sum(Sept))/3 from accbudgettarget"
        ElseIf Nmonth = 7 And Cmonth = 10 Then
            GetBudgetTargetQuery = "(select (sum(July) + sum(Aug) + sum(Sept) + sum(Oct))/4 from accbudgettarget"
        ElseIf Nmonth = 7 And Cmonth = 11 Then
            GetBudgetTargetQuery = "(select (sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov))/5 from accbudgettarget"
        ElseIf Nmonth = 7 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select (sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec))/6 from accbudgettarget"
        ElseIf Nmonth = 7 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan))/7 from accbudgettarget"
        ElseIf Nmonth = 7 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb))/8 from accbudgettarget"
        ElseIf Nmonth = 7 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(July) + sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/9 from accbudgettarget"

            'for Aug
        ElseIf Nmonth = 8 And Cmonth = 8 Then
            GetBudgetTargetQuery = "(select sum(Aug)  " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 8 And Cmonth = 9 Then
            GetBudgetTargetQuery = "(select (sum(Aug) + sum(Sept))/2 from accbudgettarget"
        ElseIf Nmonth = 8 And Cmonth = 10 Then
            GetBudgetTargetQuery = "(select (sum(Aug) + sum(Sept) + sum(Oct))/3 from accbudgettarget"
        ElseIf Nmonth = 8 And Cmonth = 11 Then
            GetBudgetTargetQuery = "(select (sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov))/4 from accbudgettarget"
        ElseIf Nmonth = 8 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select (sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec))/5 from accbudgettarget"
        ElseIf Nmonth = 8 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan))/6 from accbudgettarget"
        ElseIf Nmonth = 8 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb))/7 from accbudgettarget"
        ElseIf Nmonth = 8 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(Aug) + sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/8 from accbudgettarget"

            'for Sept
        ElseIf Nmonth = 9 And Cmonth = 9 Then
            GetBudgetTargetQuery = "(select sum(Sept) " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 9 And Cmonth = 10 Then
            GetBudgetTargetQuery = "(select (sum(Sept) + sum(Oct))/2 from accbudgettarget"
        ElseIf Nmonth = 9 And Cmonth = 11 Then
            GetBudgetTargetQuery = "(select (sum(Sept) + sum(Oct) + sum(Nov))/3 from accbudgettarget"
        ElseIf Nmonth = 9 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select (sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec))/4 from accbudgettarget"
        ElseIf Nmonth = 9 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan))/5 from accbudgettarget"
        ElseIf Nmonth = 9 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb))/6 from accbudgettarget"
        ElseIf Nmonth = 9 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(Sept) + sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/7 from accbudgettarget"

            'for Oct
        ElseIf Nmonth = 10 And Cmonth = 10 Then
            GetBudgetTargetQuery = "(select sum(Oct)  " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 10 And Cmonth = 11 Then
            GetBudgetTargetQuery = "(select (sum(Oct) + sum(Nov))/2 from accbudgettarget"
        ElseIf Nmonth = 10 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select (sum(Oct) + sum(Nov) + sum(Dec))/3 from accbudgettarget"
        ElseIf Nmonth = 10 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan))/4 from accbudgettarget"
        ElseIf Nmonth = 10 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb))/5 from accbudgettarget"
        ElseIf Nmonth = 10 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(Oct) + sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/6 from accbudgettarget"

            'for Nov
        ElseIf Nmonth = 11 And Cmonth = 11 Then
            GetBudgetTargetQuery = "(select sum(Nov)  " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 11 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select (sum(Nov) + sum(Dec))/2 from accbudgettarget"
        ElseIf Nmonth = 11 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(Nov) + sum(Dec) + sum(Jan))/3 from accbudgettarget"
        ElseIf Nmonth = 11 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb))/4 from accbudgettarget"
        ElseIf Nmonth = 11 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(Nov) + sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/5 from accbudgettarget"

            'for Dec
        ElseIf Nmonth = 12 And Cmonth = 12 Then
            GetBudgetTargetQuery = "(select sum(Dec)  " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 12 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select (sum(Dec) + sum(Jan))/2 from accbudgettarget"
        ElseIf Nmonth = 12 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(Dec) + sum(Jan) + sum(Feb))/3 from accbudgettarget"
        ElseIf Nmonth = 12 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(Dec) + sum(Jan) + sum(Feb) + sum(March))/4 from accbudgettarget"

            'for Jan
        ElseIf Nmonth = 1 And Cmonth = 1 Then
            GetBudgetTargetQuery = "(select sum(Jan)  " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 1 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select (sum(Jan) + sum(Feb))/2 from accbudgettarget"
        ElseIf Nmonth = 1 And Cmonth = 3 Then
            ' A January start can only run to February or March, the last two months of the
            ' April-to-March order.
            GetBudgetTargetQuery = "(select (sum(Jan) + sum(Feb) + sum(March))/3 from accbudgettarget"

            'for Feb
        ElseIf Nmonth = 2 And Cmonth = 2 Then
            GetBudgetTargetQuery = "(select sum(Feb)  " & _
                                   " from accbudgettarget  "
        ElseIf Nmonth = 2 And Cmonth = 3 Then
            GetBudgetTargetQuery = "(select (sum(Feb) + sum(March))/2 from accbudgettarget"


            'for March
        ElseIf Nmonth = 3 And Cmonth = 3 Then
            ' March is last in the year order, so it pairs only with itself.
            GetBudgetTargetQuery = "(select sum(March)" & _
                                   " from accbudgettarget  "
        End If

        ' None of the branches above closes the select. Both endings here add the where clause,
        ' the closing parenthesis and the annualamt alias, so the fragment reads as one column
        ' expression.
        If Grouptype = 0 Then
            ' Restricts budget rows to master1 entries whose parentgrp is in the list produced by
            ' frmAccount.getAccGrpCode for ParentGrpCode. That text is spliced in directly ahead
            ' of -1 inside the IN list, so it must leave the list valid once -1 follows it.
            GetBudgetTargetQuery = GetBudgetTargetQuery & " where mastercode in (select code from master1 as m where m.parentgrp in (" & frmAccount.getAccGrpCode(ParentGrpCode) & "-1))) as annualamt  "


        Else
            ' Correlated form: master1.code refers to the enclosing query, so this fragment works
            ' only inside a select that has master1 in its FROM clause.
            GetBudgetTargetQuery = GetBudgetTargetQuery & " where mastercode = master1.code ) as annualamt "

        End If

    End Function

    ''' <summary>
    ''' Runs on the grid's RowColEnter key event. Enter drills into the current cell; Escape is
    ''' accepted but does nothing. Each drill-down is modal: the child is shown with ShowDialog and
    ''' disposed, then the matching load routine rebuilds this grid so edits made in the child
    ''' appear.
    ''' </summary>
    Private Sub KpGridW1_RowColEnter(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpGridW1.RowColEnter
        ' rwmastercode starts at 0, and every report branch below treats 0 as "no match", so a
        ' cell that resolves to nothing opens no child.
        Dim rwmastercode As Double
        Dim Bookfromdate As Date
        Dim Startdate, EndDate As Date
        Dim CtrlFlag As Integer
        Dim FrmVD As frmInventryVch
        Dim ModuleFormNo As Long
        Dim VchTypeDN As String
        Dim DefVch As Long, DefSeries As Long
        Dim rwmcode As Double
        Dim rwTcode As Long
        Dim rwTSrNo As Long
        Dim TransType As Integer
        Dim TTCode As Long
        Dim TTSrNo As Long

        ' The VAT account grid has two halves, columns 0 to 8 and columns 9 to 17, and the column
        ' pressed decides which half's voucher cells are read. Only Enter is handled here; other
        ' keys fall through to the general code below.
        If NewMasterType = "VATReports_VATAccount" Then
            If e.KeyCode = Keys.Enter Then
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Or _
                                       KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Or _
                                       KpGridW1.Grid.CurrentCell.ColumnIndex = 2 Or _
                                       KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Or _
                                       KpGridW1.Grid.CurrentCell.ColumnIndex = 4 Or _
                                       KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Or _
                                       KpGridW1.Grid.CurrentCell.ColumnIndex = 6 Or _
                                       KpGridW1.Grid.CurrentCell.ColumnIndex = 7 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 8 Then

                    ' In the left half, Cells(1) holds the voucher type. A value of 2 opens a
                    ' purchase and 10 a purchase return, using Cells(0) as the voucher code and
                    ' Cells(2) as the series code. Any other type opens nothing.
                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = 2 Then


                        ' Both the action right and its view right must be set for the voucher to
                        ' open. Without them, Enter only reloads the report.
                        If ConfUserControl.TransactionDetails.Purchase And ConfUserControl.TransactionDetails.Purchase_View Then
                            Dim FrmVH As New frmInventryVch
                            FrmVH.KpBackScreen1.lblTitle.Text = "Modify Purchase"
                            FrmVH.InventryVchtype = 2
                            FrmVH.ModVchCode = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value
                            FrmVH.tmpSeriescode = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value
                            ' ShowDialog blocks until the voucher form closes, so Dispose and the
                            ' reload below run only after any edit has been made there.
                            FrmVH.ShowDialog()

                            FrmVH.Dispose()
                        End If

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(1).Value = 10 Then
                        If ConfUserControl.TransactionDetails.Purchase_Return And ConfUserControl.TransactionDetails.Purchase_Return_View Then
                            ' Purchase return reads the same cells as purchase and passes type 10
                            ' to the voucher form.
                            Dim FrmVH As New frmInventryVch
                            FrmVH.KpBackScreen1.lblTitle.Text = "Modify Purchase Return"
                            FrmVH.InventryVchtype = 10
                            FrmVH.ModVchCode = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value
                            FrmVH.tmpSeriescode = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(2).Value
                            FrmVH.ShowDialog()

                            FrmVH.Dispose()
                        End If
                    End If

                End If
                ' In the right half, Cells(10) holds the type (9 sale, 3 sales return), Cells(9)
                ' the voucher code and Cells(11) the series code.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 9 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 10 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 11 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 12 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 13 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 14 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 15 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 16 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 17 Then

                    If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(10).Value = 9 Then

                        If ConfUserControl.TransactionDetails.Sales And ConfUserControl.TransactionDetails.Sales_View Then
                            Dim FrmVH As New frmInventryVch
                            FrmVH.KpBackScreen1.lblTitle.Text = "Modify Sale"
                            FrmVH.InventryVchtype = 9
                            FrmVH.ModVchCode = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(9).Value
                            FrmVH.tmpSeriescode = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(11).Value
                            FrmVH.ShowDialog()

                            FrmVH.Dispose()
                        End If

                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(10).Value = 3 Then
                        ' Sales return follows the same pattern, with type 3 and the same
                        ' permission pairing.
                        If ConfUserControl.TransactionDetails.Sale_Return And ConfUserControl.TransactionDetails.Sale_Return_View Then


                            Dim FrmVH As New frmInventryVch
                            FrmVH.KpBackScreen1.lblTitle.Text = "Modify Sales Return"
                            FrmVH.InventryVchtype = 3
                            FrmVH.ModVchCode = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(9).Value
                            FrmVH.tmpSeriescode = Me.KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(11).Value
                            FrmVH.ShowDialog()

                            FrmVH.Dispose()
                        End If
                    End If
                End If
                ' Reloads after every Enter in this report, whether or not a voucher was opened,
                ' so the VAT figures reflect any change made in the voucher form.
                Call LoadVATReports_VATAccount()

                ' Leaves before the general drill-down code, which has no branch for the VAT
                ' report.
                Exit Sub
            End If
        End If

        ' The books start date anchors the month search below: month i of the financial year is
        ' taken as i months after this date.
        Bookfromdate = CompanyInfoIxdatix.BooksFrom
        CtrlFlag = 0
        If e.KeyCode = Keys.Escape Then
        ElseIf e.KeyCode = Keys.Enter Then
            ' Both children are created on every Enter, but only the branch matching NewMasterType
            ' shows one. frmV is the report list form; obj is a nested instance of this same form.
            Dim frmV As New frmReportLst
            Dim obj As New frmGridViewReportLst

            ' Trading account, profit and loss, and balance sheet share the same date range step
            ' before each resolves the current cell in its own way.
            If NewMasterType = "TradingAccount" Or NewMasterType = "ProfitAndLoss" Or NewMasterType = "BalanceSheet" Then

                Dim Startmonthdate As String
                Dim Enddatemonthdate As String

                ' In month-wise mode, the start and end month names become dd-MM-yyyy dates by
                ' scanning the twelve months from the books start date. A name not found in that
                ' span leaves its date string Nothing.
                If ReportFilters(0) = "Month-Wise" Then
                    If CompanyInfoIxdatix.CompanyDateType = CompanyDateType_NepaliDate Then
                        ' Companies using Nepali dates compare the filter names with
                        ' GetNepaliMonthName of each month's number instead of the Gregorian
                        ' MonthName.
                        For i As Integer = 0 To 11
                            If ReportFilters(1) = GetNepaliMonthName(Microsoft.VisualBasic.DateAndTime.Month(DateAdd(DateInterval.Month, i, Bookfromdate))) Then
                                ' The start date keeps the day of month of Bookfromdate, so books
                                ' starting on day 1 give day 1 of the chosen month.
                                Startmonthdate = Format(DateAdd(DateInterval.Month, i, Bookfromdate), "dd-MM-yyyy")
                                Exit For
                            End If
                        Next
                        For i As Integer = 0 To 11

                            If ReportFilters(3) = GetNepaliMonthName(Microsoft.VisualBasic.DateAndTime.Month(DateAdd(DateInterval.Month, i, Bookfromdate))) Then
                                ' The end date is the day before the same day one month later.
                                ' Example: books start on day 1 of April and ReportFilters(3) is
                                ' "June", so i is 2, mdate is day 1 of July, and the end date is
                                ' the last day of June.
                                Dim mdate As Date = DateAdd(DateInterval.Month, i + 1, Bookfromdate)
                                Enddatemonthdate = Format(mdate.AddDays(-1), "dd-MM-yyyy")
                                Exit For
                            End If
                        Next

                    Else
                        For i As Integer = 0 To 11
                            ' Gregorian path: the same scan, matched against MonthName of each
                            ' month's number.
                            If ReportFilters(1) = MonthName(Month(DateAdd(DateInterval.Month, i, Bookfromdate))) Then
                                Startmonthdate = Format(DateAdd(DateInterval.Month, i, Bookfromdate), "dd-MM-yyyy")
                                Exit For
                            End If
                        Next
                        For i As Integer = 0 To 11

                            If ReportFilters(3) = MonthName(Month(DateAdd(DateInterval.Month, i, Bookfromdate))) Then
                                Dim mdate As Date = DateAdd(DateInterval.Month, i + 1, Bookfromdate)
                                Enddatemonthdate = Format(mdate.AddDays(-1), "dd-MM-yyyy")

                                Exit For
                            End If
                        Next
                    End If
                Else
                    ' Date-wise mode passes the filter dates through unchanged, so they must
                    ' already be text the child report accepts.
                    Startmonthdate = ReportFilters(2)
                    Enddatemonthdate = ReportFilters(4)
                End If

                Dim NString As String
                NString = Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value)

                ' The trading grid has two sides with names in columns 0 and 5, and only those two
                ' columns can resolve. Enter on any other column leaves rwmastercode at 0.
                If NewMasterType = "TradingAccount" Then
                    ' The stock rows are tested first and mapped to master 115 before any name
                    ' lookup, so they never go through MasterName2Code.
                    If Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = "Opening Stock" And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                        rwmastercode = 115
                        CtrlFlag = 1
                    ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value = "Closing Stock" And KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
                        rwmastercode = 115
                        CtrlFlag = 1
                    ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 1) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                        rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 1)
                        CtrlFlag = 1
                    ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value), 1) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
                        rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value), 1)
                        CtrlFlag = 1
                    ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 2) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                        rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 2)
                        CtrlFlag = 2
                    ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value), 2) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
                        rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value), 2)
                        CtrlFlag = 2
                    End If

                    If rwmastercode > 0 Then
                        If CtrlFlag = 2 Then
                            ' Rep5026 takes eleven positional filters: the name from
                            ' MasterCode2Name, the start and end dates, "Name", "Single Account
                            ' (Auto)" and six "N" flags. Profit and loss and balance sheet build
                            ' the same list.
                            frmV.NewMasterType = "Rep5026"
                            frmV.ReportFilters.Add(C_MS.MasterCode2Name(rwmastercode))
                            frmV.ReportFilters.Add(Startmonthdate)
                            frmV.ReportFilters.Add(Enddatemonthdate)
                            frmV.ReportFilters.Add("Name")
                            frmV.ReportFilters.Add("Single Account (Auto)")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")

                            frmV.ShowDialog(Me)
                            frmV.Dispose()
                            frmV.Refresh()
                            Call loadTradingAccount(3)
                        ElseIf CtrlFlag = 1 Then
                            frmV.NewMasterType = "OnenterGrpTradingProfitLossbal"
                            If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = "Closing Stock" Then
                                ' tempcode marks the stock rows for the child: 31 for closing
                                ' stock and 13 for opening stock. Other rows leave it unset.
                                frmV.tempcode = 31
                            ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = "Opening Stock" Then
                                frmV.tempcode = 13
                            End If

                            frmV.ReportFilters.Add(C_MS.MasterCode2Name(rwmastercode))
                            frmV.ReportFilters.Add(Startmonthdate)
                            frmV.ReportFilters.Add(Enddatemonthdate)
                            ' This child gets four filters: name, start date, end date, and this
                            ' report's ReportFilters(5) passed as is.
                            frmV.ReportFilters.Add(Me.ReportFilters(5))
                            frmV.ShowDialog(Me)
                            frmV.Dispose()
                            frmV.Refresh()
                            Call loadTradingAccount(1)
                        End If
                    End If

                ElseIf NewMasterType = "ProfitAndLoss" Then

                    ' A balancing row has no master, so it opens a nested instance of this form as
                    ' a profit and loss report over the same period. Filters 0 to 4 are copied so
                    ' the nested form sees the same positional layout.
                    If Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = "Loss to be adjusted" Or Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = "Profit to be adjusted" Then
                        obj.NewMasterType = "ProfitAndLoss"
                        obj.ReportFilters.Add(Me.ReportFilters(0))
                        obj.ReportFilters.Add(Me.ReportFilters(1))
                        obj.ReportFilters.Add(Me.ReportFilters(2))
                        obj.ReportFilters.Add(Me.ReportFilters(3))
                        obj.ReportFilters.Add(Me.ReportFilters(4))
                        ' These five flags fill positions 5 to 9 of the nested form's filter list.
                        obj.ReportFilters.Add("Y")
                        obj.ReportFilters.Add("N")
                        obj.ReportFilters.Add("N")
                        obj.ReportFilters.Add("Y")
                        obj.ReportFilters.Add("N")
                        obj.ShowDialog(Me)
                        obj.Dispose()
                        Call loadProfitLossAcc(1)
                        ' Returns at once so the general name lookup below does not run on the
                        ' label text.
                        Exit Sub

                    Else
                        ' Same two-sided lookup as the trading account, on columns 0 and 5, but
                        ' without the stock rows.
                        If C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 1) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                            rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 1)
                            CtrlFlag = 1
                        ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value), 1) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
                            rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value), 1)
                            CtrlFlag = 1
                        ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 2) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                            rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 2)
                            CtrlFlag = 2
                        ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value), 2) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 5 Then
                            rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(5).Value), 2)
                            CtrlFlag = 2
                        End If

                        If rwmastercode > 0 Then
                            If CtrlFlag = 2 Then
                                frmV.NewMasterType = "Rep5026"
                                frmV.ReportFilters.Add(C_MS.MasterCode2Name(rwmastercode))
                                frmV.ReportFilters.Add(Startmonthdate)
                                frmV.ReportFilters.Add(Enddatemonthdate)
                                frmV.ReportFilters.Add("Name")
                                frmV.ReportFilters.Add("Single Account (Auto)")
                                frmV.ReportFilters.Add("N")
                                frmV.ReportFilters.Add("N")
                                frmV.ReportFilters.Add("N")
                                frmV.ReportFilters.Add("N")
                                frmV.ReportFilters.Add("N")
                                frmV.ReportFilters.Add("N")

                                frmV.ShowDialog(Me)
                                frmV.Dispose()
                                frmV.Refresh()
                                Call loadProfitLossAcc(1)
                            Else
                                frmV.NewMasterType = "OnenterGrpTradingProfitLossbal"
                                If KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = "Closing Stock" Then
                                    frmV.tempcode = 31
                                ElseIf KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value = "Opening Stock" Then
                                    frmV.tempcode = 13
                                End If

                                frmV.ReportFilters.Add(C_MS.MasterCode2Name(rwmastercode))
                                frmV.ReportFilters.Add(Startmonthdate)
                                frmV.ReportFilters.Add(Enddatemonthdate)
                                ' Profit and loss forwards ReportFilters(6) where the trading
                                ' account forwards ReportFilters(5).
                                frmV.ReportFilters.Add(Me.ReportFilters(6))
                                frmV.ShowDialog(Me)
                                frmV.Dispose()

                                frmV.Refresh()
                                Call loadProfitLossAcc(1)

                            End If
                        End If

                    End If

                ElseIf NewMasterType = "BalanceSheet" Then


                    If True Then
                        ' The closing stock row drills as master 115; account rows carry a mark and a space before the name.
                        If Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = "Closing Stock" And KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                            rwmastercode = 115
                            CtrlFlag = 1
                        ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 1) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                            rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 1)
                            CtrlFlag = 1
                        ElseIf C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value), 1) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                            rwmastercode = C_MS.MasterName2Code(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value), 1)
                            CtrlFlag = 1

                        ElseIf C_MS.MasterName2Code(Trim(Mid(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 2)), 2) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Then
                            rwmastercode = C_MS.MasterName2Code((Trim(Mid(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value), 2))), 2)
                            CtrlFlag = 2
                        ElseIf C_MS.MasterName2Code(Trim(Mid(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value), 2)), 2) <> 0 And KpGridW1.Grid.CurrentCell.ColumnIndex = 3 Then
                            rwmastercode = C_MS.MasterName2Code((Trim(Mid(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value), 2))), 2)
                            CtrlFlag = 2
                        End If
                        ' A kind-2 match opens Rep5026 with the same eleven filters as the other
                        ' reports, then rebuilds the balance sheet.
                        If rwmastercode > 0 And CtrlFlag = 2 Then
                            frmV.NewMasterType = "Rep5026"
                            frmV.ReportFilters.Add(C_MS.MasterCode2Name(rwmastercode))
                            frmV.ReportFilters.Add(Startmonthdate)
                            frmV.ReportFilters.Add(Enddatemonthdate)
                            frmV.ReportFilters.Add("Name")
                            frmV.ReportFilters.Add("Single Account (Auto)")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")
                            frmV.ReportFilters.Add("N")

                            frmV.ShowDialog(Me)
                            frmV.Dispose()
                            frmV.Refresh()
                            Call loadBalanceSheet(1)
                        End If

                        If rwmastercode > 0 And CtrlFlag = 1 Then
                            ' The advance rows are recognised from row text, Cells(0) for "Advance
                            ' Received" and Cells(3) for "Advance Paid". They are sent to fixed
                            ' masters instead of the looked-up code.
                            If Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = "Advance Received" Or Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = "Advance Paid" Then

                                If Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = "Advance Received" Then
                                    frmV.NewMasterType = "OnenterGrpTradingProfitLossbal"
                                    If Me.ReportFilters(9) = "Y" Then
                                        frmV.tempcode = 3
                                    End If
                                    ' Advance Received drills into master 117, and
                                    ' ReportFilters(9) = "Y" sets tempcode 3.
                                    frmV.ReportFilters.Add(C_MS.MasterCode2Name(117))
                                    frmV.ReportFilters.Add(Startmonthdate)
                                    frmV.ReportFilters.Add(Enddatemonthdate)
                                    ' ReportFilters(5) is normalised: "Y" is passed on and any
                                    ' other value becomes "N".
                                    If Me.ReportFilters(5) = "Y" Then
                                        frmV.ReportFilters.Add("Y")
                                    Else
                                        frmV.ReportFilters.Add("N")

                                    End If
                                    frmV.ShowDialog(Me)
                                    frmV.Dispose()
                                    frmV.Refresh()
                                    Call loadBalanceSheet(1)
                                ElseIf Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(3).Value) = "Advance Paid" Then
                                    frmV.NewMasterType = "OnenterGrpTradingProfitLossbal"
                                    If Me.ReportFilters(10) = "Y" Then
                                        frmV.tempcode = 4
                                    End If
                                    ' Advance Paid drills into master 116, and ReportFilters(10) =
                                    ' "Y" sets tempcode 4.
                                    frmV.ReportFilters.Add(C_MS.MasterCode2Name(116))
                                    frmV.ReportFilters.Add(Startmonthdate)
                                    frmV.ReportFilters.Add(Enddatemonthdate)

                                    If Me.ReportFilters(5) = "Y" Then
                                        frmV.ReportFilters.Add("Y")
                                    Else
                                        frmV.ReportFilters.Add("N")

                                    End If
                                    frmV.ShowDialog(Me)
                                    frmV.Dispose()
                                    frmV.Refresh()
                                    Call loadBalanceSheet(1)
                                End If

                            Else
                                frmV.NewMasterType = "OnenterGrpTradingProfitLossbal"
                                ' Closing stock (115) takes tempcode 2 when ReportFilters(10) is
                                ' "Y". Any other resolved code takes tempcode 1 when
                                ' ReportFilters(9) is "Y". If the flag is not "Y", tempcode is
                                ' left unset.
                                If rwmastercode = 115 Then
                                    If Me.ReportFilters(10) = "Y" Then
                                        frmV.tempcode = 2
                                    End If
                                    frmV.ReportFilters.Add(C_MS.MasterCode2Name(115))
                                Else
                                    If Me.ReportFilters(9) = "Y" Then
                                        frmV.tempcode = 1
                                    End If
                                    frmV.ReportFilters.Add(C_MS.MasterCode2Name(rwmastercode))
                                End If
                                frmV.ReportFilters.Add(Startmonthdate)
                                frmV.ReportFilters.Add(Enddatemonthdate)
                                If Me.ReportFilters(5) = "Y" Then
                                    frmV.ReportFilters.Add("Y")
                                Else
                                    frmV.ReportFilters.Add("N")

                                End If
                                frmV.ShowDialog(Me)
                                frmV.Dispose()
                                frmV.Refresh()
                                Call loadBalanceSheet(1)
                            End If


                        End If
                        ' Only rows that resolved to no master reach the balancing-row check.
                        If rwmastercode = 0 Then
                            If Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = "Loss to be adjusted" Or Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(0).Value) = "Profit to be adjusted" Then
                                ' Opens the same nested profit and loss instance with the same
                                ' five appended flags as the profit and loss branch.
                                obj.NewMasterType = "ProfitAndLoss"

                                obj.ReportFilters.Add(Me.ReportFilters(0))
                                obj.ReportFilters.Add(Me.ReportFilters(1))
                                obj.ReportFilters.Add(Me.ReportFilters(2))
                                obj.ReportFilters.Add(Me.ReportFilters(3))
                                obj.ReportFilters.Add(Me.ReportFilters(4))
                                obj.ReportFilters.Add("Y")
                                obj.ReportFilters.Add("N")
                                obj.ReportFilters.Add("N")
                                obj.ReportFilters.Add("Y")
                                obj.ReportFilters.Add("N")
                                obj.ShowDialog(Me)
                                obj.Dispose()
                                Call loadBalanceSheet(1)

                            End If
                        End If

                    End If

                End If
            End If

            ' This check and the cash flow check sit outside the statement branches, so each is
            ' tested on every Enter against its own NewMasterType value.
            If NewMasterType = "RatioAnalysis" Then
                frmV.NewMasterType = "RatioDetails"
                frmV.ReportFilters.Add(Me.ReportFilters(0))
                ' The child receives ReportFilters(0) and the trimmed text of whichever cell is
                ' current, so any column can be drilled into.
                frmV.ReportFilters.Add(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value))
                frmV.ShowDialog(Me)
                frmV.Dispose()
                frmV.Refresh()
                Call loadRatioAnalysis()

            End If
            If NewMasterType = "CashFlowdetails" Then
                ' The cash flow list receives four filters in order: the current cell text, start
                ' date, end date and direction.
                frmV.NewMasterType = "CashFlowDetailsLst"
                frmV.ReportFilters.Add(Trim(KpGridW1.Grid.Rows(KpGridW1.Grid.CurrentRow.Index).Cells(KpGridW1.Grid.CurrentCell.ColumnIndex).Value))
                ' Start and end dates both derive from ReportFilters(0) through getmonthDate2 and
                ' getmonthDateEnddate.
                frmV.ReportFilters.Add(Me.getmonthDate2(Me.ReportFilters(0)))
                frmV.ReportFilters.Add(getmonthDateEnddate(Me.ReportFilters(0)))


                ' Columns 0 and 1 count as the inflow side; every other column counts as outflow.
                If KpGridW1.Grid.CurrentCell.ColumnIndex = 0 Or KpGridW1.Grid.CurrentCell.ColumnIndex = 1 Then
                    frmV.ReportFilters.Add("INFLOW")

                Else
                    frmV.ReportFilters.Add("OUTFLOW")

                End If

                frmV.ShowDialog(Me)

                frmV.Dispose()
                frmV.Refresh()
                ' The cash flow grid is rebuilt once the child closes.
                Call loadCashFlowdetails()
            End If
        End If

    End Sub
End Class

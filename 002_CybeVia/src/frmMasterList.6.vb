' Fills the form's MastList list view with one kind of master record at a time, read from the
' master1 table and filtered by its mastertype column. Every loader follows the same sequence: set
' the title on KpBackScreen1, clear the list, build the columns, show a wait cursor and tooltip
' while the query runs, then walk the recordset row by row while advancing the progress bar. Each
' row's code is kept in the item's Tag with a trailing semicolon. The loaders share the form-level
' prg counter and Throw_Total_Footer array, and each one ends by setting tempentercnt to True.
' Only the tax category loader writes column totals into the footer.
Imports System.Data.OleDb
Imports GALRAZO.ExecuteQuery
Imports GALRAZO.Master
Imports GALRAZO.ExecuteQueryEx
Imports GALRAZO
Partial Public Class frmMasterList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists master1 rows with mastertype 113 in three columns: name, a Y/N flag for whether the
    ''' group is primary, and the name of the group it sits under.
    ''' </summary>
    Private Sub LoadAccCatGrpMaster()
        KpBackScreen1.lblTitle.Text = "List Of Account Category Groups"

        ' Columns and items are cleared on every call because all loaders reuse the same MastList;
        ' Clear_Total resets the footer totals left by a previous list.
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Clear_Total()

        MastList.Columns.Add("Group Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Primary", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 200, HorizontalAlignment.Left)
        ' A VB array bound is the upper index, so ListItm(3) holds four strings while only the
        ' first three are filled for the three columns.
        Dim ListItm(3) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        ' The wait cursor and tooltip cover only the database query; both are removed as soon as
        ' the recordset comes back, before the rows are added.
        Cursor.Current = Cursors.WaitCursor

        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))


        Dim RS1 As New ADODB.Recordset
        RS1 = C_EQ.RunSqlQueryReturn(" select  code,name,parentgrp from master1 where mastertype=113 order by name ", 1)
        ' prg counts rows starting at 1, so the progress bar shows the share of rows processed,
        ' including the current one.
        prg = 1
        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow

        While RS1.EOF <> True
            ' The bar value is the row number as a percentage of RecordCount. With 4 rows it reads
            ' 25, 50, 75 and then 100 on the last row.
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ' The slots are blanked before each row because the same array is reused for every
            ' ListViewItem.
            ListItm(0) = ""
            ListItm(1) = ""
            ListItm(2) = ""
            ListItm(0) = RS1.Fields("name").Value
            ' A parentgrp of 0 marks a top-level group, shown as "Y" in the Primary column; any
            ' other value shows "N".
            If RS1.Fields("parentgrp").Value = 0 Then
                ListItm(1) = "Y"
            Else
                ListItm(1) = "N"
            End If
            ' The parent code is turned into a display name by C_MS.MasterCode2Name rather than
            ' through a join in the query.
            ListItm(2) = C_MS.MasterCode2Name(RS1.Fields("parentgrp").Value)
            Dim LItem As New ListViewItem(ListItm)
            ' The Tag holds the record code followed by ";", for example "57;". This is the key
            ' that identifies the row, not the displayed name.
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        ' The progress bar is hidden once the loop finishes. DoEvents then lets the form repaint
        ' before tempentercnt is set.
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists master1 rows with mastertype 101. The second column shows the stored parentgrp value
    ''' as it is, without resolving it to a name.
    ''' </summary>
    Private Sub LoadAccCatMaster()
        KpBackScreen1.lblTitle.Text = "List Of Account Category"

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Clear_Total()

        MastList.Columns.Add("Group Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Select Category", 200, HorizontalAlignment.Left)
        Dim ListItm(3) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor

        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))


        Dim RS1 As New ADODB.Recordset
        RS1 = C_EQ.RunSqlQueryReturn("  select  code,name,v1,parentgrp  from master1 where mastertype=101 order by name ", 1)

        prg = 1
        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow

        While RS1.EOF <> True
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ListItm(0) = ""
            ListItm(1) = ""
            ListItm(2) = ""
            ListItm(0) = RS1.Fields("name").Value
            ListItm(1) = RS1.Fields("parentgrp").Value
            ' v1 picks the category label: 0 gives " Category1", 1 gives " Category2", and any
            ' other value gives " Both". Each label keeps its leading space.
            If RS1.Fields("v1").Value = 0 Then
                ListItm(2) = " Category1"
            ElseIf RS1.Fields("v1").Value = 1 Then
                ListItm(2) = " Category2"
            Else
                ListItm(2) = " Both"
            End If
            Dim LItem As New ListViewItem(ListItm)
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub


    ''' <summary>
    ''' Builds the same three columns and uses the same v1 mapping as LoadAccCatMaster; the only
    ''' difference is the mastertype filter, 108.
    ''' </summary>
    Private Sub LoadBankAccounts()
        KpBackScreen1.lblTitle.Text = "List Of Bank Accounts"

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Clear_Total()

        MastList.Columns.Add("Group Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Under Group", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Select Category", 200, HorizontalAlignment.Left)
        Dim ListItm(3) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor

        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))


        Dim RS1 As New ADODB.Recordset
        RS1 = C_EQ.RunSqlQueryReturn("  select  code,name,v1,parentgrp  from master1 where mastertype=108 order by name ", 1)

        prg = 1
        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow

        ' Each row shows the name, the raw parentgrp value and a category label decoded from v1
        ' exactly as in the account category list.
        While RS1.EOF <> True
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ListItm(0) = ""
            ListItm(1) = ""
            ListItm(2) = ""
            ListItm(0) = RS1.Fields("name").Value
            ListItm(1) = RS1.Fields("parentgrp").Value
            If RS1.Fields("v1").Value = 0 Then
                ListItm(2) = " Category1"
            ElseIf RS1.Fields("v1").Value = 1 Then
                ListItm(2) = " Category2"
            Else
                ListItm(2) = " Both"
            End If
            Dim LItem As New ListViewItem(ListItm)
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists mastertype 19 rows by name, alias and print name. Unlike the account lists, this
    ''' loader does not call Clear_Total, so footer totals are not reset here.
    ''' </summary>
    Private Sub LoadSalesMan()
        KpBackScreen1.lblTitle.Text = "List Of Salemans"

        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Print Name", 200, HorizontalAlignment.Left)
        Dim ListItm(3) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))
        Dim RS1 As New ADODB.Recordset
        Dim tname As String
        ' The query is ordered by name, so the rows appear alphabetically whatever order they are
        ' stored in.
        RS1 = C_EQ.RunSqlQueryReturn(" select  code,name,alias,printname  from master1 where mastertype=19 order by name ", 1)
        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow
        tname = ""
        prg = 1

        While RS1.EOF <> True
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ListItm(0) = ""
            ListItm(1) = ""
            ListItm(2) = ""

            ListItm(0) = RS1.Fields("name").Value
            ListItm(1) = RS1.Fields("alias").Value
            ListItm(2) = RS1.Fields("printname").Value
            Dim LItem As New ListViewItem(ListItm)
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists mastertype 25 rows with three right-aligned rate columns taken from v2, v3 and v4. It
    ''' is the only loader here that sums its columns into the footer.
    ''' </summary>
    Private Sub LoadTaxCategory()
        KpBackScreen1.lblTitle.Text = "List Of Tax Category"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Clear_Total()

        MastList.Columns.Add("Name", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("IGST", 200, HorizontalAlignment.Right)
        MastList.Columns.Add("CGST", 200, HorizontalAlignment.Right)
        MastList.Columns.Add("SGST", 200, HorizontalAlignment.Right)
        ' Five string slots are declared for four columns: the name plus the three rates.
        Dim ListItm(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))
        Dim RS1 As New ADODB.Recordset
        RS1 = C_EQ.RunSqlQueryReturn(" select  code,name,v2,v3,v4 from master1 where mastertype=25 order by name ", 1)
        prg = 1

        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow

        While RS1.EOF <> True
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ListItm(0) = ""
            ListItm(1) = "" : ListItm(2) = "" : ListItm(3) = ""
            ListItm(0) = RS1.Fields("name").Value
            ' Each rate is shown through KPCurrencyFormat with 2 decimals, while the footer sum
            ' uses the unformatted field value.
            ListItm(1) = KPCurrencyFormat(RS1.Fields("v2").Value, 2)
            ' Footer slots 1 to 3 line up with the IGST, CGST and SGST columns; slot 0, under
            ' Name, is left alone. Val turns the running string total back into a number, so an
            ' empty slot counts as 0. For example, rows with v2 values 18 and 12 leave slot 1 at
            ' 30.
            Throw_Total_Footer(1) = Val(Throw_Total_Footer(1)) + CDbl(RS1.Fields("v2").Value)
            ListItm(2) = KPCurrencyFormat(RS1.Fields("v3").Value, 2)
            Throw_Total_Footer(2) = Val(Throw_Total_Footer(2)) + CDbl(RS1.Fields("v3").Value)
            ListItm(3) = KPCurrencyFormat(RS1.Fields("v4").Value, 2)
            Throw_Total_Footer(3) = Val(Throw_Total_Footer(3)) + CDbl(RS1.Fields("v4").Value)
            Dim LItem As New ListViewItem(ListItm)
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While

        ' The footer is drawn only after every row has been summed, so it shows the final totals.
        Load_Totals_Footer()
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists mastertype 14 rows in two wide columns: the name, and whether the type is local or
    ''' inter-state.
    ''' </summary>
    Private Sub LoadPurchaseTypeMaster()
        KpBackScreen1.lblTitle.Text = "List Of Purchase Type"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Inter-State/Local", 300, HorizontalAlignment.Left)
        Dim ListItm(2) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))

        Dim RS1 As New ADODB.Recordset
        RS1 = C_EQ.RunSqlQueryReturn(" select code,name,v5  from master1 where mastertype=14 order by name ", 1)
        prg = 1

        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow

        While RS1.EOF <> True
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ListItm(0) = ""
            ListItm(1) = ""
            ListItm(0) = RS1.Fields("name").Value
            ' A v5 of 0 means "Local"; any other value, not just 1, is shown as "Inter-State".
            If RS1.Fields("v5").Value = 0 Then
                ListItm(1) = "Local"
            Else
                ListItm(1) = "Inter-State"
            End If
            Dim LItem As New ListViewItem(ListItm)
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Works like LoadPurchaseTypeMaster, including the v5 mapping, but filters on mastertype 13.
    ''' </summary>
    Private Sub LoadSaleTypeMaster()
        KpBackScreen1.lblTitle.Text = "List Of Sale Type"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Inter-State/Local", 300, HorizontalAlignment.Left)
        Dim ListItm(2) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))

        Dim RS1 As New ADODB.Recordset
        RS1 = C_EQ.RunSqlQueryReturn(" select  code,name,v5  from master1 where mastertype=13 order by name ", 1)
        prg = 1

        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow

        While RS1.EOF <> True
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ListItm(0) = ""
            ListItm(1) = ""
            ListItm(0) = RS1.Fields("name").Value
            ' As in the purchase list, only a v5 of 0 shows "Local" and every other value shows
            ' "Inter-State".
            If RS1.Fields("v5").Value = 0 Then
                ListItm(1) = "Local"
            Else
                ListItm(1) = "Inter-State"
            End If
            Dim LItem As New ListViewItem(ListItm)
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists mastertype 9 rows by name and alias. It calls Clear_Total even though it adds nothing
    ''' to the footer, so the footer is reset to empty.
    ''' </summary>
    Private Sub LoadBillSundryMaster()
        KpBackScreen1.lblTitle.Text = "List Of Bill Sundry"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()
        Clear_Total()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Alias", 300, HorizontalAlignment.Left)
        Dim ListItm(2) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))

        Dim RS1 As New ADODB.Recordset
        RS1 = C_EQ.RunSqlQueryReturn(" select  code,name,alias  from master1 where mastertype=9 order by name ", 1)
        prg = 1

        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow

        While RS1.EOF <> True
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ListItm(0) = ""
            ListItm(1) = ""
            ListItm(0) = RS1.Fields("name").Value
            ListItm(1) = RS1.Fields("alias").Value

            Dim LItem As New ListViewItem(ListItm)

            ' As in the other lists, the Tag carries the code and a trailing semicolon while the
            ' visible columns carry only the name and alias.
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

    ''' <summary>
    ''' Lists mastertype 16 rows, showing the names of the main and alternate units and the factor
    ''' between them.
    ''' </summary>
    Private Sub LoadUnitConvertionMaster()
        KpBackScreen1.lblTitle.Text = "List Of Unit Convertion"
        MastList.Columns.Clear()
        MastList.Items.Clear()
        MastList.Refresh()

        MastList.Columns.Add("Name", 400, HorizontalAlignment.Left)
        MastList.Columns.Add("Main Unit", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Alt Unit", 200, HorizontalAlignment.Left)
        MastList.Columns.Add("Conv. Factor", 200, HorizontalAlignment.Right)
        Dim ListItm(4) As String
        MastList.View = View.Details
        MastList.GridLines = True
        MastList.FullRowSelect = True

        Cursor.Current = Cursors.WaitCursor
        Dim pt As System.Drawing.Point = Cursor.Position

        ' Move down by height of the cursor to avoid cursor overlap 
        pt.Y += Me.Cursor.Size.Height
        Dim tooltip1 As New ToolTip()

        tooltip1.Show("Processing......... , Please Wait...", Me, Me.PointToClient(pt))

        Dim RS1 As New ADODB.Recordset
        ' v1 and v2 hold codes of other master1 rows. The two correlated subqueries look up their
        ' names inside the same query, and v3 is returned as ConvFactor.
        RS1 = C_EQ.RunSqlQueryReturn(" select  code,name,(select m.name from master1 as m where m.code=master1.v1) as MainUnit,(select m1.name from master1 as m1 where m1.code=master1.v2) as SubUnit,v3 as ConvFactor  from master1 where mastertype=16 order by name ", 1)
        prg = 1
        tooltip1.Hide(Me)
        tooltip1.Dispose()
        Cursor.Current = Cursors.Arrow

        While RS1.EOF <> True
            KpBackScreen1.ProgBar.Value = (prg / RS1.RecordCount) * 100
            KpBackScreen1.ProgBar.Visible = True
            prg = prg + 1

            ListItm(0) = "" : ListItm(1) = "" : ListItm(2) = "" : ListItm(3) = ""
            ListItm(0) = RS1.Fields("name").Value
            ListItm(1) = RS1.Fields("MainUnit").Value
            ListItm(2) = RS1.Fields("SubUnit").Value
            ' The factor is displayed with 2 decimals through KPCurrencyFormat, so a stored 12
            ' appears with two decimal places.
            ListItm(3) = KPCurrencyFormat(RS1.Fields("ConvFactor").Value, 2)

            Dim LItem As New ListViewItem(ListItm)
            LItem.Tag = RS1.Fields("code").Value & ";"
            MastList.Items.Add(LItem)
            RS1.MoveNext()
        End While
        ' No footer is built for this list; the loader only hides the progress bar, repaints and
        ' sets tempentercnt like the others.
        KpBackScreen1.ProgBar.Visible = False
        Application.DoEvents()
        tempentercnt = True
    End Sub

End Class

' Adds column sorting and keyboard shortcuts to the pending-order form. Sorting copies a
' ListView's rows into a DataTable, orders them through its default view, then rebuilds the items
' in the new order. The fields lastcol and lastsort carry the previous sort column and direction
' between calls, so repeated clicks on one column alternate the order. Key handling closes the
' form, runs the F2 action, shows and fills the F4 filter pickers, and toggles checks on MastList
' through the checkitems flag.
#Region "Imports"
Imports System.Data
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
#End Region

Partial Public Class FrmPendingOrderWO
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"
#End Region

#Region "Sorting The List"

    ''' <summary>
    ''' Sorts by the column at index. Each table column is named after its header text and holds
    ''' strings, so values are compared as text.
    ''' </summary>
    Private Sub sortListView(ByRef lv As ListView, ByVal index As Integer)
        Dim dt As New DataTable
        Dim sort As String = String.Empty
        For Each clm As ColumnHeader In lv.Columns
            dt.Columns.Add(clm.Text)
        Next
        ' Extra column (auto-named) keeps each original row so its check mark and tag survive the sort.
        Dim itemCol As DataColumn = dt.Columns.Add(String.Empty, GetType(ListViewItem))
        For Each i As ListViewItem In lv.Items
            Dim DR As DataRow = dt.NewRow
            For cnt As Integer = 0 To lv.Columns.Count - 1
                If cnt = 0 Then
                    DR(cnt) = i.Text
                Else
                    DR(cnt) = i.SubItems(cnt).Text
                End If
            Next
            ' The original item rides along in the hidden column, so the rebuilt item can take its
            ' check state and tag after the sort.
            DR(itemCol.ColumnName) = i
            dt.Rows.Add(DR)
        Next

        'Get Ths Direction To Sort
        If lastcol = index Then
            ' Same column clicked again: ASC or no prior direction gives DESC, and DESC gives ASC.
            ' For example, two clicks on one column show DESC, then ASC.
            If lastsort = "ASC" Or lastsort = String.Empty Then
                sort = "DESC"
                lastsort = "DESC"
            ElseIf lastsort = Nothing Then
                sort = "DESC"
                lastsort = "DESC"
            Else
                sort = "ASC"
                lastsort = "ASC"
            End If
        Else
            ' A different column always starts in descending order.
            sort = "DESC"
            lastsort = "DESC"
        End If
        lastcol = index
        'Sort 
        lv.Items.Clear()
        ' The sort expression names the column by its header text, which matches the DataTable
        ' column name set above.
        dt.DefaultView.Sort = lv.Columns(index).Text & " " & sort
        ' ToTable copies the rows in the view's sorted order, so the loop below walks them already
        ' sorted.
        dt = dt.DefaultView.ToTable
        For Each r As DataRow In dt.Rows
            Dim itm As New ListViewItem
            Dim values As New List(Of String)
            For cnt As Integer = 0 To lv.Columns.Count - 1
                If cnt = 0 Then
                    itm.Text = r(cnt).ToString
                Else
                    values.Add(r(cnt).ToString())
                End If
            Next
            itm.SubItems.AddRange(values.ToArray())
            ' Rebuilt items get fresh text from the sorted table, but their check state and tag
            ' come from the original item.
            Dim orig As ListViewItem = CType(r(itemCol.ColumnName), ListViewItem)
            itm.Checked = orig.Checked
            itm.Tag = orig.Tag
            lv.Items.Add(itm)
        Next

    End Sub
    ''' <summary>
    ''' Escape closes the form, F2 runs the same handler as Button1, F4 opens the filter pickers,
    ''' and Alt+A toggles checks on every MastList row.
    ''' </summary>
    Private Sub frmFetchPendingOrderVch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            Button1_Click(sender, e)
        End If
        If e.KeyCode = Keys.F4 Then
            ' Lists are cleared before refilling, so pressing F4 again does not add duplicate
            ' entries.
            lblf4fltr.Text = "Filters : "
            lbfltr.Visible = True
            listcol.Visible = True
            filterslst.Visible = True
            fltrvalue.Visible = True
            btnFltr.Visible = True
            btnfltrclr.Visible = True
            AndOrEnd.Visible = True
            listcol.ListBox1.Items.Clear()
            listcol2.ListBox1.Items.Clear()
            listcol3.ListBox1.Items.Clear()
            ' Each of the three column pickers lists every MastList header.
            For Each l As ColumnHeader In MastList.Columns
                listcol.ListBox1.Items.Add(l.Text)
                listcol2.ListBox1.Items.Add(l.Text)
                listcol3.ListBox1.Items.Add(l.Text)
            Next
            listcol.Focus()
            filterslst.ListBox1.Items.Clear()
            filterslst2.ListBox1.Items.Clear()
            filterslst3.ListBox1.Items.Clear()
            filterslst.ListBox1.Items.Add("Containing")
            filterslst.ListBox1.Items.Add("Having")
            filterslst.ListBox1.Items.Add("Not Having")
            filterslst.ListBox1.Items.Add("Starting")

            filterslst2.ListBox1.Items.Add("Containing")
            filterslst2.ListBox1.Items.Add("Having")
            filterslst2.ListBox1.Items.Add("Not Having")
            filterslst2.ListBox1.Items.Add("Starting")

            filterslst3.ListBox1.Items.Add("Containing")
            filterslst3.ListBox1.Items.Add("Having")
            filterslst3.ListBox1.Items.Add("Not Having")
            filterslst3.ListBox1.Items.Add("Starting")

            AndOrEnd.ListBox1.Items.Clear()
            AndOrEnd3.ListBox1.Items.Clear()
            AndOrEnd.ListBox1.Items.Add("End")
            AndOrEnd.ListBox1.Items.Add("And")
            AndOrEnd.ListBox1.Items.Add("Or")
            ' Both join pickers start at End.
            AndOrEnd.ListBox1.Text = "End"

            AndOrEnd3.ListBox1.Items.Add("End")
            AndOrEnd3.ListBox1.Items.Add("And")
            AndOrEnd3.ListBox1.Items.Add("Or")
            AndOrEnd3.ListBox1.Text = "End"
        End If
        ' checkitems records whether the last Alt+A checked all rows, so the next Alt+A unchecks
        ' them all and flips the flag back.
        If checkitems <> True Then
            If e.Alt = True And e.KeyCode = Keys.A Then
                If checkitems <> True Then
                    For i As Integer = 0 To MastList.Items.Count - 1
                        MastList.Items(i).Checked = True
                    Next
                End If
                checkitems = True
            End If
        Else
            If e.Alt = True And e.KeyCode = Keys.A Then
                If checkitems = True Then
                    For i As Integer = 0 To MastList.Items.Count - 1
                        MastList.Items(i).Checked = False
                    Next
                End If
                checkitems = False
            End If
        End If
    End Sub
#End Region

End Class

' Event handlers for the users form: one button toggles the check marks across the MasterTV tree,
' and three buttons jump between pages of TabControl1. The toggle button's caption is its only
' state; each click reads it to choose check or clear, then flips it for the next click.
Imports System.Data.SqlClient

Partial Public Class frmUsers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A caption of exactly "Select All" checks every node; any other caption clears them. The
    ''' nested loops reach five levels (roots plus four child levels), so nodes nested deeper keep
    ''' their old Checked value.
    ''' </summary>
    Private Sub CmdMaster1_Click(sender As System.Object, e As System.EventArgs) Handles CmdMaster1.Click
        If CmdMaster1.Text = "Select All" Then
            CmdMaster1.Text = "Clear All"
            For i As Integer = 0 To MasterTV.Nodes.Count - 1
                MasterTV.Nodes.Item(i).Checked = True
                For j As Integer = 0 To MasterTV.Nodes.Item(i).Nodes.Count - 1
                    MasterTV.Nodes.Item(i).Nodes.Item(j).Checked = True
                    For k As Integer = 0 To MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Count - 1
                        MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Checked = True
                        For l As Integer = 0 To MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Count - 1
                            MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Checked = True
                            For m As Integer = 0 To MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Count - 1
                                MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Item(m).Checked = True
                            Next
                        Next
                    Next
                Next
            Next
        Else
            CmdMaster1.Text = "Select All"
            ' This branch mirrors the one above but sets Checked to False, resetting the caption
            ' so the next click checks everything again.
            For i As Integer = 0 To MasterTV.Nodes.Count - 1
                MasterTV.Nodes.Item(i).Checked = False
                For j As Integer = 0 To MasterTV.Nodes.Item(i).Nodes.Count - 1
                    MasterTV.Nodes.Item(i).Nodes.Item(j).Checked = False
                    For k As Integer = 0 To MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Count - 1
                        MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Checked = False
                        For l As Integer = 0 To MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Count - 1
                            MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Checked = False
                            For m As Integer = 0 To MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Count - 1
                                MasterTV.Nodes.Item(i).Nodes.Item(j).Nodes.Item(k).Nodes.Item(l).Nodes.Item(m).Checked = False
                            Next
                        Next
                    Next
                Next
            Next
        End If
    End Sub

    Private Sub cmdBack_Click(sender As System.Object, e As System.EventArgs) Handles cmdBack.Click
        ' Index 0 is the first tab, so cmdBack returns there.
        TabControl1.SelectTab(0)
    End Sub

    Private Sub cmdNext_Click(sender As System.Object, e As System.EventArgs) Handles cmdNext.Click
        ' Index 1 is the second tab.
        TabControl1.SelectTab(1)
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Index 2 is the third tab; SelectTab throws if TabControl1 has fewer than three pages.
        TabControl1.SelectTab(2)
    End Sub
End Class

' Moves keyboard focus around the price list tabs. Changing tabs puts focus on that tab's first
' input, and the Next and Back buttons change the selected tab, which runs that focus handler.
Imports System.Data.SqlClient
Partial Public Class frmPriceList
    Inherits System.Windows.Forms.Form

    Private Sub tabcontrol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        CompInfo.EnterKey_NotValid = True
        If TabControl1.SelectedIndex = 0 Then
            LstItemRange1.Focus()
        End If
        ' Tabs after the first are matched by page name, so a renamed tab page leaves focus where
        ' it was.
        If TabControl1.SelectedTab.Name = "SerialNoWise" Then
            LstItemName2.Focus()
        End If
        If TabControl1.SelectedTab.Name = "BatchWise" Then
            LstItemName3.Focus()
        End If
        If TabControl1.SelectedTab.Name = "ParameterWise" Then
            ' A hidden control cannot take focus, so the batch number box gets it instead.
            If LstItemName4.Visible = True Then
                LstItemName4.Focus()
            Else
                txtUBCBatchNo.Focus()
            End If

        End If
        If TabControl1.SelectedTab.Name = "MRPWise" Then
            LstItemName5.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The "Next =>>" buttons of the tabs; past the last tab focus goes to Quit, as Button8 does.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click, Button3.Click, Button2.Click, Button5.Click
        ' SelectTab raises SelectedIndexChanged, so the new tab's focus comes from the handler
        ' above.
        If TabControl1.SelectedIndex < TabControl1.TabCount - 1 Then TabControl1.SelectTab(TabControl1.SelectedIndex + 1) Else CmdQuit.Focus()
    End Sub

    ''' <summary>The "&lt;&lt;= Back" buttons of the tabs.</summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click, Button1.Click, Button4.Click, Button7.Click
        ' On the first tab this does nothing.
        If TabControl1.SelectedIndex > 0 Then TabControl1.SelectTab(TabControl1.SelectedIndex - 1)
    End Sub

End Class

' Shows the administrator menu tree when its header label is clicked, sized to fit its visible
' rows. The click handler highlights its own label, hides the other menu trees, then calls
' LoadAdminTV before ResizeAdminTV so the resize counts the freshly loaded nodes. ResizeAdminTV
' sets the height from the visible row count and the width from how deep the expansion goes.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub ResizeAdminTV()
        Dim G As Object
        Dim GG As Object
        Dim NoOfItemsExp As Integer = 0
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer = 0
        Dim kk As Integer
        Dim MaxWidth As Integer

        i = 0
        j = 0
        MaxWidth = 0

        ' Height starts at the 550 cap and is overwritten below once the rows are counted.
        AdminTV.Height = 550

        ' i counts visible rows: each root, the children of expanded roots, and the grandchildren
        ' of expanded children. j and k track the root and child indexes so IsExpanded can be read
        ' by position. Deeper levels are not counted.
        For Each G In AdminTV.Nodes
            i = i + 1
            If G.Nodes.Count > 0 Then
                If AdminTV.Nodes(j).IsExpanded Then
                    k = 0
                    For Each GG In AdminTV.Nodes(j).Nodes
                        i = i + 1
                        If GG.Nodes.Count > 0 Then
                            If AdminTV.Nodes(j).Nodes(k).IsExpanded = True Then i = i + AdminTV.Nodes(j).Nodes(k).Nodes.Count
                        End If
                        k = k + 1
                    Next
                End If
            End If
            j = j + 1
        Next

        ' Each row takes about 19.2 pixels, so 10 visible rows give 192. The result is then
        ' clamped to the range 50 to 550.
        AdminTV.Height = i * 19.2

        If AdminTV.Height > 550 Then AdminTV.Height = 550
        If AdminTV.Height < 50 Then AdminTV.Height = 50

        MaxWidth = 0

        ' MaxWidth becomes 1 if there is any root and 2 only if an expanded root has children.
        ' With no roots it stays 0 and the width is left unchanged.
        For k = 0 To AdminTV.Nodes.Count - 1
            If MaxWidth < 1 Then MaxWidth = 1
            If AdminTV.Nodes(k).IsExpanded = True Then
                For kk = 0 To AdminTV.Nodes(k).Nodes.Count - 1
                    If MaxWidth < 2 Then MaxWidth = 2
                Next kk
            End If
        Next k

        If MaxWidth = 1 Then AdminTV.Width = 200
        If MaxWidth = 2 Then AdminTV.Width = 300

    End Sub

    Private Sub lblAdminstrator_click(sender As Object, e As System.EventArgs) Handles lblAdminstrator.Click
        lblCompany.BackColor = MENUHeaderFooterBackColor
        lblMaster.BackColor = MENUHeaderFooterBackColor
        lblAdminstrator.BackColor = Color.WhiteSmoke
        lblBulkPrint.BackColor = MENUHeaderFooterBackColor
        lblTransactions.BackColor = MENUHeaderFooterBackColor
        lblReports.BackColor = MENUHeaderFooterBackColor
        lblAddons.BackColor = MENUHeaderFooterBackColor

        lblCompany.ForeColor = Color.White
        lblMaster.ForeColor = Color.White
        lblAdminstrator.ForeColor = Color.Black
        lblTransactions.ForeColor = Color.White
        lblBulkPrint.ForeColor = Color.White
        lblReports.ForeColor = Color.White
        lblAddons.ForeColor = Color.White

        CompTV.Visible = False
        MasterTV.Visible = False
        BulkPrintTV.Visible = False
        TransTV.Visible = False
        DispTV.Visible = False
        AddonsTV.Visible = False

        LoadAdminTV()
        ResizeAdminTV()
        AdminTV.Visible = True

        AdminTV.BringToFront()
        ' Selecting Nodes(0) assumes LoadAdminTV left at least one root node.
        AdminTV.SelectedNode = AdminTV.Nodes(0)
        AdminTV.Focus()
    End Sub

End Class

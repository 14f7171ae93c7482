' Lets the user pick a material centre for one grid item and returns its code to the caller. Load
' fills the name from tmpItemMCCode, locks the list when the item master has FreezeMC set, and
' publishes the item code and unit to GlobalConstant. F2 or Enter resolves the typed name to a
' Location master code and closes. F3 and Alt/Ctrl+M open frmMC to add or modify an entry and read
' the resulting name back from GlobalConstant. ProcessComplete blocks the form-level keys until
' Load ends and while frmMC is open.
Imports GALRAZO

Public Class frmVchItemMC
    ''' <summary>
    ''' Set by the caller to choose the item master to load; on closing it is overwritten with the
    ''' resolved material centre code.
    ''' </summary>
    Public GridItemCode As Long
    Public GridItemStockLabel As String
    ''' <summary>
    ''' Form-level F2/Enter are ignored while this is False.
    ''' </summary>
    Public ProcessComplete As Boolean

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub frmVchItemMC_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' An empty text box falls back to the highlighted list entry.
        If (e.KeyCode = Keys.F2 Or e.KeyCode = Keys.Enter) And ProcessComplete = True Then
            If txtMCName.TextBox1.Text = "" Then
                txtMCName.TextBox1.Text = txtMCName.ListBox1.Text
            End If
            ' Only the first 40 characters are looked up, so a 45-character name is matched on its
            ' first 40. A result of 0 keeps the form open, but GridItemCode has already been set
            ' to 0.
            tmpItemMCCode = C_MS.MasterName2Code(Mid(txtMCName.TextBox1.Text, 1, 40), ConstMasters.Location, 0)

            GridItemCode = tmpItemMCCode
            If tmpItemMCCode = 0 Then Exit Sub

            Me.Close()
        End If

        ' Escape still resolves the typed name, so the caller receives its code, or 0 if nothing
        ' matches.
        If e.KeyCode = Keys.Escape Then
            tmpItemMCCode = C_MS.MasterName2Code(Mid(txtMCName.TextBox1.Text, 1, 40), ConstMasters.Location, 0)
            GridItemCode = tmpItemMCCode

            Me.Close()
        End If
    End Sub

    Private Sub frmVchItemMC_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        txtMCName.TextBox1.Text = C_MS.MasterCode2Name(tmpItemMCCode)

        ' FreezeMC on the item master stops the user from changing the list.
        With C_NMS.LoadItemMaster(GridItemCode, "", False, 0, 9, Date.MinValue, 0)
            If .FreezeMC = True Then
                txtMCName.TextListLocked = TextListLocked.LockTrue
            Else
                txtMCName.TextListLocked = TextListLocked.LockFalse
            End If
            GlobalConstant.tmpSelectedMCStockOfItemCode = GridItemCode

            GlobalConstant.tmpSelectedMCStockOfItemUnit = .MainUnitName
            lblStk.Text = GridItemStockLabel
        End With
        ' Only from here do F2 and Enter on the form take effect.
        ProcessComplete = True
    End Sub

    Private Sub txtMCName_Load(sender As Object, e As EventArgs) Handles txtMCName.Load

    End Sub

    Private Sub txtMCName_Text_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMCName.Text_KeyDown

        If e.KeyCode = Keys.F3 Then
            If ConfUserControl.MasterDetails.MaterialCenter_Add = False Then Exit Sub
            ProcessComplete = False
            ' frmMC returns the new name in Master_F3, which is cleared first so that blank means
            ' nothing was added.
            frmMC.Master_F3New = True
            GlobalConstant.Master_F3 = ""
            frmMC.KpBackScreen1.lblTitle.Text = "Material Centre Master - Add"
            frmMC.ShowDialog(Me)
            frmMC.Dispose()


            If GlobalConstant.Master_F3 = "" Then
                ProcessComplete = True

                Exit Sub
            End If
            ' The list is reduced to just the returned name, which is selected and copied into the
            ' text box.
            txtMCName.ListBox1.Items.Clear()
            txtMCName.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtMCName.ListBox1.Text = GlobalConstant.Master_F3
            txtMCName.ListBox1.SelectedIndex = 0
            txtMCName.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = ""
            ' Lets pending UI messages run before the keys are enabled again.
            System.Threading.Thread.Sleep(10)
            System.Windows.Forms.Application.DoEvents()
            ProcessComplete = True
            Exit Sub
        End If

        If (e.Alt = True And e.KeyCode = Keys.M) Or (e.Control = True And e.KeyCode = Keys.M) Then
            If ConfUserControl.MasterDetails.MaterialCenter_Modify = False Then Exit Sub
            ProcessComplete = False
            frmMC.KpBackScreen1.lblTitle.Text = "Modify Material Centre Master"
            ' The current text is resolved to a code so frmMC knows which master to edit.
            frmMC.ModMasterCode = C_MS.MasterName2Code(Mid(txtMCName.TextBox1.Text, 1, 40), ConstMasters.Location, 0)
            frmMC.ShowDialog(Me)
            frmMC.Dispose()

            If GlobalConstant.Master_AltM = "" Then
                ProcessComplete = True
                Exit Sub
            End If
            txtMCName.ListBox1.Items.Clear()
            txtMCName.ListBox1.Items.Add(GlobalConstant.Master_AltM)
            txtMCName.ListBox1.SelectedIndex = 0
            txtMCName.TextBox1.Text = GlobalConstant.Master_AltM
            txtMCName.ListBox1.Text = GlobalConstant.Master_AltM
            GlobalConstant.Master_AltM = ""

            System.Threading.Thread.Sleep(10)
            System.Windows.Forms.Application.DoEvents()
            ProcessComplete = True
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            ' Unlike the form-level handler, Enter here always takes the list selection, even when
            ' text was typed.
            txtMCName.TextBox1.Text = txtMCName.ListBox1.Text
            tmpItemMCCode = C_MS.MasterName2Code(Mid(txtMCName.TextBox1.Text, 1, 40), ConstMasters.Location, 0)
            If tmpItemMCCode = 0 Then Exit Sub
            ProcessComplete = True
            Me.Close()
            Exit Sub
        End If

    End Sub
End Class

' Shows and edits up to five job-work parameters for one item, and returns them in the public
' ItemName and tmpPara1 to tmpPara5 fields, which Load reads and Save rewrites. Load turns the
' item name into an item code, then its group, then a parameter configuration. For each configured
' slot it shows a caption and either a free-text box or a predefined-list box, filled from the
' matching tmpPara value. Save reads the visible boxes back, stores predefined slots as "@#@#@#"
' followed by a looked-up code, and closes. F3 or Alt+C on a predefined box opens a picker, whose
' choice comes back through GlobalConstant.Master_F3.
Imports GALRAZO
Imports GALRAZO.ConfigurationInfo

Imports GALRAZO.NewMasterService


Public Class frmJobWorkParameter

    Private confMisc As udtConfigMisc
    Private ConfInv As udtConfigInventory
    ''' <summary>
    ''' Item group record loaded in Load and again in Save; its ParameterConfigType decides which
    ''' configuration key ItemGrpCode holds.
    ''' </summary>
    Private ItmGrp As udtMasterItemGrp
    Private Itm As udtMasterItem
    Public ItemName As String
    ''' <summary>
    ''' Set only in Load from ItemName, so Save and the pickers depend on Load having run first.
    ''' </summary>
    Dim ItemCode As Long
    ''' <summary>
    ''' Parent group of ItemCode, or -1 when the group's ParameterConfigType is 0; this one key is
    ''' used for LoadConfigParameter, the predefined list boxes, name-to-code lookups and the picker
    ''' dialog.
    ''' </summary>
    Private ItemGrpCode As Long
    Dim tmpParaSetting(5) As String
    ''' <summary>
    ''' Slot count (SrNo), captions, Predefine flags and per-slot maximum character counts; reloaded
    ''' before each picker opens.
    ''' </summary>
    Private ConfigParam As udtInvParameterSetting
    ''' <summary>
    ''' tmpPara1 to tmpPara5 carry values in and out: for a predefined slot the text is passed to
    ''' MasterParameterCode2Name on load, and Save writes "@#@#@#" plus a code; for an open slot it
    ''' is plain text both ways.
    ''' </summary>
    Public tmpPara1 As String
    Public tmpPara2 As String
    Public tmpPara3 As String
    Public tmpPara4 As String
    Public tmpPara5 As String
    ''' <summary>
    ''' Escape closes without touching tmpPara1 to tmpPara5; Alt+S or F2 runs the same path as the
    ''' Save button.
    ''' </summary>
    Private Sub frmBOMParameter_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then 'Key code for Escape key.
            Me.Close()
        End If
        If (e.KeyCode = Keys.S And e.Alt = True) Or e.KeyCode = Keys.F2 Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Closes without copying any box text, so the tmpPara fields keep the values they had when the
    ''' form opened.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

        Me.Close()
    End Sub
    ''' <summary>
    ''' Works in two passes: it first copies every visible box into its tmpPara field, then, driven
    ''' by the configuration, rewrites each configured slot in its stored form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim TmpStr() As String
        Dim I As Integer
        ' Load makes at most one of the open/predefined pair visible for each slot, so only one of
        ' the two blocks below assigns a given tmpPara field.
        If txtPara5Open1.Visible = True Then
            tmpPara1 = txtPara5Open1.TextBox1.Text
        End If
        If txtPara5Open2.Visible = True Then
            tmpPara2 = txtPara5Open2.TextBox1.Text
        End If
        If txtPara5Open3.Visible = True Then
            tmpPara3 = txtPara5Open3.TextBox1.Text
        End If
        If txtPara5Open4.Visible = True Then
            tmpPara4 = txtPara5Open4.TextBox1.Text
        End If
        If txtPara5Open5.Visible = True Then
            tmpPara5 = txtPara5Open5.TextBox1.Text
        End If

        If txtPara5Predine1.Visible = True Then
            tmpPara1 = txtPara5Predine1.TextBox1.Text
        End If
        If txtPara5Predine2.Visible = True Then
            tmpPara2 = txtPara5Predine2.TextBox1.Text
        End If
        If txtPara5Predine3.Visible = True Then
            tmpPara3 = txtPara5Predine3.TextBox1.Text
        End If
        If txtPara5Predine4.Visible = True Then
            tmpPara4 = txtPara5Predine4.TextBox1.Text
        End If
        If txtPara5Predine5.Visible = True Then
            tmpPara5 = txtPara5Predine5.TextBox1.Text
        End If

        ' Repeats Load's group resolution so that the configuration and the name-to-code lookups
        ' use the same key the boxes were built with.
        ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(ItemCode)
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        If ItmGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else
        End If

        TmpStr = New String(5) {}
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        For I = 0 To ConfigParam.SrNo - 1
            If I = 0 Then
                If ConfigParam.Predefine1 = 1 Then
                    ' The displayed name is converted to a code for slot 1 in group ItemGrpCode,
                    ' and the "@#@#@#" prefix is put in front of it; Load later passes the whole
                    ' stored string to MasterParameterCode2Name to show a name again.
                    tmpPara1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine1.TextBox1.Text, 1, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine1 = 0 Then
                    ' An open slot stores the typed text unchanged.
                    tmpPara1 = txtPara5Open1.TextBox1.Text
                End If
            End If
            If I = 1 Then
                If ConfigParam.Predefine2 = 1 Then
                    tmpPara2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine2.TextBox1.Text, 2, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine2 = 0 Then
                    tmpPara2 = txtPara5Open2.TextBox1.Text
                End If
            End If
            If I = 2 Then
                If ConfigParam.Predefine3 = 1 Then

                    tmpPara3 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine3.TextBox1.Text, 3, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine3 = 0 Then
                    tmpPara3 = txtPara5Open3.TextBox1.Text
                End If
            End If

            If I = 3 Then
                If ConfigParam.Predefine4 = 1 Then

                    tmpPara4 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine4.TextBox1.Text, 4, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine4 = 0 Then
                    tmpPara4 = txtPara5Open4.TextBox1.Text
                End If
            End If

            If I = 4 Then
                If ConfigParam.Predefine5 = 1 Then

                    tmpPara5 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine5.TextBox1.Text, 5, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine5 = 0 Then
                    tmpPara5 = txtPara5Open5.TextBox1.Text
                End If
            End If
        Next I

        ' No DialogResult is set here, so the tmpPara fields are the only output of the form.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the parameter layout from the item's configuration and fills each box from the
    ''' incoming tmpPara values.
    ''' </summary>
    Private Sub frmJobWorkParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        ' ItemName must be set before the form loads; the item code and every later lookup depend
        ' on it.
        ItemCode = GlobalConstant.C_MS.MasterName2Code(ItemName, 6, 0)
        ' Shows the item name as the form's heading.
        Label1.Text = ItemName

        ' Hides every caption and box first, so that after the loop only configured slots are
        ' visible; Save relies on that visibility to decide which box to read.
        lblPar5App1.Visible = False
        lblPar5App2.Visible = False
        lblPar5App3.Visible = False
        lblPar5App4.Visible = False
        lblPar5App5.Visible = False

        txtPara5Predine1.Visible = False
        txtPara5Predine2.Visible = False
        txtPara5Predine3.Visible = False
        txtPara5Predine4.Visible = False
        txtPara5Predine5.Visible = False

        txtPara5Open1.Visible = False
        txtPara5Open2.Visible = False
        txtPara5Open3.Visible = False
        txtPara5Open4.Visible = False
        txtPara5Open5.Visible = False

        Itm = GlobalConstant.C_NMS.LoadItemMaster(ItemCode, "", False, 0, 9, Date.MinValue, 0)
        ItemGrpCode = GlobalConstant.C_MS.MasterCode2ParGrpCode(ItemCode)
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        ' Type 0 means the group has no configuration of its own, so -1 is used as the key, both
        ' here and in Save.
        If ItmGrp.ParameterConfigType = 0 Then
            ItemGrpCode = -1
        Else
        End If

        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)

        ' Each predefined box gets the same group key for the list of values it offers.
        txtPara5Predine1.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine2.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine3.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine4.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine5.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        If ItmGrp.ParameterConfigType = 1 Then
        End If

        ' For slot I+1, shows its caption and exactly one box: the predefined box when the flag is
        ' 1, the open box when it is 0. Any other flag value leaves only the caption visible.
        For I = 0 To ConfigParam.SrNo - 1
            If I = 0 Then
                lblPar5App1.Visible = True
                lblPar5App1.Text = ConfigParam.ParaCaption1
                If ConfigParam.Predefine1 = 1 Then
                    txtPara5Predine1.Visible = True
                    ' The stored value is turned back into a readable name for display.
                    txtPara5Predine1.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(tmpPara1)
                End If
                If ConfigParam.Predefine1 = 0 Then
                    txtPara5Open1.Visible = True
                    ' Open slots show the stored text as is.
                    txtPara5Open1.TextBox1.Text = tmpPara1
                End If
            End If
            If I = 1 Then
                lblPar5App2.Visible = True
                lblPar5App2.Text = ConfigParam.ParaCaption2
                If ConfigParam.Predefine2 = 1 Then
                    txtPara5Predine2.Visible = True
                    txtPara5Predine2.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(tmpPara2)
                End If
                If ConfigParam.Predefine2 = 0 Then
                    txtPara5Open2.Visible = True
                    txtPara5Open2.TextBox1.Text = tmpPara2
                End If
            End If
            If I = 2 Then
                lblPar5App3.Visible = True
                lblPar5App3.Text = ConfigParam.ParaCaption3
                If ConfigParam.Predefine3 = 1 Then
                    txtPara5Predine3.Visible = True
                    txtPara5Predine3.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(tmpPara3)
                End If
                If ConfigParam.Predefine3 = 0 Then
                    txtPara5Open3.Visible = True
                    txtPara5Open3.TextBox1.Text = tmpPara3
                End If
            End If

            If I = 3 Then
                lblPar5App4.Visible = True
                lblPar5App4.Text = ConfigParam.ParaCaption4
                If ConfigParam.Predefine4 = 1 Then
                    txtPara5Predine4.Visible = True
                    txtPara5Predine4.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(tmpPara4)
                End If
                If ConfigParam.Predefine4 = 0 Then
                    txtPara5Open4.Visible = True
                    txtPara5Open4.TextBox1.Text = tmpPara4
                End If
            End If
            If I = 4 Then
                lblPar5App5.Visible = True
                lblPar5App5.Text = ConfigParam.ParaCaption5
                If ConfigParam.Predefine5 = 1 Then
                    txtPara5Predine5.Visible = True
                    txtPara5Predine5.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(tmpPara5)
                End If
                If ConfigParam.Predefine5 = 0 Then
                    txtPara5Open5.Visible = True
                    txtPara5Open5.TextBox1.Text = tmpPara5
                End If
            End If
        Next I
    End Sub

    Private Sub txtPara5Open1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open1.Load

    End Sub
    ''' <summary>
    ''' Raises the focused control above its siblings in z-order, so overlapping controls do not
    ''' hide it while it has focus; each GotFocus handler below does the same for its own box.
    ''' </summary>
    Private Sub txtPara5Open1_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open1.Text_GotFocus
        txtPara5Open1.BringToFront()
    End Sub
    Private Sub txtPara5Open2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open2.Load

    End Sub
    Private Sub txtPara5Open2_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open2.Text_GotFocus
        txtPara5Open2.BringToFront()
    End Sub
    Private Sub txtPara5Open3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open3.Load

    End Sub
    Private Sub txtPara5Open3_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open3.Text_GotFocus
        txtPara5Open3.BringToFront()
    End Sub
    Private Sub txtPara5Open4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open4.Load

    End Sub
    Private Sub txtPara5Open4_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open4.Text_GotFocus
        txtPara5Open4.BringToFront()
    End Sub
    Private Sub txtPara5Open5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open5.Load

    End Sub
    Private Sub txtPara5Open5_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Open5.Text_GotFocus
        txtPara5Open5.BringToFront()
    End Sub
    Private Sub txtPara5Predine1_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Predine1.Text_GotFocus
        txtPara5Predine1.BringToFront()
    End Sub
    Private Sub txtPara5Predine2_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Predine2.Text_GotFocus
        txtPara5Predine2.BringToFront()
    End Sub
    Private Sub txtPara5Predine3_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Predine3.Text_GotFocus
        txtPara5Predine3.BringToFront()
    End Sub
    Private Sub txtPara5Predine4_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Predine4.Text_GotFocus
        txtPara5Predine4.BringToFront()
    End Sub
    Private Sub txtPara5Predine5_Text_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPara5Predine5.Text_GotFocus
        txtPara5Predine5.BringToFront()
    End Sub
    '---------------------------------------------------------


    Private Sub txtPara5Predine1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine1.Text_KeyDown
        ' F3 or Alt+C opens the predefined-value picker for slot 1. The configuration is reloaded
        ' so the picker gets the current maximum width for this slot.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 1
            ' Modal call: execution stops here until the picker closes, and its choice is then
            ' read from GlobalConstant.Master_F3.
            frmParameterPreDefine.ShowDialog()
            ' Disposing the default instance makes the next access create a new one, so its three
            ' properties have to be set before every ShowDialog, as is done above.
            frmParameterPreDefine.Dispose()

            ' An empty string means nothing was chosen, so the box keeps its current text and
            ' list.
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If

            ' The list is replaced by the single chosen value and that value is selected, so the
            ' box's list and text agree.
            txtPara5Predine1.ListBox1.Items.Clear()
            txtPara5Predine1.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine1.ListBox1.SelectedIndex = 0
            txtPara5Predine1.TextBox1.Text = GlobalConstant.Master_F3
            ' Both globals are cleared so the next picker, here or on another form, does not get
            ' this stale choice.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
    '----------------------------------------------------------
    Private Sub txtPara5Predine2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine2.Text_KeyDown
        ' Same picker flow as slot 1, using parameter number 2 and ParaMaxChr2.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 2
            frmParameterPreDefine.ShowDialog()
            ' Disposing here means the next key press gets a fresh picker instance.
            frmParameterPreDefine.Dispose()
            ' Empty result leaves slot 2 unchanged.
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            txtPara5Predine2.ListBox1.Items.Clear()
            txtPara5Predine2.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine2.ListBox1.SelectedIndex = 0
            txtPara5Predine2.TextBox1.Text = GlobalConstant.Master_F3
            ' Clears the shared results after use.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
    '-----------------------------------------------------------
    Private Sub txtPara5Predine3_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine3.Text_KeyDown
        ' Same picker flow, using parameter number 3 and ParaMaxChr3.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 3
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' Empty result leaves slot 3 unchanged.
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            txtPara5Predine3.ListBox1.Items.Clear()
            txtPara5Predine3.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine3.ListBox1.SelectedIndex = 0
            txtPara5Predine3.TextBox1.Text = GlobalConstant.Master_F3
            ' Clears the shared results after use.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
    '---------------------------------------------------------------------------- 
    Private Sub txtPara5Predine4_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine4.Text_KeyDown
        ' Same picker flow, using parameter number 4 and ParaMaxChr4.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 4
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' Empty result leaves slot 4 unchanged.
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            txtPara5Predine4.ListBox1.Items.Clear()
            txtPara5Predine4.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine4.ListBox1.SelectedIndex = 0
            txtPara5Predine4.TextBox1.Text = GlobalConstant.Master_F3
            ' Clears the shared results after use.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
    End Sub
    '-----------------------------------------------------------------------
    Private Sub txtPara5Predine5_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine5.Text_KeyDown
        ' Same picker flow, using parameter number 5 and ParaMaxChr5.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ParameterSrno = 5
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            ' Empty result leaves slot 5 unchanged.
            If GlobalConstant.Master_F3 = "" Then
                Exit Sub
            End If
            txtPara5Predine5.ListBox1.Items.Clear()
            txtPara5Predine5.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine5.ListBox1.SelectedIndex = 0
            txtPara5Predine5.TextBox1.Text = GlobalConstant.Master_F3
            ' Clears the shared results after use.
            GlobalConstant.Master_F3 = ""
            GlobalConstant.Master_AltM = ""
        End If
    End Sub

End Class

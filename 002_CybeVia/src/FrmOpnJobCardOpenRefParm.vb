''' <summary>
''' Lets the user enter an opening job card's reference values: barcode, lot number, tracking ID and
''' up to five configurable parameters, all kept in shared GlobalConstant fields. The caller sets
''' ItemName and ItemGrpCode before the form loads. Load resolves the item group, loads its
''' parameter configuration, shows only the controls that configuration and the inventory settings
''' call for, and fills them from the globals. Save (button, Alt+S or F2) writes them back, with
''' predefined parameters stored as a "@#@#@#" prefix plus a code, then closes. F3 on a predefined
''' box opens frmParameterPreDefine, whose choice comes back through GlobalConstant.Master_F3.
''' </summary>
Public Class FrmOpnJobCardOpenRefParm
    ''' <summary>
    ''' Escape closes without saving, so the globals keep their earlier values. Alt+S and F2 both
    ''' run the same save path as the button.
    ''' </summary>
    Private Sub FrmOpnJobCardOpenRefParm_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then Me.Close()
        If (e.KeyCode = Keys.S And e.Alt) Or (e.KeyCode = Keys.F2) Then
            Call cmdSave_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Item group master record, reloaded by both Load and Save from the current ItemGrpCode.
    ''' </summary>
    Dim ItmGrp As MasterStuctures.udtMasterItemGrp
    Public ItemName As String
    ''' <summary>
    ''' Load and Save may overwrite this with -1. The F3 handlers and the list boxes then use the
    ''' resolved value, not the one the caller passed.
    ''' </summary>
    Public ItemGrpCode As Long
    ''' <summary>
    ''' Parameter layout for the resolved group. SrNo is the number of active slots, PredefineN
    ''' picks a lookup box (1) or free text (0), and ParaCaptionN and ParaMaxChrN give each slot's
    ''' label and width.
    ''' </summary>
    Dim ConfigParam As GALRAZO.ConfigurationInfo.udtInvParameterSetting
    ''' <summary>
    ''' Clicking this label closes like Escape, with nothing written back.
    ''' </summary>
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Copies every visible field into the GlobalConstant reference fields and closes. The caller
    ''' reads the result from those globals, not from the form.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        ' A group whose ParameterConfigType is 0 uses the configuration stored under code -1
        ' rather than its own. If Load already set ItemGrpCode to -1, this call is made with -1.
        If ItmGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
        ' Written whether or not the boxes are visible. A hidden box still holds the value Load
        ' copied into it, so that global comes back unchanged.
        GlobalConstant.OpnJobCardRef_UBC = txtBCN.TextBox1.Text
        GlobalConstant.OpnJobCardRef_LotNo = txtLotNo.TextBox1.Text
        GlobalConstant.OpnJobCardRef_TrackID = txtTrackId.TextBox1.Text
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ' Only slots 0 to SrNo-1 are written. For example, with SrNo = 3, Param1 to Param3 are set
        ' and Param4 and Param5 keep their previous values. With SrNo 0 or below nothing is
        ' written, and iterations past 4 match no branch.
        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 Then
                ' A Predefine value other than 0 or 1 matches neither branch and leaves that
                ' global as it was.
                If ConfigParam.Predefine1 = 1 Then
                    ' The displayed name is turned back into a code for this slot number and
                    ' group, and the "@#@#@#" prefix marks the stored value as a code rather than
                    ' typed text. Load hands the whole stored string to MasterParameterCode2Name
                    ' to show the name again.
                    GlobalConstant.OpnJobCardRef_Param1 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine1.TextBox1.Text, 1, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine1 = 0 Then
                    ' Free-text slots store exactly what was typed, with no prefix.
                    GlobalConstant.OpnJobCardRef_Param1 = txtPara5Open1.TextBox1.Text
                End If
            End If
            If i = 1 Then
                If ConfigParam.Predefine2 = 1 Then
                    GlobalConstant.OpnJobCardRef_Param2 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine2.TextBox1.Text, 2, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine2 = 0 Then
                    GlobalConstant.OpnJobCardRef_Param2 = txtPara5Open2.TextBox1.Text
                End If
            End If
            If i = 2 Then
                If ConfigParam.Predefine3 = 1 Then
                    GlobalConstant.OpnJobCardRef_Param3 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine3.TextBox1.Text, 3, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine3 = 0 Then
                    GlobalConstant.OpnJobCardRef_Param3 = txtPara5Open3.TextBox1.Text
                End If
            End If
            If i = 3 Then
                If ConfigParam.Predefine4 = 1 Then
                    GlobalConstant.OpnJobCardRef_Param4 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine4.TextBox1.Text, 4, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine4 = 0 Then
                    GlobalConstant.OpnJobCardRef_Param4 = txtPara5Open4.TextBox1.Text
                End If
            End If
            If i = 4 Then
                If ConfigParam.Predefine5 = 1 Then
                    GlobalConstant.OpnJobCardRef_Param5 = "@#@#@#" & GlobalConstant.C_MS.MasterParaName2Code(txtPara5Predine5.TextBox1.Text, 5, 0, ItemGrpCode)
                End If
                If ConfigParam.Predefine5 = 0 Then
                    GlobalConstant.OpnJobCardRef_Param5 = txtPara5Open5.TextBox1.Text
                End If
            End If
        Next i
        ' Closing happens only after all globals are assigned.
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds the form from configuration and fills it from the globals, so reopening it shows the
    ''' last saved entries.
    ''' </summary>
    Private Sub FrmOpnJobCardOpenRefParm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Label1.Text = ItemName
        ' Every parameter label and box starts hidden. The loop below reveals just the configured
        ' slots, each with one of its two box types.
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
        ' Same group resolution as Save. It must run before LoadConfigParameter and before the
        ' list boxes receive ItemGrpCode.
        ItmGrp = MasterStuctures.LoadItemGrpMaster(ItemGrpCode)
        If ItmGrp.ParameterConfigType = 0 Then ItemGrpCode = -1
        ConfigParam = GlobalConstant.C_Config.LoadConfigParameter(ItemGrpCode)
        ' Gives each lookup box the resolved group code, so its list is drawn from that group's
        ' parameter master.
        txtPara5Predine1.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine2.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine3.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine4.ListParameterGrpCode_CodeAllocate = ItemGrpCode
        txtPara5Predine5.ListParameterGrpCode_CodeAllocate = ItemGrpCode

        ' The barcode box needs both the item group's EnableBCN and the inventory MaintainBarcode
        ' setting. Lot number and tracking ID depend only on the inventory settings.
        If ItmGrp.EnableBCN = True And GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode = True Then
            Label2.Enabled = True
            txtBCN.Visible = True
        Else
            Label2.Enabled = False
            txtBCN.Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber = True Then
            Label3.Enabled = True
            txtLotNo.Visible = True
        Else
            Label3.Enabled = False
            txtLotNo.Visible = False
        End If
        If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo = True Then
            Label5.Enabled = True
            txtTrackId.Visible = True
        Else
            Label5.Enabled = False
            txtTrackId.Visible = False
        End If
        ' Prefilled even when hidden. Save reads these boxes back unconditionally, which keeps
        ' hidden values intact.
        txtBCN.TextBox1.Text = GlobalConstant.OpnJobCardRef_UBC
        txtLotNo.TextBox1.Text = GlobalConstant.OpnJobCardRef_LotNo
        txtTrackId.TextBox1.Text = GlobalConstant.OpnJobCardRef_TrackID
        Dim i As Integer
        ' Mirrors the Save loop slot by slot, so a field shown here is exactly a field Save
        ' writes.
        For i = 0 To ConfigParam.SrNo - 1
            If i = 0 Then
                lblPar5App1.Visible = True : lblPar5App1.Text = ConfigParam.ParaCaption1
                If ConfigParam.Predefine1 = 1 Then
                    ' The stored value, including any "@#@#@#" prefix, is passed to
                    ' MasterParameterCode2Name to get the text shown.
                    txtPara5Predine1.Visible = True : txtPara5Predine1.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(GlobalConstant.OpnJobCardRef_Param1)
                End If
                If ConfigParam.Predefine1 = 0 Then
                    ' Free-text slots show the stored string as is.
                    txtPara5Open1.Visible = True : txtPara5Open1.TextBox1.Text = GlobalConstant.OpnJobCardRef_Param1
                End If
            End If
            If i = 1 Then
                lblPar5App2.Visible = True : lblPar5App2.Text = ConfigParam.ParaCaption2
                If ConfigParam.Predefine2 = 1 Then
                    txtPara5Predine2.Visible = True : txtPara5Predine2.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(GlobalConstant.OpnJobCardRef_Param2)
                End If
                If ConfigParam.Predefine2 = 0 Then
                    txtPara5Open2.Visible = True : txtPara5Open2.TextBox1.Text = GlobalConstant.OpnJobCardRef_Param2
                End If
            End If
            If i = 2 Then
                lblPar5App3.Visible = True : lblPar5App3.Text = ConfigParam.ParaCaption3
                If ConfigParam.Predefine3 = 1 Then
                    txtPara5Predine3.Visible = True : txtPara5Predine3.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(GlobalConstant.OpnJobCardRef_Param3)
                End If
                If ConfigParam.Predefine3 = 0 Then
                    txtPara5Open3.Visible = True : txtPara5Open3.TextBox1.Text = GlobalConstant.OpnJobCardRef_Param3
                End If
            End If
            If i = 3 Then
                lblPar5App4.Visible = True : lblPar5App4.Text = ConfigParam.ParaCaption4
                If ConfigParam.Predefine4 = 1 Then
                    txtPara5Predine4.Visible = True : txtPara5Predine4.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(GlobalConstant.OpnJobCardRef_Param4)
                End If
                If ConfigParam.Predefine4 = 0 Then
                    txtPara5Open4.Visible = True : txtPara5Open4.TextBox1.Text = GlobalConstant.OpnJobCardRef_Param4
                End If
            End If
            If i = 4 Then
                lblPar5App5.Visible = True : lblPar5App5.Text = ConfigParam.ParaCaption5
                If ConfigParam.Predefine5 = 1 Then
                    txtPara5Predine5.Visible = True : txtPara5Predine5.TextBox1.Text = GlobalConstant.C_MS.MasterParameterCode2Name(GlobalConstant.OpnJobCardRef_Param5)
                End If
                If ConfigParam.Predefine5 = 0 Then
                    txtPara5Open5.Visible = True : txtPara5Open5.TextBox1.Text = GlobalConstant.OpnJobCardRef_Param5
                End If
            End If
        Next i

    End Sub

    ''' <summary>
    ''' F3 opens the picker limited to slot 1's ParaMaxChr1 and the resolved group, and waits for it
    ''' to close. An empty Master_F3 means nothing was chosen, so the box is left alone. Otherwise
    ''' the list is replaced by that single entry, it is selected, and the text is set.
    ''' </summary>
    Private Sub txtPara5Predine1_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine1.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr1
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtPara5Predine1.ListBox1.Items.Clear()
            txtPara5Predine1.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine1.ListBox1.SelectedIndex = 0
            txtPara5Predine1.TextBox1.Text = GlobalConstant.Master_F3
            ' Both shared return values are cleared so the next lookup cannot pick up this choice.
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Same F3 lookup for slot 2, using ParaMaxChr2.
    ''' </summary>
    Private Sub txtPara5Predine2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine2.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr2
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtPara5Predine2.ListBox1.Items.Clear()
            txtPara5Predine2.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine2.ListBox1.SelectedIndex = 0
            txtPara5Predine2.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Same F3 lookup for slot 3, using ParaMaxChr3.
    ''' </summary>
    Private Sub txtPara5Predine31_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine3.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr3
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtPara5Predine3.ListBox1.Items.Clear()
            txtPara5Predine3.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine3.ListBox1.SelectedIndex = 0
            txtPara5Predine3.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Same F3 lookup for slot 4, using ParaMaxChr4.
    ''' </summary>
    Private Sub txtPara5Predine4_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine4.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr4
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtPara5Predine4.ListBox1.Items.Clear()
            txtPara5Predine4.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine4.ListBox1.SelectedIndex = 0
            txtPara5Predine4.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        End If
    End Sub
    ''' <summary>
    ''' Same F3 lookup for slot 5, using ParaMaxChr5.
    ''' </summary>
    Private Sub txtPara5Predine5_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPara5Predine5.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            frmParameterPreDefine.ParaMaxWidthChr = ConfigParam.ParaMaxChr5
            frmParameterPreDefine.ParaMasterGrpCode = ItemGrpCode
            frmParameterPreDefine.ShowDialog()
            frmParameterPreDefine.Dispose()
            If GlobalConstant.Master_F3 = "" Then Exit Sub
            txtPara5Predine5.ListBox1.Items.Clear()
            txtPara5Predine5.ListBox1.Items.Add(GlobalConstant.Master_F3)
            txtPara5Predine5.ListBox1.SelectedIndex = 0
            txtPara5Predine5.TextBox1.Text = GlobalConstant.Master_F3
            GlobalConstant.Master_F3 = "" : GlobalConstant.Master_AltM = ""
        End If
    End Sub
End Class

' Builds a filter of up to three chained rows for the item group in ItemGrp. Each row has a field
' picker, a value box and an End/And/Or joiner, and a later row is shown only when the joiner
' before it is not End. On load, all three field pickers get the same list: the parameter slots
' allowed by the loaded configuration, then the optional inventory fields switched on in the
' global settings. Saved fields and joiners are then restored, and each restored row replays its
' own button handler. Alt+S or F2 acts as Button1 and Escape closes the form.
Imports GALRAZO.ConfigurationInfo

Partial Public Class frmLoadParamFilter
  Inherits System.Windows.Forms.Form

  Private Sub frmLoadParamFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    ' And binds tighter than Or, so this reads as (S with Alt) or F2 alone.
    If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then
      ' A disabled Button1 also blocks the shortcut, so the keyboard cannot do what the mouse
      ' cannot.
      If Button1.Enabled = False Then Exit Sub
      Call Button1_Click(sender, e)
    ElseIf e.KeyCode = Keys.Escape Then
      Me.Close()
    End If
  End Sub

  Private Sub frmLoadParamFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' Only the first field picker starts visible; its value box, its joiner and the second and
    ' third rows stay hidden until restored settings reveal them.
    txtValue.Visible = False
    AndOrEnd.Visible = False
    txtFilterOn1.Visible = False
    Button3.Visible = False
    txtValue1.Visible = False
    AndOrEnd1.Visible = False
    txtFilterOn2.Visible = False
    Button4.Visible = False
    txtValue2.Visible = False

    ' ConfigParam.SrNo from this load decides how many ParamN entries the pickers list below.
    ConfigParam = C_Config.LoadConfigParameter(ItemGrp)

    AndOrEnd.ListBox1.Items.Clear()
    AndOrEnd.ListBox1.Items.Add("End")
    AndOrEnd.ListBox1.Items.Add("And")
    AndOrEnd.ListBox1.Items.Add("Or")
    ' Each joiner sets both its list and its text box, so the shown text matches the selection and
    ' defaults to End.
    AndOrEnd.ListBox1.Text = "End"
    AndOrEnd.TextBox1.Text = "End"

    AndOrEnd1.ListBox1.Items.Clear()
    AndOrEnd1.ListBox1.Items.Add("End")
    AndOrEnd1.ListBox1.Items.Add("And")
    AndOrEnd1.ListBox1.Items.Add("Or")
    AndOrEnd1.ListBox1.Text = "End"
    AndOrEnd1.TextBox1.Text = "End"

    txtFilterOn.ListBox1.Items.Clear()
    txtFilterOn1.ListBox1.Items.Clear()
    txtFilterOn2.ListBox1.Items.Clear()

    ' SrNo from 1 to 5 lists Param1 through ParamSrNo, so 3 gives Param1, Param2 and Param3. Any
    ' other value lists no parameters, and the pickers hold only the optional fields added below.
    If ConfigParam.SrNo = 1 Then
      txtFilterOn.ListBox1.Items.Add("Param1")
      txtFilterOn1.ListBox1.Items.Add("Param1")
      txtFilterOn2.ListBox1.Items.Add("Param1")
    ElseIf ConfigParam.SrNo = 2 Then
      txtFilterOn.ListBox1.Items.Add("Param1")
      txtFilterOn1.ListBox1.Items.Add("Param1")
      txtFilterOn2.ListBox1.Items.Add("Param1")
      txtFilterOn.ListBox1.Items.Add("Param2")
      txtFilterOn1.ListBox1.Items.Add("Param2")
      txtFilterOn2.ListBox1.Items.Add("Param2")
    ElseIf ConfigParam.SrNo = 3 Then
      txtFilterOn.ListBox1.Items.Add("Param1")
      txtFilterOn1.ListBox1.Items.Add("Param1")
      txtFilterOn2.ListBox1.Items.Add("Param1")
      txtFilterOn.ListBox1.Items.Add("Param2")
      txtFilterOn1.ListBox1.Items.Add("Param2")
      txtFilterOn2.ListBox1.Items.Add("Param2")
      txtFilterOn.ListBox1.Items.Add("Param3")
      txtFilterOn1.ListBox1.Items.Add("Param3")
      txtFilterOn2.ListBox1.Items.Add("Param3")
    ElseIf ConfigParam.SrNo = 4 Then
      txtFilterOn.ListBox1.Items.Add("Param1")
      txtFilterOn1.ListBox1.Items.Add("Param1")
      txtFilterOn2.ListBox1.Items.Add("Param1")
      txtFilterOn.ListBox1.Items.Add("Param2")
      txtFilterOn1.ListBox1.Items.Add("Param2")
      txtFilterOn2.ListBox1.Items.Add("Param2")
      txtFilterOn.ListBox1.Items.Add("Param3")
      txtFilterOn1.ListBox1.Items.Add("Param3")
      txtFilterOn2.ListBox1.Items.Add("Param3")
      txtFilterOn.ListBox1.Items.Add("Param4")
      txtFilterOn1.ListBox1.Items.Add("Param4")
      txtFilterOn2.ListBox1.Items.Add("Param4")
    ElseIf ConfigParam.SrNo = 5 Then
      txtFilterOn.ListBox1.Items.Add("Param1")
      txtFilterOn1.ListBox1.Items.Add("Param1")
      txtFilterOn2.ListBox1.Items.Add("Param1")
      txtFilterOn.ListBox1.Items.Add("Param2")
      txtFilterOn1.ListBox1.Items.Add("Param2")
      txtFilterOn2.ListBox1.Items.Add("Param2")
      txtFilterOn.ListBox1.Items.Add("Param3")
      txtFilterOn1.ListBox1.Items.Add("Param3")
      txtFilterOn2.ListBox1.Items.Add("Param3")
      txtFilterOn.ListBox1.Items.Add("Param4")
      txtFilterOn1.ListBox1.Items.Add("Param4")
      txtFilterOn2.ListBox1.Items.Add("Param4")
      txtFilterOn.ListBox1.Items.Add("Param5")
      txtFilterOn1.ListBox1.Items.Add("Param5")
      txtFilterOn2.ListBox1.Items.Add("Param5")
    End If

    ' Optional fields are appended after the parameters in a fixed order: Supplier, Lot No,
    ' Tracking ID, BCN, each only when its setting is on.
    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainSupplierDetails Then
      txtFilterOn.ListBox1.Items.Add("Supplier")
      txtFilterOn1.ListBox1.Items.Add("Supplier")
      txtFilterOn2.ListBox1.Items.Add("Supplier")
    End If

    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainLotNumber Then
      txtFilterOn.ListBox1.Items.Add("Lot No")
      txtFilterOn1.ListBox1.Items.Add("Lot No")
      txtFilterOn2.ListBox1.Items.Add("Lot No")
    End If

    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainTrackingNo Then
      txtFilterOn.ListBox1.Items.Add("Tracking ID")
      txtFilterOn1.ListBox1.Items.Add("Tracking ID")
      txtFilterOn2.ListBox1.Items.Add("Tracking ID")
    End If

    If GlobalConstant.ConfInventoryVij.udtInvParameterDet.MaintainBarcode Then
      txtFilterOn.ListBox1.Items.Add("BCN")
      txtFilterOn1.ListBox1.Items.Add("BCN")
      txtFilterOn2.ListBox1.Items.Add("BCN")
    End If

    ' Trim makes a saved field of only spaces count as empty, so that row is neither filled nor
    ' replayed.
    If Len(Trim$(ParamFilterAsOn)) > 0 Then
      txtFilterOn.ListBox1.Text = ParamFilterAsOn
      txtFilterOn.TextBox1.Text = ParamFilterAsOn
      Call cmdSave_Click(sender, e)
    End If

    If Len(Trim$(ParamFilterAsOn1)) > 0 Then
      txtFilterOn1.ListBox1.Text = ParamFilterAsOn1
      txtFilterOn1.TextBox1.Text = ParamFilterAsOn1
      Call Button3_Click(sender, e)
    End If

    If Len(Trim$(ParamFilterAsOn2)) > 0 Then
      txtFilterOn2.ListBox1.Text = ParamFilterAsOn2
      txtFilterOn2.TextBox1.Text = ParamFilterAsOn2
      Call Button4_Click(sender, e)
    End If


    ' Joiners are restored after all three row handlers have run.
    AndOrEnd.ListBox1.Text = ParamFilterAndOr
    AndOrEnd.TextBox1.Text = ParamFilterAndOr

    AndOrEnd1.ListBox1.Text = ParamFilter1AndOr
    AndOrEnd1.TextBox1.Text = ParamFilter1AndOr

    ' The second row appears only when the saved first joiner is not blank and is not End; for
    ' example, a saved "Or" shows it, while a blank value leaves it hidden.
    If AndOrEnd.ListBox1.Text <> "End" And Len(Trim$(ParamFilterAndOr)) > 0 Then
      txtFilterOn1.Visible = True
      Button3.Visible = True
      txtValue1.Visible = True
      AndOrEnd1.Visible = True
    End If

    ' The third row depends only on the second joiner's saved value and is shown under the same
    ' non-blank, not-End rule.
    If AndOrEnd1.ListBox1.Text <> "End" And Len(Trim$(ParamFilter1AndOr)) > 0 Then
      txtFilterOn2.Visible = True
      Button4.Visible = True
      txtValue2.Visible = True
    End If

  End Sub

End Class

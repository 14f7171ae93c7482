''' <summary>
''' Edits the voucher-series round-off settings held in NewGlobalConstant.ConfVoucherSeries. Load
''' copies the stored mode, the upper and lower master names, the nearest value and the ask-before
''' flag into the input controls. Changing the mode text shows or hides the upper and lower fields.
''' Saving builds this form's local structure from the controls, copies each field into the global
''' settings and closes; closing any other way leaves the global settings untouched.
''' </summary>
Public Class frmConfigRndOff
    Dim firstTimeActive As Boolean
    ''' <summary>
    ''' Written only in cmdSave_Click. If the mode text matches none of the three choices, no branch
    ''' runs and whatever this structure already holds (defaults on a first save) is copied to the
    ''' global settings.
    ''' </summary>
    Dim udtVchudtVchRoundOffDetail As ConfigurationInfo.udtVchudtVchRoundOffDetailInfo

    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmConfigRndOff_KeyDown
    End Sub

    Private Sub frmConfigRndOff_Activated(sender As Object, e As System.EventArgs) Handles Me.Activated
        If firstTimeActive = True Then
        Else
            firstTimeActive = True
        End If
    End Sub
    Private Sub frmConfigRndOff_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        firstTimeActive = False
        txtRndMode.ListBox1.Items.Add("Always Upper")
        txtRndMode.ListBox1.Items.Add("Always Lower")
        txtRndMode.ListBox1.Items.Add("Always Automatic")
        ' Index 0 is "Always Upper" in the list, but the text shown is then set from the stored
        ' mode below. A stored mode other than the three keeps "Always Automatic".
        txtRndMode.ListBox1.SelectedIndex = 0
        txtRndMode.ListBox1.Text = "Always Automatic"
        txtRndMode.TextBox1.Text = "Always Automatic"
        If NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedMode = VchRoundedMode.RoundedUpper Then
            txtRndMode.TextBox1.Text = "Always Upper"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedMode = VchRoundedMode.RoundedLower Then
            txtRndMode.TextBox1.Text = "Always Lower"
        End If
        If NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedMode = VchRoundedMode.RoundedAutomatic Then
            txtRndMode.TextBox1.Text = "Always Automatic"
        End If
        ' Stored values are master codes and are shown as names here; cmdSave_Click turns the
        ' names back into codes with MasterName2Code.
        txtRndUpper.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedUpper)
        txtRndLower.TextBox1.Text = GlobalConstant.C_MS.MasterCode2Name(NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedLower)
        txtRoffNearest.TextBox1.Text = NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedNearest
        txtAskRoffBS.TextBox1.Text = MasterTrueFalse2YesNo(NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedAskBefore)
    End Sub

    ''' <summary>
    ''' The form has no border, so this "X" label is the only close. Closing here leaves the
    ''' configuration unchanged.
    ''' </summary>
    ' Escape closes unchanged; Alt+S or F2 saves, as the sibling configuration dialogs do (KeyPreview is on).
    Private Sub frmConfigRndOff_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' And binds tighter than Or, so this reads as (S with Alt) or F2. F2 saves without any
        ' modifier.
        If e.KeyCode = Keys.S And e.Alt Or e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub

    Private Sub txtRndMode_Text_Change(sender As Object, e As System.EventArgs) Handles txtRndMode.Text_Change
        ' Only exact matches of the three strings added at load change the layout; any other text
        ' leaves visibility as it was.
        If txtRndMode.TextBox1.Text = "Always Automatic" Then
            lblBSUpper.Text = "Bill Sundry (Upper)"
            lblBSUpper.Enabled = True
            txtRndUpper.Visible = True

            lblBSLower.Enabled = True
            txtRndLower.Visible = True
        ElseIf txtRndMode.TextBox1.Text = "Always Upper" Then
            lblBSUpper.Text = "Bill Sundry (Upper)"
            lblBSUpper.Enabled = True
            txtRndUpper.Visible = True

            lblBSLower.Enabled = False
            txtRndLower.Visible = False
        ElseIf txtRndMode.TextBox1.Text = "Always Lower" Then
            lblBSUpper.Text = "Bill Sundry (Upper)"
            lblBSUpper.Enabled = False
            txtRndUpper.Visible = False

            lblBSLower.Enabled = True
            txtRndLower.Visible = True
        End If
    End Sub

    Private Sub cmdSave_Click(sender As System.Object, e As System.EventArgs) Handles cmdSave.Click
        ' In each branch, the code for the side that is hidden is stored as 0; for example,
        ' "Always Upper" saves RoundedLower = 0 whatever txtRndLower holds. Val reads the leading
        ' number, so "0.50" gives 0.5 and "abc" gives 0.
        If txtRndMode.TextBox1.Text = "Always Automatic" Then
            udtVchudtVchRoundOffDetail.RoundedMode = VchRoundedMode.RoundedAutomatic
            udtVchudtVchRoundOffDetail.RoundedUpper = C_MS.MasterName2Code(txtRndUpper.TextBox1.Text, 9, 0)
            udtVchudtVchRoundOffDetail.RoundedLower = C_MS.MasterName2Code(txtRndLower.TextBox1.Text, 9, 0)
            udtVchudtVchRoundOffDetail.RoundedNearest = Val(txtRoffNearest.TextBox1.Text)
            udtVchudtVchRoundOffDetail.RoundedAskBefore = MasterYesNo2TrueFalse(txtAskRoffBS.TextBox1.Text)
        ElseIf txtRndMode.TextBox1.Text = "Always Upper" Then
            udtVchudtVchRoundOffDetail.RoundedMode = VchRoundedMode.RoundedUpper
            udtVchudtVchRoundOffDetail.RoundedUpper = C_MS.MasterName2Code(txtRndUpper.TextBox1.Text, 9, 0)
            udtVchudtVchRoundOffDetail.RoundedLower = 0
            udtVchudtVchRoundOffDetail.RoundedNearest = Val(txtRoffNearest.TextBox1.Text)
            udtVchudtVchRoundOffDetail.RoundedAskBefore = MasterYesNo2TrueFalse(txtAskRoffBS.TextBox1.Text)
        ElseIf txtRndMode.TextBox1.Text = "Always Lower" Then
            udtVchudtVchRoundOffDetail.RoundedMode = VchRoundedMode.RoundedLower
            udtVchudtVchRoundOffDetail.RoundedUpper = 0
            udtVchudtVchRoundOffDetail.RoundedLower = C_MS.MasterName2Code(txtRndLower.TextBox1.Text, 9, 0)
            udtVchudtVchRoundOffDetail.RoundedNearest = Val(txtRoffNearest.TextBox1.Text)
            udtVchudtVchRoundOffDetail.RoundedAskBefore = MasterYesNo2TrueFalse(txtAskRoffBS.TextBox1.Text)
        End If
        ' Fields are copied one by one into the global settings, so a field added to the structure
        ' must also be copied here or it will not be saved.
        NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedMode = udtVchudtVchRoundOffDetail.RoundedMode
        NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedUpper = udtVchudtVchRoundOffDetail.RoundedUpper
        NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedLower = udtVchudtVchRoundOffDetail.RoundedLower
        NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedNearest = udtVchudtVchRoundOffDetail.RoundedNearest
        NewGlobalConstant.ConfVoucherSeries.udtVchudtVchRoundOffDetail.RoundedAskBefore = udtVchudtVchRoundOffDetail.RoundedAskBefore
        Me.Close()
    End Sub
End Class

' Lets the user set the unit, orientation, printer and cheque height and width for one cheque
' format, then opens the cheque designer with those values. Load fills the unit and orientation
' lists and defaults them to Inches and Landscape. The printer list fills when its own control
' loads. Height and width are checked against fixed ranges on Enter or Tab, using limits for
' whichever unit is current. The designer is shown modally, and afterward the shared label array
' is either rolled back or kept, depending on the save flag.
Imports System.Drawing.Printing
Public Class FrmChequeConfigure
    ''' <summary>
    ''' Set by the caller before the form is shown; Load puts it in the caption and CmdAdd passes it
    ''' on to the designer.
    ''' </summary>
    Public P_SelectedFormat As String
    Dim P_Str As String

    ''' <summary>
    ''' Handlers are attached only after InitializeComponent, because the controls they hook do not
    ''' exist before it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler KpTextBox1.Text_KeyDown, AddressOf KpTextBox1_Text_KeyDown
        AddHandler Button1.Click, AddressOf Button1_Click
        AddHandler KpListDefault2.Text_LostFocus, AddressOf KpListDefault2_Text_LostFocus
    End Sub

    Private Sub FrmChequeConfigure_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2, Esc, and C with Ctrl or Alt call the Button1, Button2 and CmdAdd click handlers
        ' directly, so each shortcut does exactly what clicking that button does.
        If e.KeyCode = Keys.F2 Then
            Call Button1_Click(sender, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
            Call Button2_Click(sender, e)
        ElseIf e.KeyCode = System.Windows.Forms.Keys.C And (e.Control Or e.Alt) Then
            Call CmdAdd_Click(sender, e)


        End If

    End Sub
    Private Sub FrmChequeConfigure_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Places the close label 25 pixels in from PictureBox2's width, so it follows the header's
        ' size rather than a fixed position.
        lblClose.Left = PictureBox2.Width - 25
        Label1.Text = "Cheque Configuration for : " & P_SelectedFormat
        KpListDefault2.ListBox1.Items.Clear()
        KpListDefault2.ListBox1.Items.Add("Inches")
        KpListDefault2.ListBox1.Items.Add("Millimeter")
        ' Starts in step with the unit list's default below.
        P_LastSize = "Inches"
        KpListDefault1.ListBox1.Items.Clear()
        KpListDefault1.ListBox1.Items.Add("Landscape")
        KpListDefault1.ListBox1.Items.Add("Portrait")
        KpListDefault1.TextControl = "Landscape"
        ' The list, its text box and TextControl are all set to Inches so they agree; the height
        ' and width checks read TextControl, so inch limits apply from the start.
        KpListDefault2.ListBox1.Text = "Inches"
        KpListDefault2.TextBox1.Text = "Inches"
        KpListDefault2.TextControl = "Inches"
        ' Runs after every default is set, so any value it writes to these controls replaces the
        ' defaults.
        ModifyMe()
    End Sub
    ''' <summary>
    ''' Returns a fixed layout of 13 rows, SrNo1 to SrNo13. Rows begin with "&lt;#Row$&gt;" and
    ''' fields are separated by "&lt;#Col$&gt;". Each row holds a label name, a kind ("Data Field"
    ''' or "Plain Text"), a field name, optional text, numeric values, an alignment, font settings
    ''' and N/N flags.
    ''' </summary>
    Private Function GetDefaultForMat() As String
        ' This local hides the class field P_Str, so building the default leaves the field
        ' untouched.
        Dim P_Str As String
        With Me
            P_Str = "<#Row$>SrNo1<#Col$>Label1<#Col$>Data Field<#Col$>CHEQUE_PRINT_NAME<#Col$><#Col$><#Col$><#Col$>67<#Col$>99<#Col$>35<#Col$>544<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo2<#Col$>Label2<#Col$>Data Field<#Col$>AMOUNT_IN_WORDS_BASE_CUR_LINE1<#Col$><#Col$><#Col$><#Col$>103<#Col$>142<#Col$>35<#Col$>372<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo3<#Col$>Label3<#Col$>Data Field<#Col$>AMOUNT_IN_WORDS_BASE_CUR_LINE2<#Col$><#Col$><#Col$><#Col$>141<#Col$>97<#Col$>32<#Col$>412<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo4<#Col$>Label4<#Col$>Plain Text<#Col$>AMOUNT_IN_WORDS_BASE_CUR_LINE2<#Col$>A/c Payee<#Col$><#Col$><#Col$>181<#Col$>350<#Col$>31<#Col$>151<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo5<#Col$>Label5<#Col$>Data Field<#Col$>TOTAL_AMOUNT_TRIMMED<#Col$>A/c Payee<#Col$><#Col$><#Col$>147<#Col$>541<#Col$>35<#Col$>219<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo6<#Col$>Label6<#Col$>Data Field<#Col$>D1<#Col$><#Col$><#Col$><#Col$>18<#Col$>446<#Col$>35<#Col$>44<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo7<#Col$>Label7<#Col$>Data Field<#Col$>D2<#Col$><#Col$><#Col$><#Col$>18<#Col$>487<#Col$>35<#Col$>44<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo8<#Col$>Label8<#Col$>Data Field<#Col$>M1<#Col$><#Col$><#Col$><#Col$>18<#Col$>524<#Col$>35<#Col$>46<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo9<#Col$>Label9<#Col$>Data Field<#Col$>M2<#Col$><#Col$><#Col$><#Col$>19<#Col$>567<#Col$>35<#Col$>42<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo10<#Col$>Label10<#Col$>Data Field<#Col$>Y1<#Col$><#Col$><#Col$><#Col$>19<#Col$>604<#Col$>35<#Col$>40<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo11<#Col$>Label11<#Col$>Data Field<#Col$>Y2<#Col$><#Col$><#Col$><#Col$>18<#Col$>637<#Col$>35<#Col$>40<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo12<#Col$>Label12<#Col$>Data Field<#Col$>Y3<#Col$><#Col$><#Col$><#Col$>18<#Col$>673<#Col$>35<#Col$>45<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$><#Row$>SrNo13<#Col$>Label13<#Col$>Data Field<#Col$>Y4<#Col$><#Col$><#Col$><#Col$>18<#Col$>709<#Col$>35<#Col$>44<#Col$>Left<#Col$>Microsoft Sans Serif<#Col$>N<#Col$>N<#Col$>Regular<#Col$>10<#Col$>40<#Col$>2<#Col$>"
            Return (P_Str)
        End With
    End Function

    Private Sub KpListBox3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub KpListDefault1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Load
    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox1.Load
    End Sub

    Private Sub KpListBox4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox4.Load

        Dim strPrinter As String
        ' Clearing first keeps a second load of the control from listing every printer twice.
        KpListBox4.ListBox1.Items.Clear()
        For Each strPrinter In PrinterSettings.InstalledPrinters
            KpListBox4.ListBox1.Items.Add(strPrinter)
        Next
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Quit, Esc and the close image all close the form before disposing it (disposed while shown, its owner stays disabled).
        Me.Close() : Me.Dispose()

    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub KpListDefault2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault2.Load

    End Sub
    ''' <summary>
    ''' Starts empty and is set to "Inches" in Load.
    ''' </summary>
    Dim P_LastSize As String = ""
    Private Sub KpListDefault2_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListDefault2.Text_KeyDown

    End Sub
    Private Sub KpTextBox6_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox6.Text_KeyDown
        ' Checks run only when Enter or Tab leaves the field, not on every keystroke.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            ' Any unit other than exactly "Inches" uses the millimetre limits, which are the inch
            ' limits times 25.4 (2.5 in = 63.5 mm, 12 in = 304.8 mm).
            If KpListDefault2.TextControl = "Inches" Then
                ' Appending "" turns a Nothing value into an empty string. Val then reads only the
                ' leading number, so "3.5x" gives 3.5 and an empty box gives 0, which fails the
                ' minimum check below.
                If Val(KpTextBox6.TextControl & "") > 12.0 Then
                    With FrmError
                        .lblCry.Visible = True
                        .lblTitle.Text = "Invalid Data !"
                        .lblMessage.Text = "Cheque height can not be more than 12 inches "
                        .TopMost = True
                        .ShowDialog(Me)
                    End With
                    ' Setting SuppressKeyPress to False lets the key through, so the message is
                    ' shown but the value and the move to the next field stand.
                    e.SuppressKeyPress = False
                End If
                ' The two checks are separate Ifs, but the ranges do not overlap, so at most one
                ' message appears per key press.
                If Val(KpTextBox6.TextControl & "") < 2.5 Then
                    With FrmError
                        .lblCry.Visible = True
                        .lblTitle.Text = "Invalid Data !"
                        .lblMessage.Text = "Cheque height can not be less than 2.5 inches "
                        .TopMost = True
                        .ShowDialog(Me)
                    End With
                    e.SuppressKeyPress = False
                End If
            Else
                If Val(KpTextBox6.TextControl & "") > 304.8 Then
                    With FrmError
                        .lblCry.Visible = True
                        .lblTitle.Text = "Invalid Data !"
                        .lblMessage.Text = "Cheque height can not be more than 304.8 mm "
                        .TopMost = True
                        .ShowDialog(Me)
                    End With
                    e.SuppressKeyPress = False
                End If
                If Val(KpTextBox6.TextControl & "") < 63.5 Then
                    With FrmError
                        .lblCry.Visible = True
                        .lblTitle.Text = "Invalid Data !"
                        .lblMessage.Text = "Cheque height can not be less than 63.5 mm "
                        .TopMost = True
                        .ShowDialog(Me)
                    End With
                    e.SuppressKeyPress = False
                End If
            End If
        End If

    End Sub

    Private Sub KpTextBox6_Load_1(sender As Object, e As EventArgs) Handles KpTextBox6.Load

    End Sub

    Private Sub KpTextBox6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub KpTextBox7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpTextBox7.Load
    End Sub

    Private Sub KpTextBox7_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpTextBox7.Text_KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Tab Then
            ' Width follows the same pattern as height. The inch range is 8 to 15, and the
            ' millimetre range is 203.2 to 381, since 8 × 25.4 = 203.2 and 15 × 25.4 = 381.
            If KpListDefault2.TextControl = "Inches" Then
                If Val(KpTextBox7.TextControl & "") > 15 Then
                    With FrmError
                        .lblCry.Visible = True
                        .lblTitle.Text = "Invalid Data !"
                        .lblMessage.Text = "Cheque Width can not be more than 15 inches "
                        .TopMost = True
                        .ShowDialog(Me)
                    End With
                    e.SuppressKeyPress = False
                End If
                If Val(KpTextBox7.TextControl & "") < 8 Then
                    With FrmError
                        .lblCry.Visible = True
                        .lblTitle.Text = "Invalid Data !"
                        .lblMessage.Text = "Cheque Width can not be less than 8 inches "
                        .TopMost = True
                        .ShowDialog(Me)
                    End With
                    e.SuppressKeyPress = False
                End If
            Else
                If Val(KpTextBox7.TextControl & "") > 381 Then
                    With FrmError
                        .lblCry.Visible = True
                        .lblTitle.Text = "Invalid Data !"
                        .lblMessage.Text = "Cheque Width can not be more than 381 mm "
                        .TopMost = True
                        .ShowDialog(Me)
                    End With
                    e.SuppressKeyPress = False
                End If
                If Val(KpTextBox7.TextControl & "") < 203.2 Then
                    With FrmError
                        .lblCry.Visible = True
                        .lblTitle.Text = "Invalid Data !"
                        .lblMessage.Text = "Cheque Width can not be less than 203.2 mm "
                        .TopMost = True
                        .ShowDialog(Me)
                    End With
                    e.SuppressKeyPress = False
                End If
            End If
        End If


    End Sub

    Private Sub CmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAdd.Click

        ' Cleared before the designer opens, so it can be True afterward only if something sets it
        ' while the designer is showing.
        P_FormSave = False
        ' The unit and the height and width texts are passed as typed. They are not re-validated
        ' here, so values never confirmed with Enter or Tab still reach the designer.
        frmChequeDesigner.P_Unit = KpListDefault2.TextControl
        frmChequeDesigner.P_LblHeight = KpTextBox6.TextControl
        frmChequeDesigner.P_LblWidth = KpTextBox7.TextControl
        frmChequeDesigner.P_SelectedFormat = P_SelectedFormat
        ' Modal, so the branch below runs only after the designer closes.
        frmChequeDesigner.ShowDialog(Me)
        ' If not saved, P_BarLabels is put back to the last kept snapshot; if saved, the snapshot
        ' is updated to the new labels. On a first cancel, the snapshot is the fresh TmpBrcd
        ' array.
        If P_FormSave = False Then
            ' Arrays assign by reference, so after either branch both names point to the same
            ' array, and later changes through one are seen through the other.
            P_BarLabels = TmpBrcd
        Else
            TmpBrcd = P_BarLabels
        End If

    End Sub
    ''' <summary>
    ''' Declared with upper bound 100, so it holds 101 elements (indices 0 to 100), each starting at
    ''' its type's default value.
    ''' </summary>
    Dim TmpBrcd(100) As KP_BarCodeBales

End Class

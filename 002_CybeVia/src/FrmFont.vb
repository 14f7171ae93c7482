Public Class FrmFont
    ''' <summary>
    ''' Shared, so the values outlive each dialog instance and are common to all of them.
    ''' </summary>
    Public Shared P_FontName As String
    Public Shared P_FontStyle As String
    Public Shared P_FontSize As String
    Public Shared P_UnderLine As String
    Public Shared P_StrikeOut As String
    Public Shared P_BackColor As Color
    Public Shared P_ForColor As Color

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf FrmFont_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub FrmFont_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Button2_Click(sender, e)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Closing leaves the Shared values unchanged (closed before disposing: disposing it while shown left its owner disabled under Mono).
        Me.Close() : Me.Dispose()
    End Sub

    ' Lists the installed fonts, sizes 7 to 22 and the styles as frmFontStyle does, and shows the shared values.
    Private Sub FrmFont_Load(sender As Object, e As EventArgs)
        For Each family As FontFamily In New System.Drawing.Text.InstalledFontCollection().Families
            txtFontname.ListBox1.Items.Add(family.Name)
        Next
        For sizeValue As Integer = 7 To 22
            txtFontSize.ListBox1.Items.Add(sizeValue)
        Next
        txtFontStyle.ListBox1.Items.AddRange(New Object() {"Bold", "Itelic", "Regular", "Bold Italic"})
        txtFontname.TextBox1.Text = P_FontName
        txtFontStyle.TextBox1.Text = P_FontStyle
        txtFontSize.TextBox1.Text = P_FontSize
        txtUnderLine.TextBox1.Text = P_UnderLine
        txtStrikeOut.TextBox1.Text = P_StrikeOut
        CmdBackColor.BackColor = P_BackColor
        cmdColors.BackColor = P_ForColor
    End Sub

    ' OK: the choices become the shared values, and the dialog closes.
    Private Sub cmdSave_Click(sender As Object, e As EventArgs)
        P_FontName = Trim(txtFontname.TextBox1.Text)
        P_FontStyle = Trim(txtFontStyle.TextBox1.Text)
        P_FontSize = Trim(txtFontSize.TextBox1.Text)
        P_UnderLine = Trim(txtUnderLine.TextBox1.Text)
        P_StrikeOut = Trim(txtStrikeOut.TextBox1.Text)
        P_BackColor = CmdBackColor.BackColor
        P_ForColor = cmdColors.BackColor
        Me.Close() : Me.Dispose()
    End Sub

    Private Sub PickBackColor_Click(sender As Object, e As EventArgs) Handles PickBackColor.Click
        ' Both pickers share one ColorDialog, so it opens on the last colour chosen. Cancel leaves
        ' the swatch as it was.
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            CmdBackColor.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub pickcolor_Click(sender As Object, e As EventArgs) Handles pickcolor.Click
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            cmdColors.BackColor = ColorDialog1.Color
        End If
    End Sub

End Class

' Dialog for choosing an arithmetic operator and a value, which are turned into a formula string
' and published through the shared P_Method field. The caller can set P_Method before showing the
' form, and Load splits it back into the controls. OK validates the formula and stores it only if
' it evaluates, while the other close paths leave P_Method as it was.
Imports System.IO.File
Imports System.Data
Imports System.Data.OleDb
Public Class FrmApplyFormula
    Public Shared P_Method As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        AddHandler Load, AddressOf FrmApplyFormula_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    ' P_Method is the formula "D1 <operator> <value>" (D1 standing for the field's own value, x written as *);
    ' an existing one is shown split back into its operator and value.
    Private Sub FrmApplyFormula_Load(ByVal sender As Object, ByVal e As EventArgs)
        ' Appending "" turns Nothing into an empty string, and splitting on single spaces turns
        ' "D1 * 2" into three parts; any other shape leaves the controls at their defaults.
        Dim Parts() As String = Split(Trim(P_Method & ""), " ")
        If UBound(Parts) = 2 AndAlso Parts(0) = "D1" Then
            txtOperator.TextBox1.Text = If(Parts(1) = "*", "x", Parts(1))
            txtValue.TextBox1.Text = Parts(2)
        End If
    End Sub

    ' OK: builds the formula from the operator and value; one that cannot be evaluated is refused.
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Op As String = Trim(txtOperator.TextBox1.Text)
        ' Compute needs "*" for multiplication, so the "x" shown in the list is mapped back;
        ' operator "x" and value "2.5" give "D1 * 2.5".
        If Op = "x" Then Op = "*"
        Dim Formula As String = "D1 " & Op & " " & Trim(txtValue.TextBox1.Text)
        If Not CheckExpression(Formula) Then
            frmMsgOk.MsgImg.Image = My.Resources.AutoNo
            frmMsgOk.lblTitle.Text = "Invalid Formula !"
            frmMsgOk.lblMsg.Text = "The value does not make a valid formula."
            frmMsgOk.ShowDialog(Me)
            frmMsgOk.Dispose()
            Exit Sub
        End If
        ' This is the only place P_Method changes, and it happens only after validation.
        P_Method = Formula
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without touching P_Method.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub txtOperator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOperator.Load
        txtOperator.ListBox1.Items.Clear()
        txtOperator.ListBox1.Items.Add("+")
        txtOperator.ListBox1.Items.Add("-")
        txtOperator.ListBox1.Items.Add("x")
        txtOperator.ListBox1.Items.Add("/")
        ' "+" starts selected.
        txtOperator.ListBox1.SelectedIndex = 0
    End Sub
    Private Function CheckExpression(ByVal P_Expression) As Boolean
        Dim objExpression
        CheckExpression = True
        Try
            ' D1 becomes the literal 1 so Compute can parse the expression; the result is
            ' discarded, and only a thrown exception marks it invalid.
            P_Expression = Microsoft.VisualBasic.Strings.Replace(P_Expression, "D1", "1")
            objExpression = New DataTable().Compute(P_Expression, Nothing)
        Catch ex As Exception
            CheckExpression = False
        End Try
    End Function
End Class

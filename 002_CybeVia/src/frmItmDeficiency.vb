''' <summary>
''' Dialog that works out a balance quantity for one item and picks a purchase-order series, leaving
''' the results in shared fields. On load it fills the option lists and reads series names from
''' master1. The user chooses either a percentage of tempqty ("Deficiency") or a minimum, reorder or
''' maximum level from itemcriticallevel ("Item Master Field"). OK or F2 then sets tempBal,
''' tempseriescode and temppartycode and closes the form. tempqty and tempitemcode must be set
''' before OK is pressed, and because the fields are Shared, their values outlast each instance of
''' the form.
''' </summary>
Public Class frmItmDeficiency
    ''' <summary>
    ''' Shared, so a value set in one use of the form stays until it is assigned again; tempitemcode
    ''' is the key for the itemcriticallevel and item master lookups in cmdOk_Click.
    ''' </summary>
    Public Shared tempitemcode, tempmccode, tempbincode As Long
    Public Shared tempqty As Double
    Public Shared tempitemstring, tempbalstring, tempdatestring, tempmccodestring As Object
    Public Shared tempunitcode, tempseriescode As Long
    Public Shared tempdate As DateTime
    Public Shared temppartycode As Long
    Public Shared tempBal As Double
    Private drag As Boolean
    Private mousex As Integer
    Private mousey As Integer
    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Me.Close()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdquit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' F2 runs the same path as the OK button, so the validation and the early exits there also
    ''' apply to the keyboard.
    ''' </summary>
    Private Sub frmItmDeficiency_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
        If e.KeyCode = Keys.F2 Then
            cmdOk_Click(sender, e)
        End If
    End Sub

    Private Sub frmItmDeficiency_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim str As String
        Dim mrs As ADODB.Recordset
        ' These default texts must match the literals that cmdOk_Click and the Text_Change and
        ' LostFocus handlers compare against, character for character.
        Me.txtItemsList.ListBox1.Items.Add("All Items")
        Me.txtItemsList.ListBox1.Items.Add("Selected Item")
        Me.txtItemsList.TextBox1.Text = "All Items"
        Me.txtDefItemMaster.ListBox1.Items.Add("Deficiency")
        Me.txtDefItemMaster.ListBox1.Items.Add("Item Master Field")
        Me.txtDefItemMaster.TextBox1.Text = "Deficiency"
        Me.txtOrderItm.ListBox1.Items.Add("All Items")
        Me.txtOrderItm.ListBox1.Items.Add("Item-Wise")
        Me.txtOrderItm.TextBox1.Text = "All Items"

        Label2.Visible = True
        ' At the default 100 percent, tempBal equals tempqty.
        Me.txtDefPer.TextBox1.Text = 100
        Label3.Visible = False
        Me.txtMasterFld.Visible = False
        Me.txtMasterFld.ListBox1.Items.Add("Minimum")
        Me.txtMasterFld.ListBox1.Items.Add("Reorder")
        Me.txtMasterFld.ListBox1.Items.Add("Maximum")
        str = "select name from master1 as m where m.mastertype=21 and m.printname='PURCHASE_ORDER'"
        mrs = New ADODB.Recordset
        mrs = C_EQ.RunSqlQueryReturn(str, 1)
        While mrs.EOF = False
            Me.txtSeriesList.ListBox1.Items.Add(mrs.Fields("name").Value)
            ' Selecting item 0 on every pass leaves the first series shown; if no rows come back,
            ' the list stays empty and the series text keeps its old value.
            Me.txtSeriesList.ListBox1.SelectedItem = Me.txtSeriesList.ListBox1.Items(0)
            Me.txtSeriesList.TextBox1.Text = Me.txtSeriesList.ListBox1.Text
            mrs.MoveNext()
        End While

    End Sub
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim str, str2 As String
        Dim mrs, mrs2 As ADODB.Recordset
        ' Cleared first, so a choice that matches no branch or row gives 0 instead of the value
        ' from an earlier use.
        tempBal = 0
        If Me.txtDefItemMaster.TextBox1.Text = "Deficiency" Then
            ' The percentage text must be numeric before it is used.
            ' Example: tempqty 40 at 50 gives 20.
            Dim defPer As Double
            If Not Double.TryParse(Me.txtDefPer.TextBox1.Text, defPer) Then
                MsgBox("Enter a numeric percentage.")
                Exit Sub
            End If
            tempBal = tempqty * (defPer / 100)
        Else
            ' Each row overwrites tempBal, so the last row wins; with no rows, or with a field
            ' text outside the three options, tempBal stays 0.
            str2 = "select code,minqty,reordqty,maxqty from itemcriticallevel as m where m.code=" & tempitemcode & ""
            mrs2 = New ADODB.Recordset
            mrs2 = C_EQ.RunSqlQueryReturn(str2, 1)
            While mrs2.EOF = False
                If Me.txtMasterFld.TextBox1.Text = "Minimum" Then
                    tempBal = mrs2.Fields("minqty").Value
                ElseIf Me.txtMasterFld.TextBox1.Text = "Reorder" Then
                    tempBal = mrs2.Fields("reordqty").Value
                ElseIf Me.txtMasterFld.TextBox1.Text = "Maximum" Then
                    tempBal = mrs2.Fields("maxqty").Value
                End If
                mrs2.MoveNext()
            End While
        End If

        mrs = New ADODB.Recordset
        ' Single quotes in the name are doubled for the SQL literal. If no series matches, the
        ' form stays open, but tempBal has already been updated.
        str = "select code from master1 as m where m.name='" & Replace(txtSeriesList.TextBox1.Text, "'", "''") & "' and m.mastertype=21 and m.v1 = " & GlobalConstant.PURCHASE_ORDER & ""
        mrs = C_EQ.RunSqlQueryExecute(str, 1, 0, "")
        If mrs.EOF Then
            MsgBox("The selected series was not found.")
            Exit Sub
        End If
        tempseriescode = mrs.Fields("code").Value
        ' V37 of the item's master record (mastertype 6) gives the party code; a missing record or
        ' a null V37 gives 0.
        str = "select b21,V37 from master1 as m where m.code=" & tempitemcode & " and m.mastertype=6"
        mrs = New ADODB.Recordset
        mrs = C_EQ.RunSqlQueryReturn(str, 1)
        If mrs.EOF OrElse IsDBNull(mrs.Fields("V37").Value) Then
            temppartycode = 0
        Else
            temppartycode = mrs.Fields("V37").Value
        End If
        ' The form closes only after all three results are assigned.
        Me.Close()
    End Sub

    Private Sub txtDefPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtDefItemMaster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefItemMaster.Load

    End Sub

    Private Sub txtDefItemMaster_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefItemMaster.Text_Change
        ' Every change of the selection resets the shown panel to its default: 100 percent, or
        ' "Minimum".
        If Me.txtDefItemMaster.TextBox1.Text = "Deficiency" Then
            Me.txtDefPer.Visible = True
            Me.txtDefPer.TextBox1.Text = 100
            Label2.Visible = True
            Me.txtMasterFld.Visible = False
            Label3.Visible = False
        ElseIf Me.txtDefItemMaster.TextBox1.Text = "Item Master Field" Then
            Me.txtMasterFld.Visible = True
            Me.txtMasterFld.TextBox1.Text = "Minimum"
            Label3.Visible = True
            Me.txtDefPer.Visible = False
            Label2.Visible = False
        End If
    End Sub

    Private Sub txtDefItemMaster_Text_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefItemMaster.Text_LostFocus
        ' Defaults are restored only when the panel was hidden. For example, after picking
        ' "Reorder", leaving focus keeps "Reorder" because txtMasterFld is already visible.
        If Me.txtDefItemMaster.TextBox1.Text = "Deficiency" Then
            If Not Me.txtDefPer.Visible Then Me.txtDefPer.TextBox1.Text = 100
            Me.txtDefPer.Visible = True
            Label2.Visible = True
            Me.txtMasterFld.Visible = False
            Label3.Visible = False
        ElseIf Me.txtDefItemMaster.TextBox1.Text = "Item Master Field" Then
            If Not Me.txtMasterFld.Visible Then Me.txtMasterFld.TextBox1.Text = "Minimum"
            Me.txtMasterFld.Visible = True
            Label3.Visible = True
            Me.txtDefPer.Visible = False
            Label2.Visible = False
        End If
    End Sub

End Class

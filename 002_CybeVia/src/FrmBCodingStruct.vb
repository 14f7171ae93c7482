''' <summary>
''' Lets the user pick or create a coding structure from the type-1103 masters listed in KpListBox1,
''' next to the txtW1–txtW11 and KpTextBox fields. Keys route the actions: F2 configures, Escape
''' closes, and in the list's text F3 opens FrmAddNew to add a master while Alt+M or Ctrl+M opens it
''' to modify the typed name. After the dialog, a non-empty Master_F3 or Master_AltM makes ShowList
''' reload the names before the result is put into the list. P_changed records whether the list text
''' was edited since it gained focus.
''' </summary>
Public Class FrmBCodingStruct

    Public P_SelectedFormat As String


    Private P_changed As Boolean

    Public Sub New()
        InitializeComponent()
        ' These handlers are attached here, not by Handles clauses, so attaching them again
        ' elsewhere would make each event run twice.
        AddHandler Me.Load, AddressOf FrmBCodingStruct_Load
        AddHandler CmdConfigure.Click, AddressOf CmdConfigure_Click
        AddHandler Timer1.Tick, AddressOf Timer1_Tick
        AddHandler KpListBox1.Text_LostFocus, AddressOf KpListBox1_Text_LostFocus
    End Sub

    Private Sub FrmBCodingStruct_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' The two checks are separate Ifs, so F2 acts like the configure button and Escape like
        ' quit.
        If e.KeyCode = Keys.F2 Then CmdConfigure_Click(sender, e)
        If e.KeyCode = Keys.Escape Then CmdQuit_Click(sender, e)
    End Sub


    Private Sub CmdQuit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdQuit.Click
        Me.Close()
    End Sub


    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub KpListBox1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListBox1.Load
    End Sub

    Private Sub KpListBox1_Text_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListBox1.Text_Change
        P_changed = True
    End Sub

    Private Sub KpListBox1_Text_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KpListBox1.Text_GotFocus
        P_changed = False
    End Sub

    Private Sub KpListBox1_Text_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListBox1.Text_KeyDown
        If e.KeyCode = Keys.F3 Then
            ' Clearing Master_F3 first means a value still empty after ShowDialog marks a
            ' cancelled dialog, not a stale earlier entry.
            Master_F3 = ""
            FrmAddNew.P_MasterType = 1103
            FrmAddNew.P_InputMode = 1
            FrmAddNew.ShowDialog(Me)
            If Master_F3 = "" Then Exit Sub
            ShowList()
            KpListBox1.ListBox1.Text = Master_F3
            KpListBox1.TextBox1.Text = Master_F3
            ' The list, its text box and TextControl are all set so the control's parts show the
            ' same name.
            KpListBox1.TextControl = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If
        ' Alt+M and Ctrl+M both open the dialog in mode 2 for the name in the text box; empty text
        ' exits first.
        If (e.Alt = True And e.KeyCode = System.Windows.Forms.Keys.M) Or (e.Control = True And e.KeyCode = System.Windows.Forms.Keys.M) Then
            If KpListBox1.TextBox1.Text = "" Then Exit Sub
            Master_AltM = KpListBox1.TextBox1.Text
            FrmAddNew.P_MasterType = 1103
            FrmAddNew.P_InputMode = 2
            FrmAddNew.P_Name = KpListBox1.TextBox1.Text
            FrmAddNew.ShowDialog(Me)
            If Master_AltM = "" Then Exit Sub
            ShowList()
            KpListBox1.ListBox1.Text = Master_AltM
            KpListBox1.TextBox1.Text = Master_AltM
            KpListBox1.TextControl = Master_AltM
            Master_AltM = ""
            ' The text now holds the name returned by the dialog, so it no longer counts as an
            ' edit.
            P_changed = False
        End If
    End Sub

    ''' <summary>
    ''' Same add flow as F3, then focus moves to the first txtW field.
    ''' </summary>
    Private Sub PickBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PickBackColor.Click
        Master_F3 = ""
        FrmAddNew.P_MasterType = 1103
        FrmAddNew.P_InputMode = 1
        FrmAddNew.ShowDialog(Me)
        If Master_F3 = "" Then Exit Sub
        ShowList()
        KpListBox1.ListBox1.Text = Master_F3
        KpListBox1.TextBox1.Text = Master_F3
        KpListBox1.TextControl = Master_F3
        Master_F3 = ""
        Master_AltM = ""
        txtW1.Focus()
    End Sub


    ''' <summary>
    ''' Empties all eleven txtW fields and both KpTextBox fields through TextControl.
    ''' </summary>
    Private Sub BlankMe()
        txtW1.TextControl = ""
        txtW2.TextControl = ""
        txtW3.TextControl = ""
        txtW4.TextControl = ""
        txtW5.TextControl = ""
        txtW6.TextControl = ""
        txtW7.TextControl = ""
        txtW8.TextControl = ""
        txtW9.TextControl = ""
        txtW10.TextControl = ""
        txtW11.TextControl = ""
        KpTextBox1.TextControl = ""
        KpTextBox2.TextControl = ""
    End Sub
    ' The saved coding structures (masters of type 1103) in KpListBox1's list, as FrmMainBarCode lists its formats.
    Private Sub ShowList()
        ' Clearing before the loop stops names being repeated on reload; an empty result leaves
        ' the list empty.
        Dim P_Recordset As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select name From master1 Where MasterType=1103 Order By Name", 1)
        KpListBox1.ListBox1.Items.Clear()
        While P_Recordset.EOF = False
            KpListBox1.ListBox1.Items.Add(P_Recordset.Fields("Name").Value)
            P_Recordset.MoveNext()
        End While
    End Sub
End Class

''' <summary>
''' A form that lists the barcode label formats (masters of type 1101) in the txtFormatName lookup
''' and opens the related dialogs: printing from Excel, printing master labels for two group and
''' type pairs, and adding or modifying a format through FrmAddNew. The add and modify paths pass
''' results through the shared variables Master_F3, Master_AltM and YesCancel. Each variable is
''' cleared before FrmAddNew is shown and read after it closes, so only a value written during that
''' dialog counts. ShowList fills the list on load and again after a modify.
''' </summary>
Public Class FrmMainBarCode
    Dim P_SerialNo As String

    Public Sub New()
        InitializeComponent()
        ' These handlers are attached here rather than by Handles clauses, so each is bound once
        ' per form instance.
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
        AddHandler txtFormatName.Text_GotFocus, AddressOf txtFormatName_Text_GotFocus
        AddHandler BtnBackup.Click, AddressOf BtnBackup_Click
        AddHandler BtnRestore.Click, AddressOf BtnRestore_Click
    End Sub

    ''' <summary>
    ''' Escape takes the same path as the Quit button.
    ''' </summary>
    Private Sub FrmMainBarCode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            cmdQuit_Click(sender, e)
        End If
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close() : Dispose()
    End Sub

    Private Sub FrmMainBarCode_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call ShowList()
    End Sub

    ''' <summary>Lists the barcode label formats (masters of type 1101) by name.</summary>
    Private Sub ShowList()
        Dim P_Recordset As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select name From master1 Where MasterType=1101 Order By Name", 1)
        ' The list is cleared first, so repeated calls after a modify do not duplicate names.
        txtFormatName.ListBox1.Items.Clear()
        While P_Recordset.EOF = False
            txtFormatName.ListBox1.Items.Add(P_Recordset.Fields("Name").Value)
            P_Recordset.MoveNext()
        End While
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Close() : Dispose()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        cmdSave_Click(sender, e)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        My.Forms.FrmPrintFromExcel.ShowDialog(Me)
        ' Disposing the default instance after the dialog makes the next My.Forms access build a
        ' fresh form.
        My.Forms.FrmPrintFromExcel.Dispose()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' MasterGroup and MasterType must be set before ShowDialog, so the dialog opens with this
        ' pair (5 and 6 here, 1 and 2 in Button5_Click).
        My.Forms.FrmPrintMasterLabel.MasterGroup = 5
        My.Forms.FrmPrintMasterLabel.MasterType = 6
        My.Forms.FrmPrintMasterLabel.ShowDialog(Me)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        My.Forms.FrmPrintMasterLabel.MasterGroup = 1
        My.Forms.FrmPrintMasterLabel.MasterType = 2
        My.Forms.FrmPrintMasterLabel.ShowDialog(Me)
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        Close() : Dispose()
    End Sub

    Private Sub txtFormatName_Text_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormatName.Text_LostFocus

    End Sub

    Private Sub txtFormatName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormatName.Load

    End Sub

    Private Sub txtFormatName_Text_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFormatName.Text_KeyDown
        ' F3 or Alt+C starts adding a new format, provided the ProcessBOM_Add permission is set.
        If e.KeyCode = Keys.F3 Or (e.KeyCode = Keys.C And e.Alt = True) Then
            If ConfUserControl.MasterDetails.ProcessBOM_Add = False Then Exit Sub
            My.Forms.FrmProcessBOM.Master_F3New = True
            Master_F3 = ""
            My.Forms.FrmAddNew.P_MasterType = 1101
            My.Forms.FrmAddNew.P_InputMode = 1
            My.Forms.FrmAddNew.ShowDialog(Me)
            My.Forms.FrmAddNew.Dispose()
            ' An empty Master_F3 after the dialog means nothing was added, so the list stays as it
            ' is.
            If Master_F3 = "" Then Exit Sub
            Me.txtFormatName.ListBox1.Items.Add(Master_F3)
            Me.txtFormatName.ListBox1.Text = Master_F3
            Me.txtFormatName.TextBox1.Text = Master_F3
            Master_F3 = ""
            Master_AltM = ""
        End If

        ' And binds tighter than Or, so this matches Alt+M or Ctrl+M, both gated by
        ' ProcessBOM_Modify.
        If e.Alt = True And e.KeyCode = Keys.M Or e.Control = True And e.KeyCode = Keys.M Then
            If ConfUserControl.MasterDetails.ProcessBOM_Modify = False Then Exit Sub
            Master_AltM = ""
            YesCancel = False
            My.Forms.FrmAddNew.P_Name = txtFormatName.TextBox1.Text
            My.Forms.FrmAddNew.P_MasterType = 1101
            My.Forms.FrmAddNew.P_InputMode = 2
            My.Forms.FrmAddNew.ShowDialog(Me)
            My.Forms.FrmAddNew.Dispose()
            ' The list is rebuilt only when the dialog returned a new name or set YesCancel.
            If Master_AltM = "" And YesCancel = False Then Exit Sub
            txtFormatName.ListBox1.Items.Clear()
            txtFormatName.TextBox1.Text = ""
            Call ShowList()
            ' When YesCancel is True, the routine exits after the reload and leaves the text box
            ' blank. Otherwise the returned name is selected.
            If YesCancel = True Then Exit Sub
            Me.txtFormatName.ListBox1.Text = Master_AltM
            Me.txtFormatName.TextBox1.Text = Master_AltM
            Master_AltM = ""
        End If
    End Sub

End Class

''' <summary>
''' A pending-voucher picker whose confirm path (Save or F2) copies the Tag of the first checked
''' list item into the shared tempvchcode and sets YesNoClick to 1, while Escape, the close label
''' and Quit set it to 0.
''' </summary>
Public Class FrmPendPackVchList

    Public Vchtype As Long
    Public PartyCode As Long

    ''' <summary>
    ''' Shared, and left unchanged when no item is checked, so it keeps whatever value it held
    ''' before.
    ''' </summary>
    Public Shared tempvchcode As Long

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf FrmPendPackVchList_Load
    End Sub

    Private Sub FrmPendPackVchList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            YesNoClick = 0
            Me.Close()
        ElseIf e.KeyCode = Keys.F2 Then
            YesNoClick = 1
            Call cmdSave_Click(sender, e)
            Me.Close()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim i As Integer
        For i = 0 To ListPendingVch.Items.Count - 1
            If ListPendingVch.Items(i).Checked = True Then
                ' Exit For makes the first checked item win: with items 1 and 3 checked, item 1's
                ' Tag is used.
                tempvchcode = ListPendingVch.Items(i).Tag
                Exit For
            End If
        Next
        YesNoClick = 1
        Me.Close()
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        YesNoClick = 0
        Me.Close()
    End Sub

    Private Sub cmdQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdQuit.Click
        YesNoClick = 0
        Me.Close()
    End Sub
End Class

''' <summary>
''' Windows Forms dialog exposing public party and points fields; the constructor wires load and
''' save handlers, and either close control disposes the form.
''' </summary>
Public Class FrmRedeemPoints
    Public PartyCode As Long
    Public OpngPoints As Double
    Public P_Text As String

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent, which creates cmdSave.
        AddHandler Load, AddressOf FrmRedeemPoints_Load
        AddHandler cmdSave.Click, AddressOf cmdSave_Click
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Dispose()
    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Dispose()
    End Sub

End Class

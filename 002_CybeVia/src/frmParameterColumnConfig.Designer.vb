<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParameterColumnConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents KpBackScreen1 As KPBackScreen
    Friend WithEvents KpListDefault1 As KPListDefault
    Friend WithEvents txtPara5Predine1 As KPListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRowCount As KPTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents KpGridW1 As KPGridW
    Friend WithEvents txtCaption As KPTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents KpGridV1 As KPGridV
    Friend WithEvents KpGridV2 As KPGridV
    Friend WithEvents lblGridWidth As System.Windows.Forms.Label
    Friend WithEvents lblGrd As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOpnGridWith As KPTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOpnGridH As KPTextBox
End Class

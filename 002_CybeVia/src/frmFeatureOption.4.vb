' Closing this options window first reloads the six shared configuration values through C_Config
' loaders, so any changes held in them while the form was open are replaced before it closes.
Imports System.Data.SqlClient
Partial Public Class frmFeatureOption
    Inherits Form

    Private Sub lblClose_Click(sender As Object, e As EventArgs)
        'Reset All Config Data
        ConfAcctVij = C_Config.LoadConfigAccount()
        ConfDefaultInfoVij = C_Config.LoadConfigDefaultInfo()
        ConfGeneralVij = C_Config.LoadConfigGeneral()
        ConfGSTVij = C_Config.LoadConfigGSTInfo()
        ConfTDSTCSVij = C_Config.LoadConfigTDSTCS()
        ConfInventoryVij = C_Config.LoadConfigInventory()

        Me.Hide()
        Me.Close()
    End Sub
    Private Sub lblMinimize_Click(sender As Object, e As EventArgs)
        Me.WindowState = FormWindowState.Minimized
    End Sub
    ''' <summary>
    ''' The Quit button repeats the same six reloads as the close label, so a new configuration
    ''' group must be added to both handlers to keep them in step.
    ''' </summary>
    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        'Reset All Config Data
        ConfAcctVij = C_Config.LoadConfigAccount()
        ConfDefaultInfoVij = C_Config.LoadConfigDefaultInfo()
        ConfGeneralVij = C_Config.LoadConfigGeneral()
        ConfGSTVij = C_Config.LoadConfigGSTInfo()
        ConfTDSTCSVij = C_Config.LoadConfigTDSTCS()
        ConfInventoryVij = C_Config.LoadConfigInventory()
        Me.Close()
    End Sub

    Private Sub Label31_Click(sender As Object, e As EventArgs)

    End Sub
End Class

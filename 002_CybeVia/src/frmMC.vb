' Partial form that builds its controls after base construction and holds mode flags, control
' arrays, a numeric code starting at zero, and two configuration structures.
Partial Public Class frmMC

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

    Public Master_F3New As Boolean
    Public Master_Duplicate As Boolean
    Dim TB() As KPTextBox
    Dim LB() As Label
    Dim LM() As KPListBox
    Public ModMasterCode As Long = 0

    Private ConfigInv As MasterStuctures.udtConfigInventory
    Private ConfigMisc As MasterStuctures.udtConfigMisc


End Class

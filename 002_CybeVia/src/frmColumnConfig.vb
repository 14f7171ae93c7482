' Declares the fields of a Windows Forms form: a tab control with three pages, six KPGridV grids,
' six KPTextBox fields whose names pair opening, in and out with width and height, four
' KPListDefault lists, nine buttons, labels and a KPBackScreen. Beside the controls it keeps a
' public GrdType string, three configuration records typed from MasterStuctures, and a font size
' and font name. Every control field is Friend and WithEvents, so code in the same assembly can
' reach it, and handlers declared with Handles follow whatever instance the field holds. The
' DesignerGenerated attribute marks the class for the Windows Forms Designer.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmColumnConfig
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend WithEvents KpBackScreen1 As KPBackScreen
    ''' <summary>
    ''' Because this and the other WithEvents fields rebind their Handles clauses on assignment,
    ''' storing a new control instance in one moves its handlers to the new object and detaches them
    ''' from the old one.
    ''' </summary>
    Friend WithEvents KpGridV1 As KPGridV
    Friend WithEvents KpGridV2 As KPGridV
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblGrd As System.Windows.Forms.Label
    Friend WithEvents lblGridWidth As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdQuit As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents KpGridV3 As KPGridV
    Friend WithEvents KpGridV4 As KPGridV
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblGrd1 As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents KpGridV5 As KPGridV
    Friend WithEvents KpGridV6 As KPGridV
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblGrd2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtOpnGridWith As CybeVia.KPTextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtInGridWith As CybeVia.KPTextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtOutGridWith As CybeVia.KPTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtOpnGridH As CybeVia.KPTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtInGridH As CybeVia.KPTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtOutGridH As CybeVia.KPTextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtGridSize As CybeVia.KPListDefault
    Friend WithEvents KpListDefault2 As CybeVia.KPListDefault
    Friend WithEvents txtGridType As CybeVia.KPListDefault
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault

#Region "Declarations"

    ''' <summary>
    ''' Unlike the other declarations this is Public, so code outside the form can read or set it;
    ''' it holds Nothing until assigned.
    ''' </summary>
    Public GrdType As String

    Private ConfigMisc As MasterStuctures.udtConfigMisc
    Private ConfInventory As MasterStuctures.udtConfigInventory
    Private ConfigMisc3 As MasterStuctures.udtConfigMisc3
    ''' <summary>
    ''' Left unassigned, fontSize is 0 and fontType is Nothing, the language defaults for Single and
    ''' String fields.
    ''' </summary>
    Private fontSize As Single
    Private fontType As String

#End Region

End Class

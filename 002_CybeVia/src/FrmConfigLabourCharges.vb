' A Windows Forms dialog for configuring labour charges across six tabs. It declares the tab-3 to
' tab-6 input controls, six ListViews (one per tab), working flags, and the column-index layout of
' each ListView, where the display columns come first and the code columns last. The constructor
' builds the controls, and Dispose releases the owned component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmConfigLabourCharges
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if releasing the component container
        ' throws.
        Try
            ' Owned components are released only on explicit disposal (disposing True); the
            ' container may also be Nothing if no component was ever added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Container for non-visual components owned by the form, released in Dispose above.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Tab 3 inputs are an item, a process, a price and an applicable-on choice, in the same order
    ''' as the later Tab3List columns.
    ''' </summary>
    Friend WithEvents txtTab3Item As CybeVia.KPListBox
    Friend WithEvents txtTab3Process As CybeVia.KPListBox
    Friend WithEvents txtTab3Price As CybeVia.KPTextBox
    Friend WithEvents txtTab3ApplicableOn As CybeVia.KPListDefault
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents cmdTab3Down As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' Tab 4 repeats the tab-3 inputs with an item group in place of an item.
    ''' </summary>
    Friend WithEvents txtTab4ItemGrp As CybeVia.KPListBox
    Friend WithEvents txtTab4Process As CybeVia.KPListBox
    Friend WithEvents txtTab4Price As CybeVia.KPTextBox
    Friend WithEvents txtTab4ApplicableOn As CybeVia.KPListDefault
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdTab4Down As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    ''' <summary>
    ''' Tab 5 takes a worker, a process and a price but no applicable-on value, matching the GrdTab5
    ''' columns, which have no AppliedOn index.
    ''' </summary>
    Friend WithEvents cmdTab5Down As System.Windows.Forms.Button
    Friend WithEvents txtTab5Worker As CybeVia.KPListBox
    Friend WithEvents txtTab5Process As CybeVia.KPListBox
    Friend WithEvents txtTab5Price As CybeVia.KPTextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmdTab6Down As System.Windows.Forms.Button
    ''' <summary>
    ''' Tab 6 repeats tab 5 with a worker group in place of a worker.
    ''' </summary>
    Friend WithEvents txtTab6WorkerGrp As CybeVia.KPListBox
    Friend WithEvents txtTab6Process As CybeVia.KPListBox
    Friend WithEvents txtTab6Price As CybeVia.KPTextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    ''' <summary>
    ''' One ListView per tab; each is read through the matching GrdTabN column indexes below.
    ''' </summary>
    Friend WithEvents Tab1List As System.Windows.Forms.ListView
    Friend WithEvents Tab2List As System.Windows.Forms.ListView
    Friend WithEvents Tab3List As System.Windows.Forms.ListView
    Friend WithEvents Tab4List As System.Windows.Forms.ListView
    Friend WithEvents Tab5List As System.Windows.Forms.ListView
    Friend WithEvents Tab6List As System.Windows.Forms.ListView

    Dim ConfigMisc As MasterStuctures.udtConfigMisc
    Public tmpVchtype As Integer
    Private tmpCheckValidate As Boolean

    ''' <summary>
    ''' A class-level Dim is Private; both flags start False until the form sets them.
    ''' </summary>
    Dim FirstTime_Keypress As Boolean
    Private firsttimeActive As Boolean


    'List View
    Private GrdTab1_Date As Integer = 0
    ''' <summary>
    ''' Tab1List layout: the display columns are indexes 0 to 5 and the tab number and codes are 6
    ''' to 9. ColumnCount 10 is one past the last index, so a row needs 10 subitems.
    ''' </summary>
    Private GrdTab1_ProcessName As Integer = 1
    Private GrdTab1_WorkerName As Integer = 2
    Private GrdTab1_ItemName As Integer = 3
    Private GrdTab1_Price As Integer = 4
    Private GrdTab1_AppliedOn As Integer = 5
    Private GrdTab1_TabNo As Integer = 6
    Private GrdTab1_WorkerCode As Integer = 7
    Private GrdTab1_ItemCode As Integer = 8
    Private GrdTab1_ProcessCode As Integer = 9
    Private GrdTab1_ColumnCount As Integer = 10

    ''' <summary>
    ''' Tab2List matches Tab1List except that index 3 holds the item group name, while the code
    ''' still sits at index 8.
    ''' </summary>
    Private GrdTab2_Date As Integer = 0
    Private GrdTab2_ProcessName As Integer = 1
    Private GrdTab2_WorkerName As Integer = 2
    Private GrdTab2_ItemGrpName As Integer = 3
    Private GrdTab2_Price As Integer = 4
    Private GrdTab2_AppliedOn As Integer = 5
    Private GrdTab2_TabNo As Integer = 6
    Private GrdTab2_WorkerCode As Integer = 7
    Private GrdTab2_ItemCode As Integer = 8
    Private GrdTab2_ProcessCode As Integer = 9
    Private GrdTab2_ColumnCount As Integer = 10

    ''' <summary>
    ''' Tab3List puts the item before the process and has no worker columns, so it has indexes 0 to
    ''' 7 and a count of 8.
    ''' </summary>
    Private GrdTab3_Date As Integer = 0
    Private GrdTab3_ItemName As Integer = 1
    Private GrdTab3_ProcessName As Integer = 2
    Private GrdTab3_Price As Integer = 3
    Private GrdTab3_AppliedOn As Integer = 4
    Private GrdTab3_TabNo As Integer = 5
    Private GrdTab3_ItemCode As Integer = 6
    Private GrdTab3_ProcessCode As Integer = 7
    Private GrdTab3_ColumnCount As Integer = 8


    ''' <summary>
    ''' Tab4List mirrors Tab3List with the item group name at index 1.
    ''' </summary>
    Private GrdTab4_Date As Integer = 0
    Private GrdTab4_ItemGrpName As Integer = 1
    Private GrdTab4_ProcessName As Integer = 2
    Private GrdTab4_Price As Integer = 3
    Private GrdTab4_AppliedOn As Integer = 4
    Private GrdTab4_TabNo As Integer = 5
    Private GrdTab4_ItemCode As Integer = 6
    Private GrdTab4_ProcessCode As Integer = 7
    Private GrdTab4_ColumnCount As Integer = 8

    ''' <summary>
    ''' With no AppliedOn column, TabNo moves up to 4 and the two codes take 5 and 6, giving a count
    ''' of 7.
    ''' </summary>
    Private GrdTab5_Date As Integer = 0
    Private GrdTab5_WorkerName As Integer = 1
    Private GrdTab5_ProcessName As Integer = 2
    Private GrdTab5_Price As Integer = 3
    Private GrdTab5_TabNo As Integer = 4
    Private GrdTab5_WorkerCode As Integer = 5
    Private GrdTab5_ProcessCode As Integer = 6
    Private GrdTab5_ColumnCount As Integer = 7

    ''' <summary>
    ''' Tab6List mirrors Tab5List, with the worker group name at 1 and its code at 5.
    ''' </summary>
    Private GrdTab6_Date As Integer = 0
    Private GrdTab6_WorkerGrpName As Integer = 1
    Private GrdTab6_ProcessName As Integer = 2
    Private GrdTab6_Price As Integer = 3
    Private GrdTab6_TabNo As Integer = 4
    Private GrdTab6_WorkerGrpCode As Integer = 5
    Private GrdTab6_ProcessCode As Integer = 6
    Private GrdTab6_ColumnCount As Integer = 7

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent assigns them, so that
    ''' call must come first.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

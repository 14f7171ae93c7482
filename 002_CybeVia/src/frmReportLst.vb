' Declares the child controls and state fields of the report list form, a partial Windows Forms
' class marked as designer generated. Each control is a Friend WithEvents field, so code in the
' same assembly can reach it and handlers can attach to it through Handles clauses. The other
' fields hold configuration records, filter and footer arrays, row and column counters, and flags.
' All of them start at their language defaults (False, zero or Nothing) until something assigns
' them. Several are Public, so any code holding a form instance can read or set them.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports Microsoft.VisualBasic.PowerPacks
Imports AxWBCXCLib
Imports System.Threading
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReportLst
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Designer container field. It is Nothing until some code assigns it, so any disposal of it
    ''' has to check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because of WithEvents, assigning a new control to one of these fields moves handlers bound
    ''' by Handles from the old instance to the new one. Setting a field to Nothing silently unhooks
    ''' them.
    ''' </summary>
    Friend WithEvents KpTextBox3 As CybeVia.KPTextBox
    Friend WithEvents Lbl_Footer3 As System.Windows.Forms.Label
    Friend WithEvents KpListDefault1 As CybeVia.KPListDefault
    Friend WithEvents KpListDefault7 As CybeVia.KPListDefault
    Friend WithEvents KpListDefault3 As CybeVia.KPListDefault
    Friend WithEvents KpTextBox2 As CybeVia.KPTextBox
    Friend WithEvents KpListDefault6 As CybeVia.KPListDefault
    Friend WithEvents KpListDefault5 As CybeVia.KPListDefault
    Friend WithEvents KpListDefault4 As CybeVia.KPListDefault
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblOp As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents KpTextBox1 As CybeVia.KPTextBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents Lbl_Footer1 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Header4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Header2 As System.Windows.Forms.Label
    Friend WithEvents GrpFilterOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GrpSummarize As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GrpSearchOptions As System.Windows.Forms.GroupBox
    Friend WithEvents Btn_Quit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents KpListDefault2 As CybeVia.KPListDefault
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Footer4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Footer2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Header5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Header3 As System.Windows.Forms.Label
    ''' <summary>
    ''' Forty separate label fields, declared from Lbl_Totals40 down to Lbl_Totals1. Code that
    ''' updates all of them has to name each field individually, since they are not held in an
    ''' array.
    ''' </summary>
    Friend WithEvents Lbl_Totals40 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals39 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals38 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals37 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals36 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals35 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals34 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals33 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals32 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals31 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals30 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals29 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals28 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals27 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals26 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals25 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals24 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals23 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals22 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals21 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals20 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals19 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals18 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals17 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals16 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals15 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals14 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals13 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals12 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals11 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals10 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals9 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals8 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals7 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals6 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals5 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals4 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals3 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals2 As System.Windows.Forms.Label
    Friend WithEvents Lbl_Totals1 As System.Windows.Forms.Label
    Friend WithEvents KpBackScreen1 As CybeVia.KPBackScreen
    Friend WithEvents ListFilter As System.Windows.Forms.ListView
    Friend WithEvents MastList As System.Windows.Forms.ListView
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents lblProcesing As System.Windows.Forms.Label
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents lblFormula As System.Windows.Forms.Label
    Friend WithEvents lblF As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents GrpExportExcel As System.Windows.Forms.GroupBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    ''' <summary>
    ''' Declared with the bare type name, unlike the CybeVia-qualified list fields, so it resolves
    ''' through the project's namespaces and imports.
    ''' </summary>
    Friend WithEvents KpListDefault9 As KPListDefault
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents approvecheck As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread. Its handler can therefore touch the
    ''' controls above directly, but a long-running handler freezes the window.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents checkRefreshed As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Public Boolean fields start False, and any code with a form reference may change them.
    ''' </summary>
    Public QCINOUT_Type As Boolean
    Public tmpentercnt As Boolean
    ''' <summary>
    ''' A private image list separate from the ImageList1 control field. They are distinct
    ''' references, so assigning one does not affect the other.
    ''' </summary>
    Private ImgList As System.Windows.Forms.ImageList
    Private ConfInv2 As MasterStuctures.udtConfigInventory
    Private ConfAcct As MasterStuctures.udtConfigAccount
    Private ConfMisc As MasterStuctures.udtConfigMisc
    Private ConfMisc3 As MasterStuctures.udtConfigMisc3

    Private P_ColumnAdded As Boolean
    ''' <summary>
    ''' Two fields share one declaration. MaxMultiFilter starts at 0, and MultiFilterFormula starts
    ''' as Nothing, so calling string methods on it before assignment throws.
    ''' </summary>
    Private MaxMultiFilter As Integer, MultiFilterFormula As String

    Private prg As Integer
    ''' <summary>
    ''' Declared without a size, so the array is Nothing until ReDim or an assignment. Indexing it
    ''' or reading Length before then throws NullReferenceException.
    ''' </summary>
    Public SelectedMaster() As String
    ''' <summary>
    ''' Starts empty, so a caller can Add its filters (the history buttons add the code). Being an
    ''' untyped ArrayList, its items come back as Object and need a cast on read.
    ''' </summary>
    Public ReportFilters As New System.Collections.ArrayList
    Public tempvar121 As Boolean
    Public tempcode As Integer
    Public NewMasterType As String
    Public NewNameAliasPrint As String
    ''' <summary>
    ''' Like SelectedMaster, these three arrays are Nothing until sized. Their lengths are
    ''' independent, so code pairing entries across them must size them together.
    ''' </summary>
    Public Throw_Total_Footer() As String
    Public Throw_Total_FooterFilter() As String
    Public ShowSubTtl() As Boolean

    ''' <summary>
    ''' Auto-implemented property with a hidden backing field, unlike the plain public fields around
    ''' it, so data binding and reflection see it as a property. It starts False.
    ''' </summary>
    Public Property Scrollable As Boolean

    Public FirstTimeActivate As Boolean

    ''' <summary>
    ''' These Integers all start at 0, so a stored 0 cannot be told apart from a value never
    ''' recorded.
    ''' </summary>
    Private DefaultLstHeight As Integer, DefaultLabelTotals As Integer
    Private DefaultLabelFtr1 As Integer, DefaultLabelFtr2 As Integer, DefaultLabelFtr3 As Integer, DefaultLabelFtr4 As Integer
    ''' <summary>
    ''' lastcol starts at 0 and lastsort at Nothing, so any comparison against lastsort must allow
    ''' for Nothing.
    ''' </summary>
    Private lastcol As Integer, lastsort As String

    ''' <summary>
    ''' Declared Long (64-bit). Assigning it to an Integer narrows the value and overflows above
    ''' 2,147,483,647.
    ''' </summary>
    Public tmpvchcode As Long

    Private ReportId As String

    ''' <summary>
    ''' These Long counters all start at 0. Integer division (\) by totalRows or totalColumn before
    ''' they are set throws DivideByZeroException, while / yields Infinity or NaN instead.
    ''' </summary>
    Private totalRows As Long
    Private totalentry As Long
    Private Currententry As Long
    Private totalColumn As Long
    Private currentRow As Long
    ''' <summary>
    ''' tempFontSize is a Long, whereas System.Drawing font sizes are Single, so building a Font
    ''' from it converts implicitly. Its starting value of 0 is rejected by the Font constructor
    ''' with an ArgumentException.
    ''' </summary>
    Private tempFontStyle As String
    Private tempFontSize As Long

    Private focusReport As Integer
    ''' <summary>
    ''' Public flag starting False, readable and settable by any code holding the form.
    ''' </summary>
    Public ReportReload As Boolean

End Class

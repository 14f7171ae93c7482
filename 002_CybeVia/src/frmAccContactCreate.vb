' Declares the controls and form-level state of a Windows Form: twenty each of list, text, label
' and date controls, plus one more list control. The arrays and counters below have no methods
' acting on them here. The numbered controls can be gathered into those arrays for indexed access.
' The counters then act as running position and index values.
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAccContactCreate
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblBottom As Label
    Friend WithEvents PictureBottom As PictureBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblClose As Label
    Friend WithEvents lblp As PictureBox
    Friend WithEvents ListBox2 As ListBox
    ''' <summary>
    ''' Declaration order here is out of numeric sequence and has no effect on layout or tab order.
    ''' WithEvents lets methods declared with Handles on these fields receive their events.
    ''' Assigning a new control to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents LM11 As KPListBox
    Friend WithEvents LM12 As KPListBox
    Friend WithEvents LM13 As KPListBox
    Friend WithEvents LM14 As KPListBox
    Friend WithEvents LM15 As KPListBox
    Friend WithEvents LM16 As KPListBox
    Friend WithEvents LM17 As KPListBox
    Friend WithEvents LM18 As KPListBox
    Friend WithEvents LM19 As KPListBox
    Friend WithEvents LM20 As KPListBox
    Friend WithEvents LM1 As KPListBox
    Friend WithEvents LM10 As KPListBox
    Friend WithEvents LM9 As KPListBox
    Friend WithEvents LM8 As KPListBox
    Friend WithEvents LM7 As KPListBox
    Friend WithEvents LM6 As KPListBox
    Friend WithEvents LM5 As KPListBox
    Friend WithEvents LM4 As KPListBox
    Friend WithEvents LM3 As KPListBox
    Friend WithEvents LM2 As KPListBox
    ''' <summary>
    ''' The twenty OT text controls are declared out of numeric order, like the list controls above.
    ''' </summary>
    Friend WithEvents OT18 As KPTextBox
    Friend WithEvents OT19 As KPTextBox
    Friend WithEvents OT20 As KPTextBox
    Friend WithEvents OT16 As KPTextBox
    Friend WithEvents OT17 As KPTextBox
    Friend WithEvents OT13 As KPTextBox
    Friend WithEvents OT14 As KPTextBox
    Friend WithEvents OT15 As KPTextBox
    Friend WithEvents OT7 As KPTextBox
    Friend WithEvents OT8 As KPTextBox
    Friend WithEvents OT9 As KPTextBox
    Friend WithEvents OT10 As KPTextBox
    Friend WithEvents OT11 As KPTextBox
    Friend WithEvents OT12 As KPTextBox
    Friend WithEvents OT4 As KPTextBox
    Friend WithEvents OT5 As KPTextBox
    Friend WithEvents OT6 As KPTextBox
    Friend WithEvents OT3 As KPTextBox
    Friend WithEvents OT2 As KPTextBox
    Friend WithEvents OT1 As KPTextBox
    Friend WithEvents cmdSave As Button
    ''' <summary>
    ''' LB1 to LB20 give twenty plain labels, matching the twenty numbered list, text and date
    ''' controls.
    ''' </summary>
    Friend WithEvents LB10 As Label
    Friend WithEvents LB20 As Label
    Friend WithEvents LB19 As Label
    Friend WithEvents LB18 As Label
    Friend WithEvents LB17 As Label
    Friend WithEvents LB16 As Label
    Friend WithEvents LB15 As Label
    Friend WithEvents LB14 As Label
    Friend WithEvents LB13 As Label
    Friend WithEvents LB12 As Label
    Friend WithEvents LB11 As Label
    Friend WithEvents LB9 As Label
    Friend WithEvents LB8 As Label
    Friend WithEvents LB7 As Label
    Friend WithEvents LB6 As Label
    Friend WithEvents LB5 As Label
    Friend WithEvents LB4 As Label
    Friend WithEvents LB3 As Label
    Friend WithEvents LB2 As Label
    Friend WithEvents LB1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtSearchKey As KPListBox
    ''' <summary>
    ''' DT1 to DT20 are declared in numeric order, unlike the LM, OT and LB groups.
    ''' </summary>
    Friend WithEvents DT1 As KPDate
    Friend WithEvents DT2 As KPDate
    Friend WithEvents DT3 As KPDate
    Friend WithEvents DT4 As KPDate
    Friend WithEvents DT5 As KPDate
    Friend WithEvents DT6 As KPDate
    Friend WithEvents DT7 As KPDate
    Friend WithEvents DT8 As KPDate
    Friend WithEvents DT9 As KPDate
    Friend WithEvents DT10 As KPDate
    Friend WithEvents DT11 As KPDate
    Friend WithEvents DT12 As KPDate
    Friend WithEvents DT13 As KPDate
    Friend WithEvents DT14 As KPDate
    Friend WithEvents DT15 As KPDate
    Friend WithEvents DT16 As KPDate
    Friend WithEvents DT17 As KPDate
    Friend WithEvents DT18 As KPDate
    Friend WithEvents DT19 As KPDate
    Friend WithEvents DT20 As KPDate

    ''' <summary>
    ''' Public fields can be set by other code on the form instance, for example before it is shown.
    ''' </summary>
    Public tmpVchDate As String
    Public VchSer As GALRAZO.ConfigurationInfo.udtVoucherSeriesConfig
    ''' <summary>
    ''' These arrays have no bounds, so each is Nothing until code sizes it with ReDim or assigns
    ''' it. Indexing one before that throws a NullReferenceException.
    ''' </summary>
    Dim TB() As KPTextBox
    Dim LD() As KPListDefault
    Dim LM() As KPListBox
    Dim LB() As Label
    Dim DT() As KPDate
    Public ReportID As String
    ''' <summary>
    ''' Integer fields start at 0 for every new instance of the form.
    ''' </summary>
    Dim tmpLocationTop As Integer
    Dim tmpLabelMaxLength As Integer
    Dim tmpTxtID As Integer
    Dim tmpListDefID As Integer
    Dim tmpListMasID As Integer
    ''' <summary>
    ''' With no As clause this field is typed Object, so it starts as Nothing rather than 0. It
    ''' compiles only under Option Strict Off, where arithmetic on it is late-bound.
    ''' </summary>
    Dim tmpTabIndex
    Dim tmplblWidthMax As Integer

End Class

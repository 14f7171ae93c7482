''' <summary>
''' Filter of "Update Transport Details": fills frmUpdateTrportDetail.tempReportFilter in the slots that form
''' reads (0 region, 1 All/One/Group, 2 group, 3 account, 4 voucher type, 5 series, 6 "Date Wise" or not,
''' 7-8 dates dd-MM-yyyy, 9-10 voucher numbers) and opens it. Esc quits.
''' </summary>
Public Class frmUpdTrportDtailFilter
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Built in code by the constructor, not by a designer.
    ''' </summary>
    Private cboRegion, cboAccMode, cboGroup, cboAccount, cboVchType, cboSeries, cboRange As ComboBox
    Private dtFrom, dtTo As DateTimePicker
    Private txtNoFrom, txtNoTo As TextBox
    Private WithEvents cmdOk, cmdQuit As Button

    Public Sub New()
        Text = "Update Transport Details" : KeyPreview = True
        StartPosition = FormStartPosition.CenterScreen : ClientSize = New Size(420, 370)
        Dim y As Integer = 12
        ' The lambda shares y with the constructor, so each row sits 30 pixels below the last.
        ' Eleven rows take y from 12 to 342, which puts the buttons at 347 inside the 370-pixel
        ' client height.
        Dim Row = Function(caption As String, c As Control) As Control
                      Controls.Add(New Label With {.Text = caption, .Left = 12, .Top = y + 3, .Width = 130})
                      c.Left = 150 : c.Top = y : c.Width = 250 : Controls.Add(c) : y += 30
                      Return c
                  End Function
        cboVchType = Row("Voucher Type", Combo("Sales", "Purchase", "Sales Return", "Purchase Return"))
        cboSeries = Row("Series", Combo())
        cboRegion = Row("Region", Combo("All", "Local", "Central"))
        cboAccMode = Row("Account", Combo("All", "One", "Group"))
        ' Group and account names are read once here; masters added while the form is open do not
        ' appear.
        cboGroup = Row("Account Group", Combo(Names(1)))
        cboAccount = Row("Account Name", Combo(Names(2)))
        cboRange = Row("Range", Combo("Date Wise", "Voucher No. Wise"))
        dtFrom = Row("From Date", New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "dd-MM-yyyy"})
        dtTo = Row("To Date", New DateTimePicker With {.Format = DateTimePickerFormat.Custom, .CustomFormat = "dd-MM-yyyy"})
        txtNoFrom = Row("From Vch. No.", New TextBox)
        txtNoTo = Row("To Vch. No.", New TextBox)
        cmdOk = New Button With {.Text = "OK", .Left = 230, .Top = y + 5}
        cmdQuit = New Button With {.Text = "Quit", .Left = 320, .Top = y + 5}
        Controls.Add(cmdOk) : Controls.Add(cmdQuit)
        ' Enter runs OK and Esc runs Quit through these form properties.
        AcceptButton = cmdOk : CancelButton = cmdQuit
        ' Handlers are attached before the indexes are set on the next line. Selecting item 0 then
        ' fires LoadSeries and ShowChoices, which fill the series list and enable the right fields
        ' from the start.
        AddHandler cboVchType.SelectedIndexChanged, AddressOf LoadSeries
        AddHandler cboAccMode.SelectedIndexChanged, AddressOf ShowChoices
        AddHandler cboRange.SelectedIndexChanged, AddressOf ShowChoices
        cboVchType.SelectedIndex = 0 : cboRegion.SelectedIndex = 0 : cboAccMode.SelectedIndex = 0 : cboRange.SelectedIndex = 0
    End Sub

    Private Shared Function Combo(ParamArray Items() As String) As ComboBox
        ' DropDownList keeps Text to one of the items, or empty while nothing is selected.
        Dim c As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        c.Items.AddRange(Items)
        Return c
    End Function

    ' Names of the masters of one type (1 account groups, 2 accounts, 21 series with V1 = voucher type).
    Private Shared Function Names(MasterType As Integer, Optional VchType As Integer = -1) As String()
        Dim l As New List(Of String)
        ' VchType is passed twice for the two placeholders. The default -1 drops the V1 test, so
        ' only the series query filters on voucher type.
        Dim rs As ADODB.Recordset = KP_Query("select Name from Master1 where MasterType = ? and (? = -1 or V1 = ?) order by Name", 1, MasterType, VchType, VchType)
        Do While Not rs.EOF
            l.Add(CStr(rs.Fields("Name").Value & ""))
            rs.MoveNext()
        Loop
        Return l.ToArray()
    End Function

    Private Sub LoadSeries(sender As Object, e As EventArgs)
        cboSeries.Items.Clear()
        cboSeries.Items.Add("--All Series--")
        ' The array is indexed by the combo's item order: Sales 9, Purchase 2, Sales Return 3,
        ' Purchase Return 10. Reordering the combo items needs the same change here.
        cboSeries.Items.AddRange(Names(21, New Integer() {9, 2, 3, 10}(cboVchType.SelectedIndex)))
        ' Each change of voucher type goes back to "--All Series--".
        cboSeries.SelectedIndex = 0
    End Sub

    Private Sub ShowChoices(sender As Object, e As EventArgs)
        cboGroup.Enabled = cboAccMode.Text = "Group"
        cboAccount.Enabled = cboAccMode.Text = "One"
        ' Dates and voucher numbers are exclusive: exactly one pair is enabled, following the
        ' Range choice.
        dtFrom.Enabled = cboRange.Text = "Date Wise" : dtTo.Enabled = dtFrom.Enabled
        txtNoFrom.Enabled = Not dtFrom.Enabled : txtNoTo.Enabled = txtNoFrom.Enabled
    End Sub

    Private Sub cmdOk_Click(sender As Object, e As EventArgs) Handles cmdOk.Click
        ' Only the Group and One modes need a selection; "All" passes with both lists empty.
        If (cboAccMode.Text = "Group" AndAlso cboGroup.Text = "") OrElse (cboAccMode.Text = "One" AndAlso cboAccount.Text = "") Then
            MsgBox("Select the " & If(cboAccMode.Text = "One", "account.", "account group."), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Dim frm As New frmUpdateTrportDetail
        ' Every slot is filled whatever the mode, including dates under "Voucher No. Wise", so the
        ' reading form must go by slot 6 to know which pair applies.
        Dim f() As String = {cboRegion.Text, cboAccMode.Text, cboGroup.Text, cboAccount.Text, cboVchType.Text, cboSeries.Text,
                             cboRange.Text, dtFrom.Value.ToString("dd-MM-yyyy"), dtTo.Value.ToString("dd-MM-yyyy"), txtNoFrom.Text, txtNoTo.Text}
        ' CopyTo fills tempReportFilter from index 0 and throws if it has fewer than eleven slots.
        f.CopyTo(frm.tempReportFilter, 0)
        ' Modal: the filter stays open underneath and is disposed of once the report form closes.
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    Private Sub cmdQuit_Click(sender As Object, e As EventArgs) Handles cmdQuit.Click
        Close()
    End Sub
End Class

''' <summary>
''' Sets up a full-width holiday configuration screen. On load it sizes and colours the form and its
''' backdrop control. It fills two day-of-week lists with identical choices and prepares a
''' two-column date and description grid with numbered rows.
''' </summary>
Public Class frmConfigListofHoliday

    Private Sub KpListDefault1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListDefault1.Load

    End Sub

    Private Sub frmConfigListofHoliday_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' The backdrop control is handed this form before any of the layout and colour settings
        ' below are applied.
        KpBackScreen1.frm = Me
        ' The height leaves room above and below the form: on a 768-pixel screen the form is 656
        ' pixels tall, starting at y = 22.
        Me.Height = CompInfo.ScreenHeight - 112
        Me.Width = CompInfo.ScreenWidth
        Me.Left = 0
        Me.Top = 22
        KpBackScreen1.Left = 0
        KpBackScreen1.Top = 0
        KpBackScreen1.TopGrpBox.BackColor = System.Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.BottomGrp.BackColor = System.Drawing.Color.FromArgb(64, 128, 200)
        KpBackScreen1.LeftGrpBox.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        KpBackScreen1.BackGroundScreen.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        Me.BackColor = System.Drawing.Color.FromArgb(235, 235, 250)
        KpBackScreen1.lblTitle.Text = "List Of Holidays"

        KpListDefault1.Focus()

        ' "<<-None->>" sits at index 0, so Sunday lands at index 1 and Saturday at index 7.
        KpListDefault1.ListBox1.Items.Add("<<-None->>")
        KpListDefault1.ListBox1.Items.Add("Sunday")
        KpListDefault1.ListBox1.Items.Add("Monday")
        KpListDefault1.ListBox1.Items.Add("Tuesday")
        KpListDefault1.ListBox1.Items.Add("Wednesday")
        KpListDefault1.ListBox1.Items.Add("Thursday")
        KpListDefault1.ListBox1.Items.Add("Friday")
        KpListDefault1.ListBox1.Items.Add("Saturday")

        ' The second list gets the same entries in the same order, so both lists share the same
        ' index-to-day mapping.
        KpListDefault2.ListBox1.Items.Add("<<-None->>")
        KpListDefault2.ListBox1.Items.Add("Sunday")
        KpListDefault2.ListBox1.Items.Add("Monday")
        KpListDefault2.ListBox1.Items.Add("Tuesday")
        KpListDefault2.ListBox1.Items.Add("Wednesday")
        KpListDefault2.ListBox1.Items.Add("Thursday")
        KpListDefault2.ListBox1.Items.Add("Friday")
        KpListDefault2.ListBox1.Items.Add("Saturday")

        KpGridView1.Grid.ColumnCount = 2
        ' The grid has a fixed 99 rows, and each row is numbered in its header further down.
        KpGridView1.Grid.RowCount = 99

        KpGridView1.Grid.Columns(0).Name = "Date"
        KpGridView1.Grid.Columns(0).Width = 100
        ' Grd_Nature is indexed by column position, so entry 0 applies to the Date column.
        KpGridView1.Grd_Nature(0) = Enum_Grd_Nature.TextNumDate

        KpGridView1.Grid.Columns(1).Name = "Description"
        KpGridView1.Grid.Columns(1).Width = 270
        KpGridView1.Grd_Nature(1) = Enum_Grd_Nature.TextMaster

        For Each row As DataGridViewRow In Me.KpGridView1.Grid.Rows
            ' Row.Index starts at zero, so the headers read 1 through 99.
            row.HeaderCell.Value = String.Format("{0}", row.Index + 1)
        Next

    End Sub

    Private Sub KpGridV1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpTextBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub KpGridV1_RowColEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    End Sub

    Private Sub KpGridV1_RowColEnter2(ByVal sender As System.Object)

    End Sub
End Class

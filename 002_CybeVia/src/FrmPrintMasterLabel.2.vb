Partial Public Class FrmPrintMasterLabel
    ''' <summary>The group picker shows only for "Group of ...", the single picker only for "One ...".</summary>
    Private Sub SetControls()
        Label4.Visible = RadioButton2.Checked : txtGroup.Visible = RadioButton2.Checked
        Label5.Visible = RadioButton3.Checked : txtSelected.Visible = RadioButton3.Checked
    End Sub
End Class

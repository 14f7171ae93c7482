Partial Public Class frmStandardPrintDesign

    ''' <summary>Set Default: the default header, footer and fonts together, as a new format gets them.</summary>
    Private Sub BtnDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDefault.Click
        CmdDefHeader_Click(sender, e)
        CmdDefFooter_Click(sender, e)
        UpdateDefaultFont()
    End Sub
End Class

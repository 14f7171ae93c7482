Partial Public Class frmStandardPrintDesign

    ''' <summary>
    ''' Each header line holds as many characters as fit one printed line at the font size its
    ''' font group (1-8, as the font buttons open them) has in StandardPrintSetting.
    ''' </summary>
    Private Sub getTexMaxLength()
        Dim Rs As ADODB.Recordset = ReadStdPrintSetting(ModMasterCode, 1)
        If Rs.EOF Then Exit Sub
        Dim Boxes() As KPTextBox = {txtTopLeftCaption, txtCompanyName, txtAdd1, txtAdd2, txtMobile, txtStaturaryDetails, txtCompanyDes1, txtCompanyDes2}
        For N As Integer = 1 To 8
            Boxes(N - 1).TextMaxLength = GetTextSize(CStr(CInt(Val(Rs.Fields("V" & N).Value & ""))))
        Next
    End Sub

    ''' <summary>Set Default Fonts for this format, then the line lengths that follow from them.</summary>
    Private Sub UpdateDefaultFont()
        SetDefaultPrintFonts(ModMasterCode)
        getTexMaxLength()
    End Sub

    ''' <summary>Column widths are typed in only for "Self Configured"; "Automatic" leaves them to the print.</summary>
    Private Sub CheckBoxChanged()
        EnablePrintColumnWidths(Me, Not RadioButton1.Checked)
        CalculateWidth()
    End Sub

    ''' <summary>Stores the setting on screen and previews this format on the latest saved voucher of its type.</summary>
    Private Sub cmdPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPreview.Click
        SaveConfigPrint()
        PreviewPrintFormat(Me, ModMasterCode, MasterType, tmpVchType)
    End Sub
End Class

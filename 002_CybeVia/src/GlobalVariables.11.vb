' Shared helpers of the label/cheque printing forms.
Partial Module GlobalVariables
    ''' <summary>
    ''' One piece of a composite barcode: P_Text fitted to P_Width characters (0 keeps it whole),
    ''' placed Left, Right or Centre and filled with P_Pad (a space when empty).
    ''' </summary>
    Public Function FitCompositePiece(ByVal P_Text As String, ByVal P_Width As Integer, ByVal P_Align As String, ByVal P_Pad As String) As String
        If P_Width <= 0 Then Return P_Text
        Dim Pad As Char = If(P_Pad = "", " "c, P_Pad.Chars(0))
        Dim Txt As String = P_Text.Substring(0, Math.Min(P_Text.Length, P_Width))
        Select Case P_Align
            Case "Right" : Return Txt.PadLeft(P_Width, Pad)
            Case "Centre" : Return Txt.PadLeft((P_Width + Txt.Length) \ 2, Pad).PadRight(P_Width, Pad)
            Case Else : Return Txt.PadRight(P_Width, Pad)
        End Select
    End Function

    ''' <summary>The StandardPrintSetting row of print format P_Code and part P_Type (1 or 2).</summary>
    Public Function ReadStdPrintSetting(ByVal P_Code As Long, ByVal P_Type As Integer) As ADODB.Recordset
        Dim mCmd As New ADODB.Command
        mCmd.ActiveConnection = CompInfo.KP_Conn
        mCmd.CommandText = "select * from StandardPrintSetting where [Type] = ? and [code] = ?"
        mCmd.Parameters.Append(mCmd.CreateParameter("Type", Value:=P_Type))
        mCmd.Parameters.Append(mCmd.CreateParameter("code", Value:=P_Code))
        Return mCmd.Execute()
    End Function

    ''' <summary>Shows columns in boxes (pairs of column and box): B as Y/N, T as text, V as a number.</summary>
    Public Sub ShowStdPrintFields(ByVal Rs As ADODB.Recordset, ByVal Pairs() As Object)
        For I As Integer = 0 To UBound(Pairs) Step 2
            Dim V As Object = Rs.Fields(Pairs(I)).Value
            Select Case UCase(Mid(Pairs(I), 1, 1))
                Case "B" : Pairs(I + 1).TextBox1.Text = MasterTrueFalse2YesNo(Val(V & "") <> 0 Or UCase(V & "") = "TRUE")
                Case "T" : Pairs(I + 1).TextBox1.Text = V & ""
                Case "V" : Pairs(I + 1).TextBox1.Text = Val(V & "")
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Set Default Fonts: every font group n (1-22) of print format P_Code goes back to Courier New
    ''' 10 Regular without underline, in StandardPrintSetting (T(n+7), T(n+29), V(n), B(n+8), as
    ''' frmFontStyle saves one group) and in StandardPrintConfig.
    ''' </summary>
    Public Sub SetDefaultPrintFonts(ByVal P_Code As Long)
        Dim D As New StdPrintFontInfo With {.FontName = "Courier New", .FontSize = 10, .FontStyle = "Regular", .FontUnderLine = False}
        With StandardPrintConfig
            .FontConfigHeader1 = D : .FontConfigHeader2 = D : .FontConfigHeader3 = D : .FontConfigHeader4 = D : .FontConfigHeader5 = D : .FontConfigHeader6 = D
            .FontConfigHeader7 = D : .FontConfigHeader8 = D : .FontConfigHeader9 = D : .FontConfigHeader10 = D : .FontConfigHeader11 = D : .FontConfigHeader12 = D
            .FontConfigHeader13 = D : .FontConfigHeader14 = D : .FontConfigHeader15 = D : .FontConfigHeader16 = D : .FontConfigHeader17 = D : .FontConfigHeader18 = D
            .FontConfigHeader19 = D : .FontConfigHeader20 = D : .FontConfigHeader21 = D : .FontConfigHeader22 = D
        End With
        For N As Integer = 1 To 22
            Dim mCmd As New ADODB.Command
            mCmd.ActiveConnection = CompInfo.KP_Conn
            mCmd.CommandText = "update StandardPrintSetting set [T" & (N + 7) & "] = ?, [T" & (N + 29) & "] = ?, [V" & N & "] = ?, [B" & (N + 8) & "] = ? where [Type] = 1 and [code] = ?"
            mCmd.Parameters.Append(mCmd.CreateParameter("Name", Value:=D.FontName))
            mCmd.Parameters.Append(mCmd.CreateParameter("Style", Value:=D.FontStyle))
            mCmd.Parameters.Append(mCmd.CreateParameter("Size", Value:=D.FontSize))
            mCmd.Parameters.Append(mCmd.CreateParameter("ULine", Value:=False))
            mCmd.Parameters.Append(mCmd.CreateParameter("code", Value:=P_Code))
            mCmd.Execute()
        Next
    End Sub

    ''' <summary>
    ''' The column width boxes of a print design (names ending in Chr, txtSrno, txtPrintName, as
    ''' PrintColumnsWidth counts them) take input only while P_Enabled.
    ''' </summary>
    Public Sub EnablePrintColumnWidths(ByVal Parent As Control, ByVal P_Enabled As Boolean)
        For Each C As Control In Parent.Controls
            If TypeOf C Is KPTextBox AndAlso (C.Name.EndsWith("Chr", StringComparison.OrdinalIgnoreCase) Or C.Name = "txtSrno" Or C.Name = "txtPrintName") Then
                C.Enabled = P_Enabled
            ElseIf C.HasChildren And Not TypeOf C Is KPTextBox Then
                EnablePrintColumnWidths(C, P_Enabled)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Print preview of format P_Code (master type P_MastType, voucher type P_VchType) on the latest
    ''' saved voucher of that type, as its print looks, through FrmPrintingPreview; with none yet, the
    ''' format's sample values.
    ''' </summary>
    Public Sub PreviewPrintFormat(ByVal Owner As Form, ByVal P_Code As Long, ByVal P_MastType As Integer, ByVal P_VchType As Integer)
        C_CI.SetPrintFormatCode(P_Code, "1")
        C_CI.CurrentPrintCopyNumber(1)
        D_PrintID = 1
        Dim Frm As New FrmPrintingPreview
        Frm.MasterFormatCode = P_Code
        Frm.P_FormatName = C_MS.MasterCode2Name(P_Code)
        Frm.MastType = P_MastType
        Frm.VchType = P_VchType
        Frm.VchCode = Val(GlobalConstant.KP_Query("Select Max(VchCode) From Tran1 Where VchType = ?", 1, P_VchType).Fields(0).Value & "")
        Frm.Copies = 1
        Frm.PrintCopyTitle = 1
        Frm.ShowDialog(Owner)
        Frm.Dispose()
    End Sub
End Module

Partial Module NewGlobalConstant
    Public Enum EnuYesNo : No = 0 : Yes = 1 : End Enum
End Module

Partial Public Class FrmBarCodeDesigner

    ''' <summary>First showing: the settings tab, at the first choice of the data source picked.</summary>
    Private Sub FrmBarCodeDesigner_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' P_Bool marks the first activation; later ones (after a dialog closes) leave focus alone.
        If P_Bool Then Exit Sub
        P_Bool = True
        TabControl1.SelectTab(0)
        If RadioButton2.Checked Then KpListBox6.Focus() Else KpListDefault1.Focus()
    End Sub

    ''' <summary>
    ''' The design tab takes the settings tab's choices (data source, label basis) and lists what a
    ''' label can show: spreadsheet columns A-IZ for Excel designs, else the print fields of the
    ''' basis as FrmComposite lists them. The preview tab draws the labels.
    ''' </summary>
    Private Sub TabControl1_Selected(ByVal sender As Object, ByVal e As TabControlEventArgs) Handles TabControl1.Selected
        If TabControl1.SelectedIndex = 2 Then ShowPreview() : Exit Sub
        If TabControl1.SelectedIndex <> 1 Then Exit Sub
        P_PickBrCde = If(RadioButton2.Checked, "Excel Sheet", "Dollar Data")
        P_BaCdeType = KpListDefault1.TextControl
        KpListBox2.ListBox1.Items.Clear()
        If P_PickBrCde = "Excel Sheet" Then
            For I As Integer = -1 To 8
                For J As Integer = 0 To 25
                    KpListBox2.ListBox1.Items.Add(If(I < 0, "", ChrW(65 + I)) & ChrW(65 + J))
                Next
            Next
            Exit Sub
        End If
        Dim Sql As String = ""
        Select Case P_BaCdeType
            Case "Item Master Based", "Item + Parameter Based" : Sql = "Select FieldName from PrintCategory Where TiTle In('Item', 'Company Fields') Order By FieldName"
            Case "Account Master Based" : Sql = "Select FieldName from PrintCategory Where TiTle In('Account', 'Company Fields') Order By FieldName"
            Case "Inventory Voucher Based" : Sql = "Select FieldName from PrintCategory Order By FieldName"
        End Select
        If Sql = "" Then Exit Sub
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn(Sql, 1)
        While Not Rs.EOF
            KpListBox2.ListBox1.Items.Add(Rs.Fields("FieldName").Value & "")
            Rs.MoveNext()
        End While
    End Sub

    ''' <summary>The label drawn at actual size and at the design canvas's enlargement.</summary>
    Private Sub ShowPreview()
        Label3.Text = LblTit.Text
        CmdbarcodeActualView.Image = LabelPreview(1)
        CmdbarcodeActualView.Size = CmdbarcodeActualView.Image.Size
        lblZoom.Text = "Barcode Preview ( " & CanvasScale() & " X Times)"
        CmdBarCodePreview.SizeMode = PictureBoxSizeMode.Zoom
        CmdBarCodePreview.Image = LabelPreview(CanvasScale())
    End Sub

    ''' <summary>
    ''' Every label of the design on a label-sized page, P_Scale times enlarged, as the label print
    ''' draws it: its back colour, then its picture, bars or text (sample values for the fields).
    ''' </summary>
    Private Function LabelPreview(ByVal P_Scale As Double) As Bitmap
        Dim Bmp As New Bitmap(Math.Max(1, CInt(PictureBox4.Width / CanvasScale() * P_Scale)), Math.Max(1, CInt(PictureBox4.Height / CanvasScale() * P_Scale)))
        Using G As Graphics = Graphics.FromImage(Bmp)
            G.Clear(Color.White)
            For N As Integer = 1 To 100
                If Len(P_BarLabels(N).LabelNo) = 0 Then Continue For
                With P_BarLabels(N)
                    Dim R As New Rectangle(CInt(Val(.Left) * P_Scale), CInt(Val(.Top) * P_Scale), Math.Max(1, CInt(Val(.Width) * P_Scale)), Math.Max(1, CInt(Val(.Height) * P_Scale)))
                    Using Back As New SolidBrush(.BackColor)
                        G.FillRectangle(Back, R)
                    End Using
                    If .Labeltype = "Image" Then
                        If My.Computer.FileSystem.FileExists(.ImagePath) Then
                            Using Img As New Bitmap(.ImagePath)
                                G.DrawImage(Img, R)
                            End Using
                        End If
                    ElseIf .Labeltype = "Bar-Code" And .BarCaptionOnly <> "Y" Then
                        G.DrawImage(BarImage(N, "12345678"), R)
                    Else
                        Using F As Font = LabelFont(N, P_Scale), Fore As New SolidBrush(.ForeColor)
                            G.DrawString(GetVerticalAlignText(.Caption & If(.Labeltype = "Plain Text", .Value, "<" & If(P_PickBrCde = "Excel Sheet", .ExcelColumn, .Value) & ">"), .PlaceMentofText), F, Fore, R)
                        End Using
                    End If
                End With
            Next
        End Using
        Return Bmp
    End Function

    ''' <summary>Config. (Apply Formula): the selected label's formula, in FrmApplyFormula.</summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If SelectedButn <= 0 Then Exit Sub
        FrmApplyFormula.P_Method = P_BarLabels(SelectedButn).FormulaMethod
        Dim Frm As New FrmApplyFormula
        Frm.ShowDialog(Me)
        Frm.Dispose()
        P_BarLabels(SelectedButn).FormulaMethod = FrmApplyFormula.P_Method
    End Sub

    ''' <summary>Config. (Font Family): the selected label's font and colours, in FrmFont.</summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        If SelectedButn <= 0 Then Exit Sub
        With P_BarLabels(SelectedButn)
            FrmFont.P_FontName = .FontName : FrmFont.P_FontStyle = .FontStyle & "" : FrmFont.P_FontSize = .FontSize & ""
            FrmFont.P_UnderLine = .UnderLine & "" : FrmFont.P_StrikeOut = .StrikeOut & ""
            FrmFont.P_BackColor = .BackColor : FrmFont.P_ForColor = .ForeColor
        End With
        Dim Frm As New FrmFont
        Frm.ShowDialog(Me)
        Frm.Dispose()
        txtFontName.TextControl = FrmFont.P_FontName : txtFontStyle.TextControl = FrmFont.P_FontStyle : txtFontSize.TextControl = FrmFont.P_FontSize
        txtUndrline.TextControl = FrmFont.P_UnderLine : txtStrike.TextControl = FrmFont.P_StrikeOut
        CmdBackColor.BackColor = FrmFont.P_BackColor : cmdColors.BackColor = FrmFont.P_ForColor
        lbl_FontName.Text = FrmFont.P_FontName & " , " & FrmFont.P_FontSize
        SetBarCodelabel()
    End Sub

    ''' <summary>Config. (Barcode): the selected label's bar width, caption, skip label, type and structure, in FrmBCnfg.</summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        If SelectedButn <= 0 Then Exit Sub
        With P_BarLabels(SelectedButn)
            FrmBCnfg.P_BaCdeType = P_BaCdeType & "" : FrmBCnfg.P_R1 = If(P_PickBrCde = "Excel Sheet", 2, 1)
            FrmBCnfg.P_BarWidth = .BarWidth & "" : FrmBCnfg.P_BarCaption = .BarCaption & "" : FrmBCnfg.P_SkipLabels = .BarCaptionOnly & ""
            FrmBCnfg.P_BarcodeType = .BarCodeType & "" : FrmBCnfg.P_BarcodeStructure = .BarCodeComposite & ""
        End With
        Dim Frm As New FrmBCnfg
        Frm.ShowDialog(Me)
        Frm.Dispose()
        txtBrWidth.TextControl = FrmBCnfg.P_BarWidth : txtBarCaption.TextControl = FrmBCnfg.P_BarCaption : KpTextBox2.TextControl = FrmBCnfg.P_SkipLabels
        KpListBox3.TextControl = FrmBCnfg.P_BarcodeType : KpListBox4.TextControl = FrmBCnfg.P_BarcodeStructure
        SetBarCodelabel()
    End Sub
End Class

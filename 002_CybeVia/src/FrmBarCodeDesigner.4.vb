' Edits one barcode label format on a design canvas. Each label, numbered 1 to 100, keeps its
' actual size in P_BarLabels, and a button named "StaticButton" plus that number on PictureBox4
' shows it CanvasScale times larger. Load parses the stored M1 text into labels, sets the scale
' through SetCanvas and adds a button per label. ReadFromCommandButton fills the properties panel
' from a label, and SetBarCodelabel writes the panel back and redraws the button, both acting on
' the label in SelectedButn. P_First must be True around ReadFromCommandButton when the stored
' sizes must win over the button's current ones. Save serialises the labels again through
' ConvertLblIn.
Imports BarcodeLib

Partial Public Class FrmBarCodeDesigner

    ''' <summary>Canvas zoom; 1 until the label size has been applied to the canvas.</summary>
    Private Function CanvasScale() As Double
        ' P_Margin is set by SetCanvas; while it is empty or zero the scale is 1, so the divisions
        ' by CanvasScale never divide by zero.
        Return If(Val(P_Margin) > 0, Val(P_Margin), 1)
    End Function

    ''' <summary>
    ''' Label P_No on the canvas. P_New adds a new button for it; otherwise the existing button's
    ''' label goes back to the default settings (Set Default). Records hold actual sizes; the canvas
    ''' shows them CanvasScale times larger.
    ''' </summary>
    Private Sub NewButton(ByVal P_No As Integer, ByVal P_New As Boolean)
        Dim Btn As Button
        If P_New Then
            Btn = AddLabelButton(P_No)
            Btn.Top = Val(P_LastTop) : Btn.Left = Val(P_LastLeft)
            ' The next new label goes one button lower, back to the top when the canvas is full.
            P_LastTop = Val(P_LastTop) + Btn.Height + 2
            ' Buttons step down by their height plus 2 and wrap to the top, 20 px further right.
            ' With a 435 px canvas and 23 px buttons, the tops run 0, 25 … 400; the next value,
            ' 425, is past 412, so it restarts at 0.
            If P_LastTop > PictureBox4.Height - Btn.Height Then P_LastTop = 0 : P_LastLeft = Val(P_LastLeft) + 20
        Else
            ' Set Default finds the button by the name AddLabelButton gave it; with no such button
            ' nothing changes.
            Btn = PictureBox4.Controls("StaticButton" & P_No)
            If Btn Is Nothing Then Exit Sub
            Btn.Image = Nothing
        End If
        SetDummyTextForLable(P_No, Btn)
        ' Button geometry is divided by the scale to get actual size. At scale 2, a 120 x 23
        ' button at top 50 gives top 25, width 60 and height 11.5.
        P_BarLabels(P_No).Top = Btn.Top / CanvasScale() : P_BarLabels(P_No).Left = Btn.Left / CanvasScale()
        P_BarLabels(P_No).Height = Btn.Height / CanvasScale() : P_BarLabels(P_No).Width = Btn.Width / CanvasScale()
        ' A new label's bar width starts equal to its width; SetBarCodelabel also falls back to
        ' the width when no bar width is given.
        P_BarLabels(P_No).BarWidth = P_BarLabels(P_No).Width
        SelectedButn = P_No
        GroupBox1.Text = "Properties    (Label : " & P_No & ")"
        ' The geometry was just taken from the button, so P_First stops ReadFromCommandButton
        ' taking it again; SetBarCodelabel then writes the panel into the label and redraws its
        ' button.
        P_First = True
        ReadFromCommandButton(P_No, Btn)
        P_First = False
        SetBarCodelabel()
        Btn.Focus()
    End Sub

    ''' <summary>A new canvas button for label P_No, wired for selecting, dragging and deleting.</summary>
    Private Function AddLabelButton(ByVal P_No As Integer) As Button
        Dim Btn As New Button()
        Btn.Name = "StaticButton" & P_No
        ' The Tag carries the label number that Button_MouseUp reads back to select the label; the
        ' Name is what every Controls("StaticButton" & N) lookup relies on.
        Btn.Tag = P_No
        ' A fixed starting size, which SetBarCodelabel replaces with the label's scaled size when
        ' that is above zero.
        Btn.Width = 120 : Btn.Height = 23
        PictureBox4.Controls.Add(Btn)
        Btn.BringToFront()
        rc = New ResizeableControlNew(Btn)
        ToolTip1.SetToolTip(Btn, "Label : " & P_No)
        AddHandler Btn.Click, AddressOf onButtonClick
        AddHandler Btn.MouseDown, AddressOf Button_MouseDown
        AddHandler Btn.MouseMove, AddressOf Button_MouseMove
        AddHandler Btn.MouseUp, AddressOf Button_MouseUp
        AddHandler Btn.KeyDown, AddressOf Button_KeyDown
        Return Btn
    End Function

    ''' <summary>
    ''' Shows label P_No in the properties panel. Outside a load, the button's present place and
    ''' size (moved or resized on the canvas) are taken into the label first.
    ''' </summary>
    Private Sub ReadFromCommandButton(ByVal P_No As Integer, ByVal Btn As Button)
        ' After a drag or resize, the button holds the truth. During a load or redraw, a freshly
        ' added 120 x 23 button would overwrite the saved size, so P_First skips this step.
        If Not P_First Then
            P_BarLabels(P_No).Top = Btn.Top / CanvasScale() : P_BarLabels(P_No).Left = Btn.Left / CanvasScale()
            P_BarLabels(P_No).Height = Btn.Height / CanvasScale() : P_BarLabels(P_No).Width = Btn.Width / CanvasScale()
        End If
        With P_BarLabels(P_No)
            KpListBox1.TextControl = .Labeltype : KpListBox1.TextBox1.Tag = .Labeltype
            ' SetLabels also stores the type into the label in SelectedButn, so every caller sets
            ' SelectedButn to P_No before calling this.
            SetLabels(.Labeltype)
            txtValue.TextControl = .Value & ""
            ' Excel designs pick a spreadsheet column, while the other designs pick a print field,
            ' which is kept in Value.
            KpListBox2.TextControl = If(P_PickBrCde = "Excel Sheet", .ExcelColumn, .Value) & ""
            txtBCaption.TextControl = .Caption & ""
            txtImg.TextControl = .ImagePath & ""
            KpListBox5.TextControl = .BarCodeFont & ""
            txtRotation.TextControl = .ApplyRotation & ""
            txtAngel.TextControl = .Angel & ""
            ' The angle is shown only when rotation is "Y"; cmdbarcodecoding and Button11 follow
            ' their own Y flags in the same way.
            lblAngel.Visible = (.ApplyRotation = "Y") : txtAngel.Visible = lblAngel.Visible
            TxtTop.TextControl = Format(Val(.Top), "0.00")
            txtLeft.TextControl = Format(Val(.Left), "0.00")
            TxtHeigt.TextControl = Format(Val(.Height), "0.00")
            txtWidth.TextControl = Format(Val(.Width), "0.00")
            TxtPlaceMent.TextControl = .PlaceMentofText & ""
            txtAlignment.TextControl = .AlignMent & ""
            txtMaxChar.TextControl = .MaxChar & ""
            txtMaxdec.TextControl = .MaxDeci & ""
            txtBarcodeCoding.TextControl = .EnableBarcodeCoding & ""
            cmdbarcodecoding.Visible = (.EnableBarcodeCoding = "Y")
            lblCoding.Text = If(.BarcodeCodingStructure = "", "None", .BarcodeCodingStructure)
            KpTextBox11.TextControl = .ApplyFormula & ""
            Button11.Visible = (.ApplyFormula = "Y")
            txtFontName.TextControl = .FontName & ""
            txtFontStyle.TextControl = .FontStyle & ""
            txtFontSize.TextControl = .FontSize & ""
            txtUndrline.TextControl = .UnderLine & ""
            txtStrike.TextControl = .StrikeOut & ""
            cmdColors.BackColor = .ForeColor
            CmdBackColor.BackColor = .BackColor
            txtBrWidth.TextControl = .BarWidth & ""
            txtBarCaption.TextControl = .BarCaption & ""
            KpTextBox2.TextControl = .BarCaptionOnly & ""
            KpListBox3.TextControl = .BarCodeType & ""
            KpListBox4.TextControl = .BarCodeComposite & ""
        End With
    End Sub

    ''' <summary>Shows the properties that apply to a label of this type.</summary>
    Private Sub SetLabels(ByVal P_Type As String)
        ' Plain Text shows the typed value, and Data Field and Bar-Code show the field list. Image
        ' shows only the path, with the text formatting hidden, and the bar settings appear only
        ' for Bar-Code.
        If SelectedButn > 0 Then P_BarLabels(SelectedButn).Labeltype = P_Type
        Dim IsImage As Boolean = (P_Type = "Image")
        Dim IsBar As Boolean = (P_Type = "Bar-Code")
        txtValue.Visible = (P_Type = "Plain Text")
        KpListBox2.Visible = (P_Type = "Data Field" Or IsBar)
        Label4.Visible = Not IsImage
        txtImg.Visible = IsImage : Button3.Visible = IsImage : lblimgpath.Visible = IsImage
        KpListBox5.Visible = IsBar : lblBarcodeFont.Visible = IsBar : Button8.Visible = IsBar
        For Each C As Control In New Control() {txtBrWidth, lblbarwidth, txtBarCaption, lblbarcapt, KpListBox3, lblBarcodeType,
                                                KpListBox4, lblCompositeStruct, KpTextBox2, lblBarLabelOnly}
            C.Visible = IsBar
        Next
        For Each C As Control In New Control() {txtBCaption, lblCaption, TxtPlaceMent, lblPlacement, txtAlignment, lblAlignment,
                                                txtMaxChar, lblmx, txtMaxdec, lblmaxdec, txtFontName, lblFontName, txtFontStyle, lblFontStyle,
                                                txtFontSize, lblFontSize, txtUndrline, lblUnderLine, txtStrike, lblStrikeout}
            C.Visible = Not IsImage
        Next
    End Sub

    ''' <summary>
    ''' Takes the properties panel into the selected label and redraws its button on the canvas:
    ''' the text, the picture, or the bars (Code 128 or QR) of a sample value.
    ''' </summary>
    Private Sub SetBarCodelabel()
        ' With no label selected, for example after BlankMe, the panel is not written anywhere.
        If SelectedButn <= 0 Then Exit Sub
        Dim Btn As Button = PictureBox4.Controls("StaticButton" & SelectedButn)
        If Btn Is Nothing Then Exit Sub
        With P_BarLabels(SelectedButn)
            .Labeltype = KpListBox1.TextControl
            .Value = txtValue.TextControl
            If .Labeltype = "Data Field" Or .Labeltype = "Bar-Code" Then
                ' For field labels the list overrides the typed value from the line above. Excel
                ' designs store only the column; the others store the field in both Value and
                ' ExcelColumn.
                If P_PickBrCde = "Excel Sheet" Then .ExcelColumn = KpListBox2.TextControl Else .Value = KpListBox2.TextControl : .ExcelColumn = KpListBox2.TextControl
            End If
            .Caption = txtBCaption.TextControl
            .ImagePath = txtImg.TextControl
            ' Empty choices fall back to defaults (Linear, Horizontal, Left, Regular, Simple).
            ' Each Y/N flag becomes "N" unless it is exactly "Y".
            .BarCodeFont = If(KpListBox5.TextControl = "", "Linear", KpListBox5.TextControl)
            .ApplyRotation = If(txtRotation.TextControl = "Y", "Y", "N")
            .Angel = Val(txtAngel.TextControl)
            .Top = Val(TxtTop.TextControl) : .Left = Val(txtLeft.TextControl)
            .Height = Val(TxtHeigt.TextControl) : .Width = Val(txtWidth.TextControl)
            .PlaceMentofText = If(TxtPlaceMent.TextControl = "", "Horizontal", TxtPlaceMent.TextControl)
            .AlignMent = If(txtAlignment.TextControl = "", "Left", txtAlignment.TextControl)
            .MaxChar = Val(txtMaxChar.TextControl)
            .MaxDeci = Val(txtMaxdec.TextControl)
            .EnableBarcodeCoding = If(txtBarcodeCoding.TextControl = "Y", "Y", "N")
            .BarcodeCodingStructure = If(lblCoding.Text = "None", "", lblCoding.Text)
            .ApplyFormula = If(KpTextBox11.TextControl = "Y", "Y", "N")
            ' A blank font name or a zero size keeps the label's existing one.
            If txtFontName.TextControl <> "" Then .FontName = txtFontName.TextControl
            .FontStyle = If(txtFontStyle.TextControl = "", "Regular", txtFontStyle.TextControl)
            If Val(txtFontSize.TextControl) > 0 Then .FontSize = Val(txtFontSize.TextControl)
            .UnderLine = If(txtUndrline.TextControl = "Y", "Y", "N")
            .StrikeOut = If(txtStrike.TextControl = "Y", "Y", "N")
            .ForeColor = cmdColors.BackColor
            .BackColor = CmdBackColor.BackColor
            .BarWidth = If(Val(txtBrWidth.TextControl) > 0, Val(txtBrWidth.TextControl), .Width)
            .BarCaption = If(txtBarCaption.TextControl = "Y", "Y", "N")
            .BarCaptionOnly = If(KpTextBox2.TextControl = "Y", "Y", "N")
            .BarCodeType = If(KpListBox3.TextControl = "", "Simple", KpListBox3.TextControl)
            .BarCodeComposite = KpListBox4.TextControl
            ' Actual values are multiplied back by the scale; a label 80 wide at scale 1.5 gets a
            ' 120 px button. A zero height or width keeps the button's current size.
            Btn.Top = .Top * CanvasScale() : Btn.Left = .Left * CanvasScale()
            If .Height > 0 Then Btn.Height = .Height * CanvasScale()
            If .Width > 0 Then Btn.Width = .Width * CanvasScale()
            Btn.Font = LabelFont(SelectedButn, CanvasScale())
            Btn.ForeColor = .ForeColor : Btn.BackColor = .BackColor
            Btn.TextAlign = If(.AlignMent = "Right", ContentAlignment.MiddleRight, If(.AlignMent = "Centre", ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft))
            ' Image and text are both cleared, so a label whose type changed keeps nothing from
            ' its old type.
            Btn.Image = Nothing
            Btn.Text = ""
            If .Labeltype = "Image" Then
                If My.Computer.FileSystem.FileExists(.ImagePath) Then
                    ' The file bitmap is disposed at once, and a copy sized to the button is kept.
                    ' Math.Max keeps each side at least 1, since a zero-sized Bitmap cannot be
                    ' created.
                    Using Img As New Bitmap(.ImagePath)
                        Btn.Image = New Bitmap(Img, Math.Max(1, Btn.Width), Math.Max(1, Btn.Height))
                    End Using
                End If
            ElseIf .Labeltype = "Bar-Code" And .BarCaptionOnly <> "Y" Then
                ' The canvas draws the bars of the fixed sample "12345678", not real data.
                Btn.Image = New Bitmap(BarImage(SelectedButn, "12345678"), Math.Max(1, Btn.Width), Math.Max(1, Btn.Height))
            Else
                ' The caption is followed by the typed value, or by the field in angle brackets;
                ' for example, caption "MRP: " with field Rate shows "MRP: <Rate>".
                Btn.Text = GetVerticalAlignText(.Caption & If(.Labeltype = "Plain Text", .Value, "<" & KpListBox2.TextControl & ">"), .PlaceMentofText)
            End If
        End With
        Btn.Refresh()
    End Sub

    ''' <summary>The bars of label P_No for P_Data: a QR code or a Code 128 strip.</summary>
    Private Function BarImage(ByVal P_No As Integer, ByVal P_Data As String) As Image
        If P_BarLabels(P_No).BarCodeFont = "Qr Code" Then Return GetQrCodeImage(P_No, P_Data)
        Using B As New Barcode()
            B.IncludeLabel = (P_BarLabels(P_No).BarCaption = "Y")
            ' The encoder gets at least 200 px, so a bar width of 60 becomes 200; the caller then
            ' stretches the image into the label's box.
            B.Width = Math.Max(200, CInt(Val(P_BarLabels(P_No).BarWidth)))
            Return New Bitmap(B.Encode(TYPE.CODE128, P_Data))
        End Using
    End Function

    ''' <summary>The label's font, its size times P_Scale.</summary>
    Private Function LabelFont(ByVal P_No As Integer, ByVal P_Scale As Double) As Font
        With P_BarLabels(P_No)
            Dim Style As FontStyle = FontStyle.Regular
            ' The style flags are OR-ed together, so "Bold Italic" sets both, and underline and
            ' strikeout are added on top.
            If .FontStyle = "Bold" Or .FontStyle = "Bold Italic" Then Style = Style Or FontStyle.Bold
            If .FontStyle = "Italic" Or .FontStyle = "Bold Italic" Then Style = Style Or FontStyle.Italic
            If .UnderLine = "Y" Then Style = Style Or FontStyle.Underline
            If .StrikeOut = "Y" Then Style = Style Or FontStyle.Strikeout
            ' The size is scaled and kept at least 1 because Font rejects sizes of zero or less.
            ' Size 8 at scale 2.5 gives 20, and an unset size gives 1. An empty name gives Arial.
            Return New Font(If(.FontName = "", "Arial", .FontName), CSng(Math.Max(1, Val(.FontSize) * P_Scale)), Style)
        End With
    End Function

    ''' <summary>Empties the properties panel (no label selected).</summary>
    Private Sub BlankMe()
        For Each T As KPTextBox In New KPTextBox() {txtValue, txtBCaption, txtImg, txtRotation, TxtTop, txtLeft, TxtHeigt, txtWidth,
                                                    txtMaxChar, txtMaxdec, txtBarcodeCoding, KpTextBox11, txtFontSize, txtUndrline, txtStrike,
                                                    txtBrWidth, txtBarCaption, KpTextBox2}
            T.TextControl = ""
        Next
        For Each L As KPListDefault In New KPListDefault() {KpListBox1, KpListBox2, KpListBox3, KpListBox4, KpListBox5, txtAngel,
                                                            TxtPlaceMent, txtAlignment, txtFontName, txtFontStyle}
            L.TextControl = ""
        Next
        KpListBox1.TextBox1.Tag = ""
        lblCoding.Text = "None"
        ' Clearing SelectedButn stops SetLabels and SetBarCodelabel writing the emptied panel into
        ' a label.
        SelectedButn = 0
    End Sub

    ''' <summary>Ends a drag and takes the button's new place into its label.</summary>
    Private Sub Button_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        m_Down = False
        ' The released button's Tag selects its label; P_First is False here, so the new place and
        ' size are taken into it.
        SelectedButn = CType(sender, Button).Tag
        GroupBox1.Text = "Properties    (Label : " & SelectedButn & ")"
        ReadFromCommandButton(SelectedButn, CType(sender, Button))
    End Sub

    ''' <summary>
    ''' Save: the settings (D2-D10, C1-C6, C10, as the print forms read them) and every label
    ''' (M1, in ConvertLblIn's layout) go to atBarcodeDesign for the format P_SelectedFormat.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim FCode As Long = MasterName2Code(P_SelectedFormat, 1101)
        ' The format is looked up by name among type 1101 masters; an unknown name saves nothing.
        If FCode = 0 Then Exit Sub
        Dim M1 As String = ""
        For II As Integer = 1 To 100
            ' Only labels with a LabelNo are written, each prefixed by "<#Row$>". M1 therefore
            ' begins with the separator, and Load skips the empty first piece through its
            ' field-count check.
            If Len(P_BarLabels(II).LabelNo) > 0 Then M1 = M1 & "<#Row$>" & ConvertLblIn(II)
        Next
        Dim Rs As New ADODB.Recordset
        Rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        Rs.Open("Select * from atBarcodeDesign Where FCode=" & FCode, CompInfo.KP_Conn, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)
        ' One row per format: it is added the first time and updated on every later save.
        If Rs.RecordCount = 0 Then Rs.AddNew() : Rs.Fields("FCode").Value = FCode
        ' The Y/N setting is stored as 1/0; Load turns it back.
        Rs.Fields("D2").Value = If(KpTextBox1.TextControl = "Y", 1, 0)
        Rs.Fields("D3").Value = Val(KpTextBox10.TextControl)
        Rs.Fields("D4").Value = Val(KpTextBox3.TextControl)
        Rs.Fields("D5").Value = Val(KpTextBox4.TextControl)
        Rs.Fields("D6").Value = Val(KpTextBox5.TextControl)
        Rs.Fields("D7").Value = Val(KpTextBox6.TextControl)
        Rs.Fields("D8").Value = Val(KpTextBox7.TextControl)
        Rs.Fields("D9").Value = Val(KpTextBox8.TextControl)
        Rs.Fields("D10").Value = Val(KpTextBox9.TextControl)
        Rs.Fields("C1").Value = KpListDefault1.TextControl
        Rs.Fields("C2").Value = KpListDefault2.TextControl
        Rs.Fields("C3").Value = KpListDefault3.TextControl
        Rs.Fields("C4").Value = KpListDefault4.TextControl
        Rs.Fields("C5").Value = KpListBox6.TextControl
        Rs.Fields("C6").Value = KpListBox7.TextControl
        Rs.Fields("C10").Value = If(RadioButton2.Checked, "Excel Sheet", "Dollar Data")
        Rs.Fields("M1").Value = M1
        Rs.Update()
        Rs.Close()
        P_FormSave = True
        Me.Close() : Me.Dispose()
    End Sub

    ''' <summary>
    ''' Opens format P_SelectedFormat as Save stored it: the settings tab from atBarcodeDesign and
    ''' every label from M1 (ConvertLblIn's layout), each rebuilt as a canvas button.
    ''' </summary>
    Private Sub FrmBarCodeDesigner_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LblTit.Text = "Bar-Code label Configuration for Format :  " & P_SelectedFormat
        InitialClasBrcde()
        ' Buttons from an earlier design are removed before the labels are rebuilt.
        PictureBox4.Controls.Clear()
        Dim Rs As ADODB.Recordset = GlobalConstant.C_EQ.RunSqlQueryReturn("Select * From atBarcodeDesign Where FCode=" & MasterName2Code(P_SelectedFormat, 1101), 1)
        ' With no stored design the canvas stays empty, and SetCanvas and the button loop below do
        ' not run.
        If Rs.EOF Then Exit Sub
        RadioButton2.Checked = (Rs.Fields("C10").Value & "" = "Excel Sheet") : RadioButton1.Checked = Not RadioButton2.Checked
        P_PickBrCde = If(RadioButton2.Checked, "Excel Sheet", "Dollar Data")
        KpListDefault1.TextControl = Rs.Fields("C1").Value & "" : P_BaCdeType = KpListDefault1.TextControl
        KpListDefault2.TextControl = Rs.Fields("C2").Value & ""
        KpListDefault3.TextControl = Rs.Fields("C3").Value & ""
        KpListDefault4.TextControl = Rs.Fields("C4").Value & ""
        KpListBox6.TextControl = Rs.Fields("C5").Value & ""
        KpListBox7.TextControl = Rs.Fields("C6").Value & ""
        KpTextBox1.TextControl = If(Val(Rs.Fields("D2").Value & "") = 1, "Y", "N")
        Dim Boxes() As KPTextBox = {KpTextBox10, KpTextBox3, KpTextBox4, KpTextBox5, KpTextBox6, KpTextBox7, KpTextBox8, KpTextBox9}
        ' D3-D10 map to the same boxes in the same order that Save writes them from.
        For D As Integer = 3 To 10
            Boxes(D - 3).TextControl = Val(Rs.Fields("D" & D).Value & "")
        Next
        For Each Lbl As String In Split(Rs.Fields("M1").Value & "", "<#Row$>")
            Dim F() As String = Split(Lbl, "<#Col$>")
            ' Rows with fewer than 29 fields, the leading empty piece included, are skipped.
            If UBound(F) < 28 Then Continue For
            ' The label number is read from the fifth character of the first field on; numbers
            ' outside 1-100 are dropped rather than indexing past P_BarLabels.
            Dim N As Integer = Val(Mid(F(0), 5))
            If N < 1 Or N > 100 Then Continue For
            With P_BarLabels(N)
                .LabelNo = F(1) : .Labeltype = F(2) : .ExcelColumn = F(3) : .Value = F(4) : .Caption = F(5) : .ImagePath = F(6)
                .BarWidth = Val(F(7)) : .BarCaption = F(8) : .ApplyRotation = F(9) : .Angel = Val(F(10))
                .Top = Val(F(11)) : .Left = Val(F(12)) : .Height = Val(F(13)) : .Width = Val(F(14))
                .PlaceMentofText = F(15) : .AlignMent = F(16)
                ' Colours are stored as ARGB integers.
                .BackColor = Color.FromArgb(CInt(Val(F(17)))) : .ForeColor = Color.FromArgb(CInt(Val(F(18))))
                .FontName = F(19) : .StrikeOut = F(20) : .UnderLine = F(21) : .FontStyle = F(22) : .FontSize = Val(F(23))
                .MaxChar = Val(F(24)) : .MaxDeci = Val(F(25)) : .BarCaptionOnly = F(26) : .BarCodeFont = F(27) : .BarCodeType = F(28)
                ' Trailing fields are optional so shorter rows still load. Fields 29 and 31 are
                ' master codes turned into names, and 0 becomes empty.
                If UBound(F) >= 29 Then .BarCodeComposite = If(Val(F(29)) > 0, MasterCode2Name(Val(F(29))), "")
                If UBound(F) >= 31 Then .EnableBarcodeCoding = F(30) : .BarcodeCodingStructure = If(Val(F(31)) > 0, MasterCode2Name(Val(F(31))), "")
                If UBound(F) >= 33 Then .ApplyFormula = F(32) : .FormulaMethod = F(33)
            End With
        Next
        ' The canvas is cleared by now, so SetCanvas only sets P_Margin; that lets the buttons
        ' below be drawn at the right scale.
        SetCanvas()
        ' P_First keeps each label's stored geometry while its 120 x 23 button is added and drawn.
        P_First = True
        For II As Integer = 1 To 100
            If Len(P_BarLabels(II).LabelNo) = 0 Then Continue For
            Dim Btn As Button = AddLabelButton(II)
            SelectedButn = II
            ReadFromCommandButton(II, Btn)
            SetBarCodelabel()
            ' i ends at the highest loaded label number; the panel and the buttons are enabled
            ' only when it is above zero.
            i = II
        Next
        P_First = False
        If i > 0 Then GroupBox1.Enabled = True : Button2.Enabled = True : Button4.Enabled = True
    End Sub

    ''' <summary>
    ''' Sizes the design canvas to the label (height and width in the chosen unit), enlarged to fit
    ''' a 600 x 435 area but at most 3 times, and redraws every label at that scale.
    ''' </summary>
    Private Sub SetCanvas()
        ' Both label height and width are needed; otherwise the scale and canvas stay as they
        ' were.
        If Val(KpTextBox6.TextControl) <= 0 Or Val(KpTextBox7.TextControl) <= 0 Then Exit Sub
        Dim ToPixel As Double
        Using G As Graphics = Me.CreateGraphics()
            ' Pixels per unit: the DPI for inches, otherwise the DPI times 0.0393701 per
            ' millimetre.
            ToPixel = G.DpiX * If(KpListDefault2.TextControl = "Inches", 1, 0.0393701)
        End Using
        Dim H As Double = Val(KpTextBox6.TextControl) * ToPixel, W As Double = Val(KpTextBox7.TextControl) * ToPixel
        ' At 96 DPI, a label 4 inches wide and 2 high gives W = 384 and H = 192. The ratios 1.5625
        ' and 2.27 give a scale of 1.56 and a 599 x 299.5 canvas. Labels bigger than the area get
        ' a scale below 1.
        P_Margin = Math.Min(3, Math.Round(Math.Min(600 / W, 435 / H), 2))
        PictureBox4.Width = W * P_Margin : PictureBox4.Height = H * P_Margin
        lblSize.Text = "( Configurable area is '" & P_Margin & "' times of actual size )"
        ' The loop moves SelectedButn because SetBarCodelabel acts on it, so the user's selection
        ' is put back afterwards.
        Dim Keep As Integer = SelectedButn
        For II As Integer = 1 To 100
            If Len(P_BarLabels(II).LabelNo) = 0 Or PictureBox4.Controls("StaticButton" & II) Is Nothing Then Continue For
            SelectedButn = II
            ' Each label's stored actual size is redrawn at the new scale rather than read from
            ' the old button.
            P_First = True : ReadFromCommandButton(II, PictureBox4.Controls("StaticButton" & II)) : P_First = False
            SetBarCodelabel()
        Next
        SelectedButn = Keep
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Entering the design tab resizes the canvas, which picks up label size or unit changes
        ' made on the settings tab.
        If TabControl1.SelectedIndex = 1 Then SetCanvas()
    End Sub
End Class

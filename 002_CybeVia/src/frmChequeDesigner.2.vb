' Lays out the labels of a cheque as buttons on the PictureBox4 canvas, each tied by its Tag to a
' record in P_BarLabels. A record holds actual sizes; its button shows them P_Margin times larger,
' so every move between record and button divides or multiplies by P_Margin. The properties panel
' is filled from the selected record and written back to it. When it is written back, the button
' is redrawn. SelectedButn names the label the panel edits (0 for none), and P_First stops the
' panel from writing into a record while it is only being shown. The preview paints every record
' onto one bitmap at canvas scale.
Imports CybeVia.Module_Variables

Partial Public Class frmChequeDesigner

    ''' <summary>
    ''' Label P_No on the canvas. P_New adds a new button for it; otherwise the existing button's
    ''' label goes back to the default settings (Set Default). Records hold actual sizes; the canvas
    ''' shows them P_Margin times larger.
    ''' </summary>
    Private Sub NewButton(ByVal P_No As Integer, ByVal P_New As Boolean)
        Dim Btn As Button
        If P_New Then
            Btn = New Button()
            ' The name "StaticButton" & number is how later lookups find this button in
            ' PictureBox4's controls. The Tag holds the number that paint and mouse-up use to
            ' reach the record.
            Btn.Name = "StaticButton" & P_No
            Btn.Tag = P_No
            Btn.Top = Val(P_LastTop) : Btn.Left = Val(P_LastLeft)
            Btn.Width = 120 : Btn.Height = 23
            PictureBox4.Controls.Add(Btn)
            Btn.BringToFront()
            ' The next new label goes one button lower, back to the top when the canvas is full.
            P_LastTop = Val(P_LastTop) + Btn.Height + 2
            ' With a 200-pixel canvas and 23-pixel buttons, new labels land at tops 0, 25, … 175.
            ' The next top, 200, exceeds 177, so it wraps to 0 and the column moves 20 to the
            ' right.
            If P_LastTop > PictureBox4.Height - Btn.Height Then P_LastTop = 0 : P_LastLeft = Val(P_LastLeft) + 20
            rc = New ResizeableControlNew(Btn)
            ToolTip1.SetToolTip(Btn, "Label : " & P_No)
            AddHandler Btn.Paint, AddressOf BtnLiPaint
            AddHandler Btn.Click, AddressOf onButtonClick
            AddHandler Btn.MouseDown, AddressOf Button_MouseDown
            AddHandler Btn.MouseMove, AddressOf Button_MouseMove
            AddHandler Btn.MouseUp, AddressOf Button_MouseUp
            AddHandler Btn.KeyDown, AddressOf Button_KeyDown
        Else
            ' Set Default on a label without a button changes nothing.
            Btn = PictureBox4.Controls("StaticButton" & P_No)
            If Btn Is Nothing Then Exit Sub
            Btn.Image = Nothing
        End If
        SetDummyTextForLable(P_No, Btn)
        ' The record takes the button's place and size divided by P_Margin: at P_Margin 2, a
        ' button top of 50 is stored as 25.
        P_BarLabels(P_No).Top = Btn.Top / P_Margin : P_BarLabels(P_No).Left = Btn.Left / P_Margin
        P_BarLabels(P_No).Height = Btn.Height / P_Margin : P_BarLabels(P_No).Width = Btn.Width / P_Margin
        P_BarLabels(P_No).BarWidth = P_BarLabels(P_No).Width
        SelectedButn = P_No
        GroupBox1.Text = "Properties    " & "(Label : " & P_No & ")"
        ' The record was just set from the button, so the panel is filled without reading the
        ' geometry again or writing the type back.
        P_First = True
        ReadFromCommandButton(P_No, Btn)
        P_First = False
        ' The panel, now showing this record, is written back and the button redrawn from it.
        SetBarCodelabel()
        Btn.Focus()
    End Sub

    ''' <summary>
    ''' Shows label P_No in the properties panel. Outside the form's load, the button's present
    ''' place and size (moved or resized on the canvas) are taken into the label first.
    ''' </summary>
    Private Sub ReadFromCommandButton(ByVal P_No As Integer, ByVal Btn As Button)
        ' Only outside P_First is the button's present geometry taken into the record. A button
        ' dragged to left 90 at P_Margin 3 stores 30.
        If Not P_First Then
            P_BarLabels(P_No).Top = Btn.Top / P_Margin : P_BarLabels(P_No).Left = Btn.Left / P_Margin
            P_BarLabels(P_No).Height = Btn.Height / P_Margin : P_BarLabels(P_No).Width = Btn.Width / P_Margin
        End If
        With P_BarLabels(P_No)
            ' The type is kept in both the text and the Tag.
            KpListBox1.TextControl = .Labeltype : KpListBox1.TextBox1.Tag = .Labeltype
            SetLabels(.Labeltype)
            txtValue.TextControl = .Value & ""
            KpListBox2.TextControl = .ExcelColumn & ""
            txtBCaption.TextControl = .Caption & ""
            txtImg.TextControl = .ImagePath & ""
            ' Sizes show with two decimals: 25 appears as "25.00".
            TxtTop.TextControl = Format(Val(.Top), "0.00")
            txtLeft.TextControl = Format(Val(.Left), "0.00")
            TxtHeigt.TextControl = Format(Val(.Height), "0.00")
            txtWidth.TextControl = Format(Val(.Width), "0.00")
            txtAlignment.TextControl = .AlignMent & ""
            txtPaddingChar.TextControl = .PaddingChar & ""
            txtFontName.TextControl = .FontName & ""
            txtFontStyle.TextControl = .FontStyle & ""
            txtFontSize.TextControl = .FontSize & ""
            txtUndrline.TextControl = .UnderLine & ""
            txtStrike.TextControl = .StrikeOut & ""
            txtMaxChar.TextControl = .MaxChar & ""
            txtMaxdec.TextControl = .MaxDeci & ""
        End With
    End Sub

    ''' <summary>
    ''' Shows the properties that apply to a label of this type, and outside the form's load gives it to the selected
    ''' label (while loading, SelectedButn is still the label loaded before).
    ''' </summary>
    Private Sub SetLabels(ByVal P_Type As String)
        ' Only a real selection takes the type, and only when not loading.
        If SelectedButn > 0 And Not P_First Then P_BarLabels(SelectedButn).Labeltype = P_Type
        Dim IsImage As Boolean = (P_Type = "Image")
        ' Plain Text shows the value box and Data Field the column list. Any other type shows
        ' neither.
        txtValue.Visible = (P_Type = "Plain Text")
        KpListBox2.Visible = (P_Type = "Data Field")
        Label4.Visible = Not IsImage
        ' An image label shows its path and browse button and hides every text-formatting field.
        txtImg.Visible = IsImage : Button3.Visible = IsImage : lblimgpath.Visible = IsImage
        For Each C As Control In New Control() {txtBCaption, lblCaption, txtAlignment, lblAlignment, txtPaddingChar, lblDrawBox,
                                                txtFontName, lblFontName, txtFontStyle, lblFontStyle, txtFontSize, lblFontSize,
                                                txtUndrline, lblUnderLine, txtStrike, lblStrikeout, txtMaxChar, lblmx, txtMaxdec, lblmaxdec}
            C.Visible = Not IsImage
        Next
    End Sub

    ''' <summary>
    ''' Takes the properties panel into the selected label and redraws its button on the canvas.
    ''' </summary>
    Private Sub SetBarCodelabel()
        ' With no label selected, or its button gone, nothing is written or redrawn.
        If SelectedButn <= 0 Then Exit Sub
        Dim Btn As Button = PictureBox4.Controls("StaticButton" & SelectedButn)
        If Btn Is Nothing Then Exit Sub
        With P_BarLabels(SelectedButn)
            .Labeltype = KpListBox1.TextControl
            .Value = txtValue.TextControl
            ' The column is kept only for a Data Field; other types store it as "".
            .ExcelColumn = If(.Labeltype = "Data Field", KpListBox2.TextControl, "")
            .Caption = txtBCaption.TextControl
            .ImagePath = txtImg.TextControl
            .Top = Val(TxtTop.TextControl) : .Left = Val(txtLeft.TextControl)
            .Height = Val(TxtHeigt.TextControl) : .Width = Val(txtWidth.TextControl)
            .BarWidth = .Width
            ' A blank alignment is stored as Left and a blank style as Regular. A blank font name
            ' or a size of 0 or less keeps the record's previous value.
            .AlignMent = If(txtAlignment.TextControl = "", "Left", txtAlignment.TextControl)
            .PaddingChar = txtPaddingChar.TextControl
            If txtFontName.TextControl <> "" Then .FontName = txtFontName.TextControl
            .FontStyle = If(txtFontStyle.TextControl = "", "Regular", txtFontStyle.TextControl)
            If Val(txtFontSize.TextControl) > 0 Then .FontSize = Val(txtFontSize.TextControl)
            ' Anything but "Y" is stored as "N", so the font built from the record reads these
            ' flags only as Y or N.
            .UnderLine = If(txtUndrline.TextControl = "Y", "Y", "N")
            .StrikeOut = If(txtStrike.TextControl = "Y", "Y", "N")
            .MaxChar = Val(txtMaxChar.TextControl)
            .MaxDeci = Val(txtMaxdec.TextControl)
            ' The button is the record times P_Margin. A height or width of 0 leaves the button's
            ' current size.
            Btn.Top = .Top * P_Margin : Btn.Left = .Left * P_Margin
            If .Height > 0 Then Btn.Height = .Height * P_Margin
            If .Width > 0 Then Btn.Width = .Width * P_Margin
            Btn.Font = LabelFont(SelectedButn, P_Margin)
            Btn.ForeColor = .ForeColor : Btn.BackColor = .BackColor
            Btn.TextAlign = If(.AlignMent = "Right", ContentAlignment.MiddleRight, If(.AlignMent = "Centre", ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft))
            Btn.Image = Nothing
            If .Labeltype = "Image" Then
                Btn.Text = ""
                If My.Computer.FileSystem.FileExists(.ImagePath) Then
                    ' The file's bitmap is disposed as soon as a copy sized to the button (at
                    ' least 1×1) is made, so the file is not held open.
                    Using Img As New Bitmap(.ImagePath)
                        Btn.Image = New Bitmap(Img, Math.Max(1, Btn.Width), Math.Max(1, Btn.Height))
                    End Using
                End If
            ElseIf .Labeltype = "Data Field" Then
                ' A data field shows its caption and column in angle brackets, e.g. caption "Payee
                ' " and column B give "Payee <B>".
                Btn.Text = .Caption & "<" & .ExcelColumn & ">"
            Else
                Btn.Text = .Caption & .Value
            End If
        End With
        ' Repaints at once, outline included.
        Btn.Refresh()
    End Sub

    ''' <summary>The label's font, its size times P_Scale.</summary>
    Private Function LabelFont(ByVal P_No As Integer, ByVal P_Scale As Single) As Font
        With P_BarLabels(P_No)
            Dim Style As FontStyle = FontStyle.Regular
            ' "Bold Italic" sets both Bold and Italic.
            If .FontStyle = "Bold" Or .FontStyle = "Bold Italic" Then Style = Style Or FontStyle.Bold
            If .FontStyle = "Italic" Or .FontStyle = "Bold Italic" Then Style = Style Or FontStyle.Italic
            If .UnderLine = "Y" Then Style = Style Or FontStyle.Underline
            If .StrikeOut = "Y" Then Style = Style Or FontStyle.Strikeout
            ' A blank name gives Arial. The size is scaled and kept at least 1: size 10 at scale
            ' 1.5 is 15, and size 0 is 1.
            Return New Font(If(.FontName = "", "Arial", .FontName), CSng(Math.Max(1, Val(.FontSize) * P_Scale)), Style)
        End With
    End Function

    ''' <summary>Empties the properties panel (no label selected).</summary>
    Private Sub BlankMe()
        For Each T As KPTextBox In New KPTextBox() {txtValue, txtBCaption, txtImg, TxtTop, txtLeft, TxtHeigt, txtWidth, txtPaddingChar,
                                                    txtFontSize, txtUndrline, txtStrike, txtMaxChar, txtMaxdec}
            ' Every panel box is emptied.
            T.TextControl = ""
        Next
        For Each L As KPListDefault In New KPListDefault() {KpListBox1, KpListBox2, txtAlignment, txtFontName, txtFontStyle}
            L.TextControl = ""
        Next
        KpListBox1.TextBox1.Tag = ""
        ' With SelectedButn at 0, SetLabels and SetBarCodelabel stop writing into any record.
        SelectedButn = 0
    End Sub

    ''' <summary>Draws every label at actual size times P_Margin on the preview tab.</summary>
    Private Sub SetControlsForPreview()
        ' The bitmap is the canvas size, at least 1×1 so an unsized canvas does not fail.
        Dim Bmp As New Bitmap(Math.Max(1, PictureBox4.Width), Math.Max(1, PictureBox4.Height))
        Using G As Graphics = Graphics.FromImage(Bmp)
            G.Clear(Color.White)
            ' The cheque image, when ticked and present on disk, is stretched over the whole
            ' bitmap under the labels.
            If CheckBox1.Checked AndAlso My.Computer.FileSystem.FileExists(txtChequImage.TextControl) Then
                Using Img As New Bitmap(txtChequImage.TextControl)
                    G.DrawImage(Img, 0, 0, Bmp.Width, Bmp.Height)
                End Using
            End If
            For II As Integer = 1 To 100
                ' Only records 1 to 100 that have a label number are drawn.
                If Len(P_BarLabels(II).LabelNo) = 0 Then Continue For
                With P_BarLabels(II)
                    Dim Rect As New RectangleF(Val(.Left) * P_Margin, Val(.Top) * P_Margin, Val(.Width) * P_Margin, Val(.Height) * P_Margin)
                    If .Labeltype = "Image" Then
                        If My.Computer.FileSystem.FileExists(.ImagePath) Then
                            Using Img As New Bitmap(.ImagePath)
                                G.DrawImage(Img, Rect)
                            End Using
                        End If
                    Else
                        Dim Sf As New StringFormat
                        Sf.Alignment = If(.AlignMent = "Right", StringAlignment.Far, If(.AlignMent = "Centre", StringAlignment.Center, StringAlignment.Near))
                        ' Unlike the canvas button, the preview joins a data field's caption and
                        ' column without angle brackets.
                        Dim Txt As String = If(.Labeltype = "Data Field", .Caption & .ExcelColumn, .Caption & .Value)
                        Using F As Font = LabelFont(II, P_Margin), B As New SolidBrush(.ForeColor)
                            G.DrawString(Txt, F, B, Rect, Sf)
                        End Using
                    End If
                End With
            Next
        End Using
        CmdBarCodePreview.Image = Bmp
    End Sub

    ''' <summary>Clear All: after a Yes every label and its record go.</summary>
    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' YesNoClick is cleared first, so only a Yes that sets it to 1 goes on.
        YesNoClick = 0
        frmMsgYesNo.MsgImg.Image = My.Resources.Question
        frmMsgYesNo.lblTitle.Text = "Clear All !"
        frmMsgYesNo.lblMsg.Text = "Do you want to remove all labels ?"
        frmMsgYesNo.ShowDialog(Me)
        frmMsgYesNo.Dispose()
        If YesNoClick <> 1 Then Exit Sub
        ' Removes every button, resets the records, the counter and the place the next new label
        ' goes, and disables the panel and its buttons.
        PictureBox4.Controls.Clear()
        InitialClasBrcde()
        i = 0 : P_LastTop = 0 : P_LastLeft = 0
        BlankMe()
        GroupBox1.Enabled = False
        Button2.Enabled = False
        Button4.Enabled = False
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The path box and its browse button show only while the image is ticked, and the preview
        ' is redrawn either way.
        txtChequImage.Visible = CheckBox1.Checked
        BtnChequeIMG.Visible = CheckBox1.Checked
        SetControlsForPreview()
    End Sub

    Private Sub BtnChequeIMG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        OpenFileDialog1.Filter = "Image files (*.jpg;*.jpeg;*.bmp;*.png)|*.jpg;*.jpeg;*.bmp;*.png"
        ' A cancelled dialog keeps the current image path.
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        txtChequImage.TextControl = OpenFileDialog1.FileName
        SetControlsForPreview()
    End Sub

    Private Sub TabControl1_Selected(ByVal sender As Object, ByVal e As TabControlEventArgs)
        ' The preview is redrawn each time its tab is chosen, so it reflects the latest edits.
        If e.TabPage Is TabPage2 Then SetControlsForPreview()
    End Sub

    ''' <summary>Outlines each label button so empty labels still show on the canvas.</summary>
    Private Sub BtnLiPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
        Dim Btn As Button = CType(sender, Button)
        ' The selected label is outlined in red and the others in gray, one pixel in so the right
        ' and bottom edges stay inside the button.
        Using P As New Pen(If(Val(Btn.Tag) = SelectedButn, Color.Red, Color.Gray)) With {.DashStyle = Drawing2D.DashStyle.Dash}
            e.Graphics.DrawRectangle(P, 0, 0, Btn.Width - 1, Btn.Height - 1)
        End Using
    End Sub

    ''' <summary>Ends a drag and takes the button's new place into its label.</summary>
    Private Sub Button_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Dropping a button ends the drag and selects it. P_First is false here, so its new place
        ' and size go into the record.
        m_Down = False
        SelectedButn = CType(sender, Button).Tag
        GroupBox1.Text = "Properties    " & "(Label : " & SelectedButn & ")"
        ReadFromCommandButton(SelectedButn, CType(sender, Button))
    End Sub
End Class

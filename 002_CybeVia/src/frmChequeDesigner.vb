' Lays out cheque-printing fields as draggable buttons on a scaled preview surface and lets the
' user edit each field's properties. Each field lives in a numbered slot of the shared P_BarLabels
' array. Its button on PictureBox4 is named "StaticButton" plus the slot number and carries that
' number in Tag, which is how clicks, drags, deletes and image picks find their slot. Load sizes
' the surface from P_LblHeight, P_LblWidth and P_Unit, then rebuilds one button per occupied slot
' and routes the property editors' Validated events to SetBarCodelabel. Button6 or F2 closes with
' P_FormSave True; Button5, Escape and lblClose close with it False.
Imports CybeVia.Module_Variables
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class frmChequeDesigner
    ''' <summary>
    ''' Compared against "Item Based", "Account Based" and "Voucher Based" to choose the default
    ''' data field when a field becomes a Data Field or Bar-Code.
    ''' </summary>
    Public P_BaCdeType
    ''' <summary>
    ''' When this equals "Excel Sheet", the value picker lists spreadsheet column letters instead of
    ''' database field names, and its caption reads "Excel Column".
    ''' </summary>
    Public P_PickBrCde

    Dim rc As ResizeableControlNew
    ''' <summary>
    ''' Screen-to-actual scale factor computed in Load, capped at 3 and shown to the user in lblSize
    ''' and Label3.
    ''' </summary>
    Dim P_Margin
    ''' <summary>
    ''' Drag origin: the button's position and the cursor offset inside it when the mouse went down.
    ''' </summary>
    Dim m_X, m_Y, m_Top, m_Left As Single
    ''' <summary>
    ''' Format name, label size and unit are all read in Load, so the caller must set them before
    ''' the form is shown.
    ''' </summary>
    Public P_SelectedFormat
    Public P_LblHeight
    Public P_LblWidth
    ''' <summary>
    ''' "Inches" is taken as inches; any other value is treated as millimetres.
    ''' </summary>
    Public P_Unit
    ''' <summary>
    ''' Highest slot number handed out so far. Load leaves it at the last occupied slot because that
    ''' loop runs upward.
    ''' </summary>
    Dim i As Integer
    ''' <summary>
    ''' Slot number of the button whose properties are currently in GroupBox1.
    ''' </summary>
    Dim SelectedButn As Integer
    Dim P_Bool As Boolean
    Dim P_txtSTr As String
    Dim P_Count As Integer
    ''' <summary>
    ''' True only while Load is rebuilding buttons from the slots.
    ''' </summary>
    Dim P_First As Boolean
    Dim P_ACT22 As Object = New KP_BarCodeBales
    Dim P_LastTop, P_LastLeft

    Public Sub New()
        InitializeComponent()
        ' These handlers are attached here with AddHandler rather than through Handles clauses.
        AddHandler Button4.Click, AddressOf Button4_Click_1
        AddHandler CheckBox1.CheckedChanged, AddressOf CheckBox1_CheckedChanged
        AddHandler BtnChequeIMG.Click, AddressOf BtnChequeIMG_Click
        AddHandler TabControl1.Selected, AddressOf TabControl1_Selected
    End Sub

    ''' <summary>
    ''' Fills a slot with default settings taken from a button's geometry, colours and font. Where a
    ''' property is assigned twice, the later assignment wins, so BarWidth ends as the button width
    ''' and Caption ends empty.
    ''' </summary>
    Private Sub SetDummyTextForLable(ByVal P_ButtinID As Integer, ByVal Btn As Button)
        P_BarLabels(P_ButtinID).BarWidth = 250
        P_BarLabels(P_ButtinID).Caption = 500
        P_BarLabels(P_ButtinID).LabelNo = "Label" & P_ButtinID
        P_BarLabels(P_ButtinID).Labeltype = "Plain Text"
        P_BarLabels(P_ButtinID).ExcelColumn = ""
        P_BarLabels(P_ButtinID).Caption = ""
        P_BarLabels(P_ButtinID).ImagePath = ""
        P_BarLabels(P_ButtinID).BarWidth = Btn.Width
        P_BarLabels(P_ButtinID).BarCaption = "N"
        P_BarLabels(P_ButtinID).BarCaptionOnly = "N"
        P_BarLabels(P_ButtinID).ApplyRotation = "N"
        P_BarLabels(P_ButtinID).Angel = 360
        P_BarLabels(P_ButtinID).Top = Btn.Top
        P_BarLabels(P_ButtinID).Left = Btn.Left
        P_BarLabels(P_ButtinID).Height = Btn.Height
        P_BarLabels(P_ButtinID).Width = Btn.Width
        P_BarLabels(P_ButtinID).PlaceMentofText = "Horizontal"
        P_BarLabels(P_ButtinID).AlignMent = "Left"
        P_BarLabels(P_ButtinID).BackColor = Btn.BackColor
        P_BarLabels(P_ButtinID).ForeColor = Btn.ForeColor
        P_BarLabels(P_ButtinID).FontName = Btn.Font.Name
        P_BarLabels(P_ButtinID).StrikeOut = "N"
        P_BarLabels(P_ButtinID).UnderLine = "N"
        P_BarLabels(P_ButtinID).FontStyle = "Regular"
        P_BarLabels(P_ButtinID).FontSize = Btn.Font.Size
        P_BarLabels(P_ButtinID).MaxChar = 40
        P_BarLabels(P_ButtinID).MaxDeci = 2
        P_BarLabels(P_ButtinID).BarCodeFont = "Linear"
        P_BarLabels(P_ButtinID).BarCodeType = "Simple"
        P_BarLabels(P_ButtinID).BarCodeComposite = ""
        P_BarLabels(P_ButtinID).EnableBarcodeCoding = "N"
        P_BarLabels(P_ButtinID).BarcodeCodingStructure = ""
    End Sub
    ''' <summary>
    ''' Records the drag origin. Dragging starts only when no outline is drawn, so a resize in
    ''' progress is not also treated as a move.
    ''' </summary>
    Private Sub Button_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        m_Top = CType(sender, Button).Top
        m_Left = CType(sender, Button).Left
        m_X = e.X
        m_Y = e.Y
        If mOutlineDrawn = False Then
            m_Down = True
        End If
    End Sub

    Private Sub Button_KeyDown(sender As Object, e As KeyEventArgs)
        ' Key code 46 is the Delete key. Blanking LabelNo makes Load's loop skip this slot, so the
        ' field does not come back when the form reopens.
        If e.KeyCode = 46 Then
            P_BarLabels(CType(sender, Button).Tag) = Nothing
            P_BarLabels(CType(sender, Button).Tag) = Nothing
            P_BarLabels(CType(sender, Button).Tag).LabelNo = ""
            PictureBox4.Controls.Remove(CType(sender, Button))
            GroupBox1.Enabled = False
            GroupBox1.Text = ""
            BlankMe()
        End If
    End Sub
    Private Sub Button_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' The button moves only on every other event. On the events in between, the new position
        ' becomes the base, because e.X and e.Y are measured from the button, which has just
        ' moved.
        Static MoveOnThisEvent As Boolean
        If (m_Down = True) And (mOutlineDrawn = False) Then
            MoveOnThisEvent = Not (MoveOnThisEvent)
            If MoveOnThisEvent = True Then
                CType(sender, Button).Top = m_Top + (e.Y - m_Y)
                CType(sender, Button).Left = m_Left + (e.X - m_X)
                ' Clamps the button inside PictureBox4. For example, with a 600-pixel-wide surface
                ' and a 100-pixel-wide button, Left is held between 0 and 500.
                If CType(sender, Button).Top < 0 Then CType(sender, Button).Top = 0
                If CType(sender, Button).Left < 0 Then CType(sender, Button).Left = 0
                If CType(sender, Button).Left > Val(PictureBox4.Width - CType(sender, Button).Width) Then CType(sender, Button).Left = Val(PictureBox4.Width - CType(sender, Button).Width)
                If CType(sender, Button).Top > Val(PictureBox4.Height - CType(sender, Button).Height) Then CType(sender, Button).Top = Val(PictureBox4.Height - CType(sender, Button).Height)
            Else
                m_Top = CType(sender, Button).Top
                m_Left = CType(sender, Button).Left
            End If
        End If
    End Sub
    Public Sub onButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only buttons tagged with a slot number select a field. Selecting loads that slot's
        ' settings through ReadFromCommandButton.
        If CType(sender, Button).Tag IsNot Nothing Then
            GroupBox1.Enabled = True
            GroupBox1.Text = "Properties    " & "(Label : " & CType(sender, Button).Tag & ")"
            SelectedButn = CType(sender, Button).Tag
            ReadFromCommandButton(SelectedButn, CType(sender, Button))
        End If
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        P_FormSave = False
        Me.Close() : Me.Dispose()
    End Sub
   
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True

        ' Advances past the last slot, and GetLastLabel then settles the final number before
        ' NewButton creates the field.
        i = i + 1

        i = GetLastLabel(i)

        NewButton(i, True)

    End Sub

    Private Sub KpListBox1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles KpListBox1.Text_KeyDown
        ' Key code 13 is Enter. The chosen type comes from the open list if it is visible,
        ' otherwise from the typed text.
        If e.KeyCode = 13 Then
            Dim P_Str As String
            If KpListBox1.ListBox1.Visible = True Then
                P_Str = KpListBox1.ListBox1.Text
            Else
                P_Str = KpListBox1.TextBox1.Text
            End If
            ' Tag remembers the last type applied. An empty entry, or the same type again in any
            ' letter case, is ignored so the field is not reset.
            If IsNothing(KpListBox1.TextBox1.Tag) = True Then
                KpListBox1.TextBox1.Tag = ""
            End If
            If Len(P_Str) = 0 Or UCase(KpListBox1.TextBox1.Tag) = UCase(P_Str) Then
                Exit Sub
            End If
            KpListBox1.TextBox1.Tag = P_Str
            SetLabels(P_Str)
            ' Plain Text is edited in txtValue, while Data Field and Bar-Code use the KpListBox2
            ' picker. Image matches neither branch, so the editors stay as they were.
            If P_Str = "Plain Text" Then
                txtValue.Visible = True
                KpListBox2.Visible = False
                txtValue.TabIndex = 2
                Label4.Text = "Value"
            ElseIf P_Str = "Data Field" Or P_Str = "Bar-Code" Then
                txtValue.Visible = False
                KpListBox2.Visible = True
                KpListBox2.TabIndex = 2
                If P_PickBrCde = "Excel Sheet" Then
                    Label4.Text = "Excel Column"
                Else
                    Label4.Text = "Value"
                End If

                ' For a spreadsheet source with no column chosen yet, the first entry ("A") is
                ' selected. Otherwise the default field follows P_BaCdeType.
                If KpListBox2.TextBox1.Text = "" And P_PickBrCde = "Excel Sheet" Then
                    KpListBox2.ListBox1.SelectedIndex = 0
                    KpListBox2.TextBox1.Text = KpListBox2.ListBox1.Text
                ElseIf P_BaCdeType = "Item Based" Then
                    KpListBox2.ListBox1.Text = "Item_Name"
                    KpListBox2.TextControl = "Item_Name"
                ElseIf P_BaCdeType = "Account Based" Then
                    KpListBox2.ListBox1.Text = "Party_Name"
                    KpListBox2.TextControl = "Party_Name"
                ElseIf P_BaCdeType = "Voucher Based" Then
                    KpListBox2.ListBox1.Text = "Company_Name"
                    KpListBox2.TextControl = "Company_Name"
                End If

            End If
        End If
    End Sub
    Private Sub KpListBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox1.Load
        KpListBox1.ListBox1.Items.Clear()
        KpListBox1.ListBox1.Items.Add("Data Field")
        KpListBox1.ListBox1.Items.Add("Image")
        KpListBox1.ListBox1.Items.Add("Plain Text")
    End Sub

    Private Sub KpListBox2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox2.Load
        KpListBox2.ListBox1.Items.Clear()
        Dim II, III As Short
        ' Lists 26 single columns A to Z, then 234 two-letter columns AA to IZ, giving 260 entries
        ' in all.
        If P_PickBrCde = "Excel Sheet" Then
            For II = Asc("A") To Asc("Z")
                KpListBox2.ListBox1.Items.Add(ChrW(II))
            Next

            For II = Asc("A") To Asc("I")
                For III = Asc("A") To Asc("Z")
                    KpListBox2.ListBox1.Items.Add(ChrW(II) & ChrW(III))
                Next
            Next
        Else
            Dim P_Rs As New ADODB.Recordset
            Dim P_Qur As String = ""
            ' Field names come from PrintCategory rows titled Cheque_Printing, in alphabetical
            ' order, through the shared KP_Conn connection.
            P_Qur = " Select   FieldName    from PrintCategory Where    TiTle  In( 'Cheque_Printing' )    Order By  FieldName"
            P_Rs.Open(P_Qur, KP_Conn, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockBatchOptimistic)
            Do While P_Rs.EOF = False
                KpListBox2.ListBox1.Items.Add(P_Rs.Fields("FieldName").Value.ToString)
                P_Rs.MoveNext()
            Loop
            P_Rs.Close()
            ' Preselects the payee print-name field as the default value.
            KpListBox2.ListBox1.Text = "Party_PrintName_Payment_Voucher"
            KpListBox2.TextControl = "Party_PrintName_Payment_Voucher"
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Previews only when at least one field button exists; otherwise the preview button
        ' disables itself.
        If PictureBox4.Controls.Count > 0 Then
            NewButton(SelectedButn, False)
            SetControlsForPreview()
        Else
            Button2.Enabled = False
        End If
    End Sub
    Private Sub txtFontStyle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFontStyle.Load
        txtFontStyle.ListBox1.Items.Clear()
        txtFontStyle.ListBox1.Items.Add("Regular")
        txtFontStyle.ListBox1.Items.Add("Italic")
        txtFontStyle.ListBox1.Items.Add("Bold")
        txtFontStyle.ListBox1.Items.Add("Bold Italic")
    End Sub

    Private Sub txtFontName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFontName.Load
        ' Fills the font picker with every font family installed on the machine.
        Dim objfont As New Drawing.Text.InstalledFontCollection()
        Dim family As FontFamily
        txtFontName.ListBox1.Items.Clear()
        txtFontName.ListBox1.ItemHeight = 4
        txtFontName.ListBox1.Height = 8
        For Each family In objfont.Families
            txtFontName.ListBox1.Items.Add(family.Name)
        Next
    End Sub
    Private Sub txtAlignment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlignment.Load
        txtAlignment.ListBox1.Items.Clear()
        txtAlignment.ListBox1.Items.Add("Left")
        txtAlignment.ListBox1.Items.Add("Right")
        txtAlignment.ListBox1.Items.Add("Centre")
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        OpenFileDialog1.Filter = "JPEG files (*.jpg)|*.jpg|Bitmap files (*.bmp)|*.bmp"
        ' Cancelling leaves the slot's image path and the button unchanged.
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then
            txtImg.TextControl = OpenFileDialog1.FileName
            P_BarLabels(SelectedButn).ImagePath = txtImg.TextControl
            Dim LabelButton As Button
            LabelButton = PictureBox4.Controls("StaticButton" & SelectedButn)
            ' The picture is copied into a bitmap sized to the button, and the file-backed bitmap
            ' is then disposed so the image file is not kept locked.
            Dim X As New Bitmap(txtImg.TextControl)
            Dim Y As Bitmap
            Y = New Bitmap(X, LabelButton.Width, LabelButton.Height)
            X.Dispose()
            LabelButton.Image = Y
        Else
            Exit Sub
        End If
    End Sub
    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Builds a QR code for a slot. The slot's FontSize sets the module scale, its colours set
    ''' foreground and background, and its Caption is put in front of the data before encoding.
    ''' </summary>
    Private Function GetQrCodeImage(ByVal P_Prow As Integer, ByVal inputData As String) As Bitmap
        Dim encoder As ThoughtWorks.QRCode.Codec.QRCodeEncoder = New ThoughtWorks.QRCode.Codec.QRCodeEncoder()

        Dim fgColor As System.Drawing.Color = P_BarLabels(P_Prow).ForeColor
        Dim bgColor As System.Drawing.Color = P_BarLabels(P_Prow).BackColor

        encoder.QRCodeScale = P_BarLabels(P_Prow).FontSize
        encoder.QRCodeBackgroundColor = bgColor
        encoder.QRCodeForegroundColor = fgColor

        Dim img As System.Drawing.Image = encoder.Encode(P_BarLabels(P_Prow).Caption & inputData)

        ' Returns a copy of the encoder's image as a Bitmap.
        Dim qrCode As Bitmap = New Bitmap(img)

        Return qrCode
    End Function

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        P_FormSave = True
        Me.Close() : Me.Dispose()
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        P_FormSave = False
        Me.Close() : Me.Dispose()
    End Sub
    Private Sub frmChequeDesigner_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown
        ' F2 saves and Escape cancels, using the same handlers as the buttons.
        If e.KeyCode = Keys.F2 Then Button6_Click(sender, e)
        If e.KeyCode = Keys.Escape Then Button5_Click(sender, e)
    End Sub
    Private Sub frmChequeDesigner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PictureBox2.Width = My.Computer.Screen.Bounds.Size.Width
        lblClose.Left = PictureBox2.Width - 25
        Label1.Text = "Cheque Configuration for Format :  " & P_SelectedFormat

        LblTit.Text = "Cheque Designer   " & "( Height : " & P_LblHeight & "   , Width : " & P_LblWidth & " in " & P_Unit & " )"

        Dim g As Graphics

        g = Me.CreateGraphics
        ' Converts label size to pixels using the screen DPI. Millimetres are first converted to
        ' inches (0.0393701 inch per mm). For example, 8 x 3.5 inches at 96 DPI gives 768 x 336
        ' pixels.
        If P_Unit = "Inches" Then
            PictureBox4.Height = g.DpiX * P_LblHeight
            PictureBox4.Width = g.DpiX * P_LblWidth
        Else
            PictureBox4.Height = P_LblHeight * 0.0393701 * g.DpiX
            PictureBox4.Width = P_LblWidth * 0.0393701 * g.DpiX
        End If

        ' The surface must fit a 600 x 500 area, so the smaller ratio wins. In the 768 x 336
        ' example, 600/768 is 0.78 and 500/336 is 1.49, so the scale is 0.78.
        Dim W1 As Object = FormatNumber(600 / PictureBox4.Width, 2)
        Dim H1 As Object = FormatNumber(500 / PictureBox4.Height, 2)

        If Val(W1) < Val(H1) Then
            P_Margin = W1
        Else
            P_Margin = H1
        End If

        ' Small labels are enlarged at most three times.
        If P_Margin > 3 Then
            P_Margin = 3
        End If
        lblSize.Text = "( Configurable area is '" & P_Margin & "' times of actual size )"

        Label3.Text = "( Preview area is '" & P_Margin & "' times of actual size )"
        PictureBox4.Width = PictureBox4.Width * P_Margin
        PictureBox4.Height = PictureBox4.Height * P_Margin
        ' Centres the scaled surface within the 600-pixel band and lines the preview strip up
        ' under it.
        PictureBox4.Left = PictureBox4.Left + ((600 - PictureBox4.Width) / 2)
        CmdBarCodePreview.Left = PictureBox4.Left
        CmdBarCodePreview.Width = PictureBox4.Width

        g.Dispose()

        ' Each property editor refreshes the selected field when it loses focus after validation.
        ' txtValue, txtFontName and txtAlignment are attached twice, so the refresh runs twice for
        ' those.
        AddHandler txtValue.Validated, AddressOf SetBarCodelabel
        AddHandler KpListBox1.Validated, AddressOf SetBarCodelabel
        AddHandler KpListBox2.Validated, AddressOf SetBarCodelabel
        AddHandler txtFontName.Validated, AddressOf SetBarCodelabel
        AddHandler txtAlignment.Validated, AddressOf SetBarCodelabel
        AddHandler txtValue.Validated, AddressOf SetBarCodelabel
        AddHandler TxtTop.Validated, AddressOf SetBarCodelabel
        AddHandler txtLeft.Validated, AddressOf SetBarCodelabel
        AddHandler TxtHeigt.Validated, AddressOf SetBarCodelabel
        AddHandler txtWidth.Validated, AddressOf SetBarCodelabel
        AddHandler txtAlignment.Validated, AddressOf SetBarCodelabel
        AddHandler txtPaddingChar.Validated, AddressOf SetBarCodelabel
        AddHandler txtUndrline.Validated, AddressOf SetBarCodelabel
        AddHandler txtFontName.Validated, AddressOf SetBarCodelabel
        AddHandler txtStrike.Validated, AddressOf SetBarCodelabel
        AddHandler txtFontStyle.Validated, AddressOf SetBarCodelabel
        AddHandler txtMaxChar.Validated, AddressOf SetBarCodelabel
        AddHandler txtMaxdec.Validated, AddressOf SetBarCodelabel
        AddHandler txtBCaption.Validated, AddressOf SetBarCodelabel
        AddHandler txtFontSize.Validated, AddressOf SetBarCodelabel
        AddHandler txtImg.Validated, AddressOf SetBarCodelabel
  
        ' Starts from an empty surface so reopening does not duplicate buttons.
        PictureBox4.Controls.Clear()

        Dim P_ItemCount As String
        P_First = True

        ' Slots run from 1 to 100, all read past the gaps deleted labels leave. A slot with a non-empty
        ' LabelNo holds a label.
        For II As Integer = 1 To 100
            P_ItemCount = ""
            P_ItemCount = P_BarLabels(II).LabelNo
            If Len(P_ItemCount) > 0 Then
                Dim P_Button As Button = New Button()
                P_Button.Name = "StaticButton" & II
                ' The button's name and Tag both carry the slot number, which the click, image and
                ' delete handlers depend on.
                P_Button.Tag = II
                PictureBox4.Controls.Add(P_Button)
                P_Button.Visible = True
                P_Button.BringToFront()
                ReadFromCommandButton(II, P_Button)
                ' Each rebuilt button is made the selected one in turn, so SetBarCodelabel applies
                ' to that slot. The last occupied slot stays selected when the loop ends.
                SelectedButn = II
                SetBarCodelabel()
                GroupBox1.Text = "Properties    " & "(Label : " & II & ")"

                ' Each button gets a new ResizeableControlNew, but rc only keeps the last one.
                rc = New ResizeableControlNew(P_Button)

                ToolTip1.SetToolTip(P_Button, "Label : " & II)
                AddHandler P_Button.Paint, AddressOf BtnLiPaint
                AddHandler P_Button.Click, AddressOf onButtonClick
                AddHandler P_Button.MouseDown, AddressOf Button_MouseDown
                AddHandler P_Button.MouseMove, AddressOf Button_MouseMove
                AddHandler P_Button.MouseUp, AddressOf Button_MouseUp
                AddHandler P_Button.KeyDown, AddressOf Button_KeyDown
                P_Button.Refresh()
                i = II
                ' The first field found enables the properties group and clears both drag flags.
                If GroupBox1.Enabled = False Then
                    GroupBox1.Enabled = True
                    mOutlineDrawn = False
                    m_Down = False
                End If
            End If
        Next
        P_First = False
    End Sub


    Private Sub frmChequeDesigner_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged
    End Sub
End Class

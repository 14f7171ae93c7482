' Implements the interactive part of a label designer form, where each label is a Button placed on
' PictureBox4 whose Tag indexes a record in P_BarLabels. Dragging uses state shared by the mouse
' handlers (m_Top, m_Left, m_X, m_Y, m_Down, MoveOnThisEvent). Clicking a button stores its index
' in SelectedButn and loads its properties into GroupBox1, and later edits write back through that
' index. Load handlers fill the drop-down lists with fixed choices, and form-level keys move
' between tabs, save or quit.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports ThoughtWorks.QRCode.Codec.QRCodeEncoder
Imports BarcodeLib

Partial Public Class FrmBarCodeDesigner
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the record at P_ButtinID with defaults for a newly placed label, taking position,
    ''' size, colours and font from Btn. P_Default1 and P_Default2 override the label type and
    ''' bar-code font once each: they are cleared as soon as they are applied, so the next label
    ''' gets "Plain Text" and "Linear" again unless they are set anew.
    ''' </summary>
    Private Sub SetDummyTextForLable(ByVal P_ButtinID As Integer, ByVal Btn As Button)
        P_BarLabels(P_ButtinID).BarWidth = 250
        P_BarLabels(P_ButtinID).Caption = 500
        P_BarLabels(P_ButtinID).LabelNo = "Label" & P_ButtinID
        P_BarLabels(P_ButtinID).Labeltype = "Plain Text"
        If Not P_Default1 = "" Then P_BarLabels(P_ButtinID).Labeltype = P_Default1 : P_Default1 = ""
        P_BarLabels(P_ButtinID).ExcelColumn = ""
        P_BarLabels(P_ButtinID).Caption = ""
        P_BarLabels(P_ButtinID).ImagePath = ""
        P_BarLabels(P_ButtinID).BarWidth = Btn.Width
        P_BarLabels(P_ButtinID).BarCaption = "N"
        P_BarLabels(P_ButtinID).BarCaptionOnly = "N"
        P_BarLabels(P_ButtinID).ApplyRotation = "N"
        ' Uses 360 as the no-rotation angle, which is one of the choices that txtAngel_Load
        ' offers.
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
        If Not P_Default2 = "" Then P_BarLabels(P_ButtinID).BarCodeFont = P_Default2 : P_Default2 = ""
        P_BarLabels(P_ButtinID).BarCodeType = "Simple"
        P_BarLabels(P_ButtinID).BarCodeComposite = ""
        P_BarLabels(P_ButtinID).EnableBarcodeCoding = "N"
        P_BarLabels(P_ButtinID).BarcodeCodingStructure = ""
        P_BarLabels(P_ButtinID).ApplyFormula = "N"
        P_BarLabels(P_ButtinID).FormulaMethod = ""
    End Sub
    ''' <summary>
    ''' Records where the button was and where inside it the mouse was grabbed; Button_MouseMove
    ''' measures the drag from these. The drag only starts while mOutlineDrawn is False.
    ''' </summary>
    Private Sub Button_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.m_Top = CType(sender, Button).Top
        Me.m_Left = CType(sender, Button).Left
        Me.m_X = e.X
        Me.m_Y = e.Y
        If mOutlineDrawn = False Then
            m_Down = True
        End If
    End Sub
    ''' <summary>
    ''' Delete clears the label's record through the index in the button's Tag, removes the button
    ''' from the design surface, and disables and clears the properties panel.
    ''' </summary>
    Private Sub Button_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = System.Windows.Forms.Keys.Delete Then
            P_BarLabels(CType(sender, Button).Tag) = Nothing
            P_BarLabels(CType(sender, Button).Tag) = Nothing
            P_BarLabels(CType(sender, Button).Tag).LabelNo = ""
            Me.PictureBox4.Controls.Remove(CType(sender, Button))
            GroupBox1.Enabled = False
            GroupBox1.Text = ""
            BlankMe()
        End If
    End Sub
    ''' <summary>
    ''' e.X and e.Y are relative to the button, so moving the button shifts the frame they are
    ''' measured in. MoveOnThisEvent makes only every other event move the button, and the events
    ''' between refresh the base position. Example: grab at X=10 with Left=100; the mouse moves 5
    ''' px, so e.X=15 and Left=105; the next event sees e.X=10 again and sets m_Left=105; another 5
    ''' px gives Left=110.
    ''' </summary>
    Private Sub Button_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If m_Down = True And mOutlineDrawn = False Then
            MoveOnThisEvent = Not MoveOnThisEvent
            If MoveOnThisEvent = True Then
                CType(sender, Button).Top = m_Top + (e.Y - m_Y)
                CType(sender, Button).Left = m_Left + (e.X - m_X)
                ' Clamps the button inside PictureBox4 so that it can't be dragged past any edge.
                If CType(sender, Button).Top < 0 Then
                    CType(sender, Button).Top = 0
                End If
                If CType(sender, Button).Left < 0 Then
                    CType(sender, Button).Left = 0
                End If
                If CType(sender, Button).Left > Val(PictureBox4.Width - CType(sender, Button).Width) Then
                    CType(sender, Button).Left = Val(PictureBox4.Width - CType(sender, Button).Width)
                End If
                If CType(sender, Button).Top > Val(PictureBox4.Height - CType(sender, Button).Height) Then
                    CType(sender, Button).Top = Val(PictureBox4.Height - CType(sender, Button).Height)
                End If
            Else
                m_Top = CType(sender, Button).Top
                m_Left = CType(sender, Button).Left
            End If
        End If
    End Sub
    ''' <summary>
    ''' The Tag is the label's index in P_BarLabels, and buttons without a Tag are ignored. The
    ''' index becomes SelectedButn, which the property handlers below use as their target.
    ''' </summary>
    Public Sub onButtonClick(ByVal sender As Object, ByVal e As System.EventArgs)
        '' on click on command Button in Picture Box      
        If Not CType(sender, Button).Tag Is Nothing Then
            GroupBox1.Enabled = True
            GroupBox1.Text = "Properties    (Label : " & CType(sender, Button).Tag & ")"
            SelectedButn = CType(sender, Button).Tag
            ReadFromCommandButton(SelectedButn, CType(sender, Button))
        End If
    End Sub
    Private Sub lblClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Leaves P_FormSave False so that closing through this label counts as leaving without
        ' saving.
        P_FormSave = False
        Me.Close() : Me.Dispose()
    End Sub
    Private Sub FrmBarCodeDesigner_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Alt+S calls Button6_Click. F1 steps back one tab and F2 steps forward one tab, and F2 on
        ' the last tab calls Button6_Click too. Each branch exits so that one key press moves only
        ' one tab.
        If e.KeyCode = Keys.S And e.Alt = True Then Button6_Click(sender, e)
        If e.KeyCode = Keys.F1 Then
            If TabControl1.SelectedIndex = 1 Then TabControl1.SelectTab(0) : Exit Sub
            If TabControl1.SelectedIndex = 2 Then TabControl1.SelectTab(1) : Exit Sub
        End If
        If e.KeyCode = Keys.F2 Then
            If TabControl1.SelectedIndex = 0 Then TabControl1.SelectTab(1) : Exit Sub
            If TabControl1.SelectedIndex = 1 Then TabControl1.SelectTab(2) : Exit Sub
            If TabControl1.SelectedIndex = 2 Then Button6_Click(sender, e) : Exit Sub
        End If
        ' Escape asks for confirmation through the shared frmMsgYesNo dialog, which reports the
        ' answer in YesNoClick. The value is reset to 0 first so that an earlier answer can't
        ' trigger Button5_Click.
        If e.KeyCode = Keys.Escape Then
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.Question
            frmMsgYesNo.lblTitle.Text = "Quit !"
            frmMsgYesNo.lblMsg.Text = "Do you want to Quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()
            If YesNoClick = 1 Then Button5_Click(sender, e)
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GroupBox1.Enabled = True
        Button4.Enabled = True
        Button2.Enabled = True
        ' Increments the counter, passes it through GetLastLabel, and creates a new button with
        ' the number it returns.
        i = i + 1
        i = GetLastLabel(i)
        NewButton(i, True)
    End Sub
    ''' <summary>
    ''' On Enter, reads the choice from the list when it is open, otherwise from the text box. The
    ''' text box's Tag holds the last type applied, so an empty entry, or one equal to it ignoring
    ''' case, does nothing.
    ''' </summary>
    Private Sub KpListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles KpListBox1.Text_KeyDown
        Dim tmp$
        If e.KeyCode = Keys.Enter Then
            If KpListBox1.ListBox1.Visible = True Then tmp$ = KpListBox1.ListBox1.Text _
                Else tmp$ = KpListBox1.TextBox1.Text
            If IsNothing(KpListBox1.TextBox1.Tag) = True Then KpListBox1.TextBox1.Tag = ""
            If Len(tmp) = 0 Or (UCase(KpListBox1.TextBox1.Tag) = UCase(tmp$)) Then Exit Sub
            KpListBox1.TextBox1.Tag = tmp
            SetLabels(tmp$)
            ' "Plain Text" is typed into txtValue, while "Data Field" and "Bar-Code" are picked
            ' from KpListBox2. "Image" matches neither branch and leaves the visibility unchanged.
            If tmp$ = "Plain Text" Then
                txtValue.Visible = True
                KpListBox2.Visible = False
                txtValue.TabIndex = 2
                Label4.Text = "Value"
            ElseIf tmp$ = "Data Field" Or tmp$ = "Bar-Code" Then
                txtValue.Visible = False
                KpListBox2.Visible = True
                KpListBox2.TabIndex = 2
                If P_PickBrCde = "Excel Sheet" Then Label4.Text = "Excel Column" _
                Else Label4.Text = "Value"
                ' When KpListBox2 is empty, the first Excel column is preselected for Excel
                ' sources. Otherwise a field name that depends on P_BaCdeType is preselected, and
                ' any other P_BaCdeType leaves it empty.
                If KpListBox2.TextBox1.Text = "" And P_PickBrCde = "Excel Sheet" Then
                    KpListBox2.ListBox1.SelectedIndex = 0 : KpListBox2.TextBox1.Text = KpListBox2.ListBox1.Text
                ElseIf KpListBox2.TextBox1.Text = "" Then
                    If P_BaCdeType = "Item Master Based" Then
                        KpListBox2.ListBox1.Text = "Item_Name"
                        KpListBox2.TextControl = "Item_Name"
                    ElseIf P_BaCdeType = "Account Master Based" Then
                        KpListBox2.ListBox1.Text = "Party_Name"
                        KpListBox2.TextControl = "Party_Name"
                    ElseIf P_BaCdeType = "Inventory Voucher Based" Then
                        KpListBox2.ListBox1.Text = "Company_Name"
                        KpListBox2.TextControl = "Company_Name"
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' These four entries are the label types that KpListBox1_KeyDown handles.
    ''' </summary>
    Private Sub KpListBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KpListBox1.Load
        KpListBox1.ListBox1.Items.Clear()
        KpListBox1.ListBox1.Items.Add("Bar-Code")
        KpListBox1.ListBox1.Items.Add("Data Field")
        KpListBox1.ListBox1.Items.Add("Image")
        KpListBox1.ListBox1.Items.Add("Plain Text")
    End Sub
    ''' <summary>
    ''' Button2_Click calls NewButton with the selected label's index and False; with nothing on the
    ''' design surface it disables itself.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If PictureBox4.Controls.Count > 0 Then
            NewButton(SelectedButn, False)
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
    ''' <summary>
    ''' Lists the family name of every installed font, so any listed name can be used to build a
    ''' font on this machine.
    ''' </summary>
    Private Sub txtFontName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFontName.Load
        Dim installedFontCollection As New System.Drawing.Text.InstalledFontCollection()
        ' Get the array of FontFamily objects.
        txtFontName.ListBox1.Items.Clear()
        txtFontName.ListBox1.ItemHeight = 4
        txtFontName.ListBox1.Height = 8
        Dim fontFamilies() As FontFamily = installedFontCollection.Families
        Dim fontFamily As FontFamily
        For Each fontFamily In fontFamilies
            txtFontName.ListBox1.Items.Add(fontFamily.Name)
        Next fontFamily
    End Sub
    Private Sub txtAlignment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlignment.Load
        txtAlignment.ListBox1.Items.Clear()
        txtAlignment.ListBox1.Items.Add("Left")
        txtAlignment.ListBox1.Items.Add("Right")
        txtAlignment.ListBox1.Items.Add("Centre")
    End Sub
    Private Sub TxtPlaceMent_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtPlaceMent.Load
        TxtPlaceMent.ListBox1.Items.Clear()
        TxtPlaceMent.ListBox1.Items.Add("Horizontal")
        TxtPlaceMent.ListBox1.Items.Add("Vertical")
    End Sub
    ''' <summary>
    ''' The chosen colour is kept as cmdColors' BackColor, and SetBarCodelabel is called after it
    ''' changes.
    ''' </summary>
    Private Sub pickcolor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pickcolor.Click
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.cmdColors.BackColor = Me.ColorDialog1.Color
            SetBarCodelabel()
        End If
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Only JPEG and BMP files are offered. The chosen path is stored on the selected label,
        ' and a preview scaled to the label's size is shown on the button named "StaticButton"
        ' plus the index.
        OpenFileDialog1.Filter = "JPEG files (*.jpg)|*.jpg|Bitmap files (*.bmp)|*.bmp"
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtImg.TextControl = OpenFileDialog1.FileName
            P_BarLabels(SelectedButn).ImagePath = txtImg.TextControl
            Dim CmdStatic As Button = PictureBox4.Controls("StaticButton" & SelectedButn)
            Dim DefaultImg As New Bitmap(txtImg.TextControl)
            Dim PreviewImg As New Bitmap(DefaultImg, CmdStatic.Width, CmdStatic.Height)
            ' The scaled copy is independent of the source bitmap, so the source can be disposed
            ' at once, which releases the file GDI+ keeps open for a Bitmap loaded from a path.
            DefaultImg.Dispose()
            Dim OldImg As Image = CmdStatic.Image
            CmdStatic.Image = PreviewImg
            ' The old image is disposed only after the new one is assigned, so the button never
            ' shows a disposed image.
            If OldImg IsNot Nothing Then OldImg.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Sets the back colour from the colour chosen in the dialog.
    ''' </summary>
    Private Sub PickBackColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PickBackColor.Click
        If ColorDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.CmdBackColor.BackColor = Me.ColorDialog1.Color
            SetBarCodelabel()
        End If
    End Sub
    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    ''' <summary>
    ''' These four angles are the rotation choices, and 360 is the one SetDummyTextForLable gives
    ''' new labels.
    ''' </summary>
    Private Sub txtAngel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAngel.Load
        txtAngel.ListBox1.Items.Clear()
        txtAngel.ListBox1.Items.Add("90")
        txtAngel.ListBox1.Items.Add("180")
        txtAngel.ListBox1.Items.Add("270")
        txtAngel.ListBox1.Items.Add("360")
    End Sub
End Class

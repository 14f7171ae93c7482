' This form edits the note text held in MasterStuctures.VchNotesDetails.VchNotes1. Load copies
' that text into the rich text box, and Save or F2 writes the box's plain Text back and closes, so
' the rich formatting is not stored. The title label drags the window using offsets captured on
' mouse down. Font and alignment lists are filled on load, and Button1 applies the chosen values
' to the current selection. Caret line and column labels refresh after key presses and mouse
' clicks.
Imports System.Drawing.Text
Imports System.Drawing.Printing
Public Class frmVchNotes
    ''' <summary>
    ''' True only between MouseDown and MouseUp on the title label, so plain mouse movement over it
    ''' does not move the form.
    ''' </summary>
    Dim drag As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner at grab time, keeping the grabbed point under
    ''' the cursor while dragging.
    ''' </summary>
    Dim mousex, mousey As Integer
    Dim fontName As String
    Dim fontSize As Single
    ''' <summary>
    ''' Last font built, and it is reused if the style text matches none of the known styles.
    ''' </summary>
    Dim f As System.Drawing.Font
    Dim fontAlign As String

    Public Sub New()
        InitializeComponent()
        AddHandler Me.KeyDown, AddressOf frmVchNotes_KeyDown
    End Sub

    Private Sub lblTitle_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True
        ' Example: cursor at screen X 500 with Left 300 gives mousex 200. Moving the cursor to 650
        ' then sets Left to 450.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub lblTitle_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub
    Private Sub lblTitle_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        drag = False
    End Sub
    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Together with F2, this is the only path that writes the note back. Closing any other way
        ' discards edits.
        MasterStuctures.VchNotesDetails.VchNotes1 = RichTxtVchNote.Text
        Me.Close()
    End Sub

    Private Sub frmVchNotes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RichTxtVchNote.Text = MasterStuctures.VchNotesDetails.VchNotes1
        Dim fonts As New InstalledFontCollection()
        For Each family As System.Drawing.FontFamily In fonts.Families
            txtFontname.ListBox1.Items.Add(family.Name)
        Next
        Dim i As Integer
        ' Adds 16 sizes, 7 through 22 inclusive.
        For i = 7 To 22
            txtFontSize.ListBox1.Items.Add(i)
        Next
        txtFontStyle.ListBox1.Items.Add("Bold")
        txtFontStyle.ListBox1.Items.Add("Italic")
        txtFontStyle.ListBox1.Items.Add("Regular")
        txtFontStyle.ListBox1.Items.Add("Underline")
        txtFontStyle.ListBox1.Items.Add("Strikeout")
        ' Index 2 is "Regular" in the order added above. TextBox1 is set separately because
        ' Button1 reads the TextBox1 values, not the list selections.
        txtFontStyle.ListBox1.SelectedIndex = 2
        txtFontStyle.TextBox1.Text = "Regular"
        txtFontname.TextBox1.Text = "Courier New"
        txtFontname.ListBox1.Text = "Courier New"
        KpListDefault2.ListBox1.Items.Add("Center")
        KpListDefault2.ListBox1.Items.Add("Left")
        KpListDefault2.ListBox1.Items.Add("Right")
        ' Index 1 is "Left" in the order added above.
        KpListDefault2.ListBox1.SelectedIndex = 1

        KpListDefault2.TextBox1.Text = "Left"
        txtFontSize.TextBox1.Text = 8
        f = New System.Drawing.Font("Courier New", 8, FontStyle.Regular)
        RichTxtVchNote.SelectionFont = f
        RichTxtVchNote.SelectionAlignment = HorizontalAlignment.Left

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        fontName = txtFontname.TextBox1.Text
        ' Implicit string-to-Single conversion, so non-numeric text raises an InvalidCastException
        ' here.
        fontSize = txtFontSize.TextBox1.Text
        ' If no branch matches, f keeps its previous font, and the new name and size are ignored
        ' as well.
        If txtFontStyle.TextBox1.Text = "Bold" Then
            f = New System.Drawing.Font(fontName, fontSize, FontStyle.Bold)
        ElseIf txtFontStyle.TextBox1.Text = "Italic" Then
            f = New System.Drawing.Font(fontName, fontSize, FontStyle.Italic)
        ElseIf txtFontStyle.TextBox1.Text = "Regular" Then
            f = New System.Drawing.Font(fontName, fontSize, FontStyle.Regular)
        ElseIf txtFontStyle.TextBox1.Text = "Underline" Then
            f = New System.Drawing.Font(fontName, fontSize, FontStyle.Underline)
        ElseIf txtFontStyle.TextBox1.Text = "Strikeout" Then
            f = New System.Drawing.Font(fontName, fontSize, FontStyle.Strikeout)
        End If
        ' With no selection, this sets the font for text typed next at the caret.
        RichTxtVchNote.SelectionFont = f
        ' Alignment stays unchanged if the text is none of the three listed values.
        If KpListDefault2.TextBox1.Text = "Center" Then
            RichTxtVchNote.SelectionAlignment = HorizontalAlignment.Center
        ElseIf KpListDefault2.TextBox1.Text = "Left" Then
            RichTxtVchNote.SelectionAlignment = HorizontalAlignment.Left
        ElseIf KpListDefault2.TextBox1.Text = "Right" Then
            RichTxtVchNote.SelectionAlignment = HorizontalAlignment.Right
        End If
        RichTxtVchNote.Focus()
    End Sub

    Private Sub RichTxtVchNote_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles RichTxtVchNote.KeyUp
        ' GetLineFromCharIndex is zero-based, so 1 is added. The column is zero-based: a caret
        ' after 3 characters of a line shows "Column : 3".
        lblLine.Text = "Line No : " & (RichTxtVchNote.GetLineFromCharIndex(RichTxtVchNote.SelectionStart) + 1)
        lblCol.Text = "Column : " & (RichTxtVchNote.SelectionStart - RichTxtVchNote.GetFirstCharIndexOfCurrentLine())
    End Sub

    Private Sub RichTxtVchNote_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RichTxtVchNote.MouseClick
        lblLine.Text = "Line No : " & (RichTxtVchNote.GetLineFromCharIndex(RichTxtVchNote.SelectionStart) + 1)
        lblCol.Text = "Column : " & (RichTxtVchNote.SelectionStart - RichTxtVchNote.GetFirstCharIndexOfCurrentLine())
    End Sub

    Private Sub RichTxtVchNote_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTxtVchNote.TextChanged

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

    End Sub
    ' Escape closes without saving; F2 saves as the Save button does.
    Private Sub frmVchNotes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then Me.Close()
        ' The KeyEventArgs is passed through, and cmdSave_Click does not use its arguments.
        If e.KeyCode = Keys.F2 Then cmdSave_Click(sender, e)
    End Sub
End Class

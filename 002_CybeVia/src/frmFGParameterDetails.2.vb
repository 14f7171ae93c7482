' Sizes and styles the parameter grid from stored column settings, and lets the form be dragged by
' its title label. GridColumnSetting reads the Parameter_In rows of the columnconfig table and
' applies each row's value to one of these: the grid width, the header height, the font, or a
' single column. It then widens the visible parameter columns to take up the width of hidden ones.
' The three title-label mouse handlers share the drag flag and the mousex and mousey offsets:
' MouseDown sets them, MouseMove uses them while the flag is set, and MouseUp clears the flag.
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.QRCodeEncoder
Imports ThoughtWorks.QRCode.Codec.Input
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports PdfSharp
Imports BarcodeLib
Partial Public Class frmFGParameterDetails
    Inherits System.Windows.Forms.Form

#Region "FORM LEVEL VARIABLE DECLARATION"

#End Region

#Region "FORM LEVEL FUNCTION FOR GRID CREATING AND  SETTING TOOLBAR"
    '-----------------------------------------------------------------------------------
    ' Procedure Name    :   GridColumnSetting
    ' Input Parameters      :   Nil
    ' Returns           :   Nil
    ' Description       :   Grid Column Setting Visible & Width Property
    '-----------------------------------------------------------------------------------
    Private Sub GridColumnSetting()
        Dim Rs As ADODB.Recordset
        Dim FontSize As Single = 9
        Dim fontName As String = "BOLD"
        Dim FirsrEnablecolumn As Integer
        Dim GridWid As Integer
        Dim ParaIdx As Integer
        Dim c As Integer

        'FOR GRID PROPERTY SETTING
        Rs = New ADODB.Recordset

        ' The width field means different things per tag: for most tags it is a pixel width, for
        ' Grid_Font_Type it is a style flag, and for Grid_Font_Size it is a point size. Rows whose
        ' tagname matches none of the branches are skipped.
        Rs = GlobalConstant.C_EQ.RunSqlQueryReturn("select srno,width,tagname from columnconfig where type='Parameter_In'", 1)
        Do While Not Rs.EOF
            If Rs.Fields("tagname").Value = "Grid_Width_In" Then
                KpGridW1.Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "Grid_Font_Type" Then
                ' A value of 0 picks bold and any other value picks regular; with no
                ' Grid_Font_Type row the default of bold stays.
                If Rs.Fields("Width").Value = 0 Then
                    fontName = "BOLD"
                Else
                    fontName = "REGULAR"
                End If
            ElseIf Rs.Fields("tagname").Value = "Grid_Font_Size" Then
                ' A zero or non-numeric size keeps the default of 9 points, since Val returns 0
                ' for text that does not begin with a number.
                If Val(Rs.Fields("Width").Value) > 0 Then FontSize = Val(Rs.Fields("Width").Value)
            ElseIf Rs.Fields("tagname").Value = "Grid_Header_Height_In" Then
                KpGridW1.Grid.ColumnHeadersHeight = Val(Rs.Fields("Width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param1" Then
                KpGridW1.Grid.Columns(GrdTag_Param1).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param2" Then
                KpGridW1.Grid.Columns(GrdTag_Param2).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param3" Then
                KpGridW1.Grid.Columns(GrdTag_Param3).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param4" Then
                KpGridW1.Grid.Columns(GrdTag_Param4).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_Param5" Then
                KpGridW1.Grid.Columns(GrdTag_Param5).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_MainQty" Then
                KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_AltQty" Then
                KpGridW1.Grid.Columns(GrdTag_AltQty).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_SubQty" Then
                KpGridW1.Grid.Columns(GrdTag_SubQty).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_MRP" Then
                KpGridW1.Grid.Columns(GrdTag_MRP).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_SalePrice1" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice1).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_SalePrice2" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice2).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_SalePrice3" Then
                KpGridW1.Grid.Columns(GrdTag_SalePrice3).Width = Val(Rs.Fields("width").Value)
            ElseIf Rs.Fields("tagname").Value = "GrdTag_P_In_LOTNo" Then
                KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = Val(Rs.Fields("width").Value)
            End If
            Rs.MoveNext()
        Loop
        Rs.Close()

        ' The font is built once after the loop, so the style and size rows can come in any order;
        ' only style and size come from the table, and the face is always Tahoma.
        If fontName = "BOLD" Then
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Bold)

        ElseIf fontName = "REGULAR" Then
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
            KpGridW1.Grid.Font = New Font("Tahoma", FontSize, FontStyle.Regular)
        End If

        GridWid = 0 : FirsrEnablecolumn = 0
        ' Column positions are taken as offsets from GrdTag_Param1, so the parameter columns must
        ' sit next to each other in the grid. Only the first ConfigNoOfParaDefine of them are
        ' checked, and the widths of the hidden ones are summed into GridWid.
        For ParaIdx = 0 To ConfigNoOfParaDefine - 1
            If KpGridW1.Grid.Columns(GrdTag_Param1 + ParaIdx).Visible = False Then
                If FirsrEnablecolumn = 0 Then FirsrEnablecolumn = ParaIdx
                GridWid = GridWid + KpGridW1.Grid.Columns(GrdTag_Param1 + ParaIdx).Width
            End If
        Next

        For c = 0 To ItemNoOfParaDefine - 1
            ' The hidden width is shared equally among the first ItemNoOfParaDefine columns. For
            ' example, hidden widths of 60 and 40 give a GridWid of 100, and with
            ' ItemNoOfParaDefine at 2 each column gains 50. An uneven share such as 100/3 is
            ' fractional and is rounded when stored as the integer width. If ItemNoOfParaDefine is
            ' 0 the loop body never runs, so no division takes place.
            KpGridW1.Grid.Columns(GrdTag_Param1 + c).Width = KpGridW1.Grid.Columns(GrdTag_Param1 + c).Width + GridWid / ItemNoOfParaDefine
        Next

    End Sub
#End Region

#Region "MOUSE MOVE EVENT"


    Private Sub lblTitle_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseDown
        drag = True  'Sets drag to true to allow mouse move code to activate
        ' Keeps the cursor's offset from the form's top-left corner, so the form does not jump to
        ' put its corner under the cursor once moving starts.
        mousex = Windows.Forms.Cursor.Position.X - Me.Left 'Sets x Location of mouse
        mousey = Windows.Forms.Cursor.Position.Y - Me.Top  'Sets y Location of mouse
    End Sub

    Private Sub lblTitle_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseMove
        If drag Then
            ' Subtracting the stored offset keeps the same point of the label under the cursor.
            ' Screen cursor coordinates are used rather than e.Location, because e is relative to
            ' the label, which moves along with the form.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey
            Me.Left = Windows.Forms.Cursor.Position.X - mousex
        End If
    End Sub

    Private Sub lblTitle_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblTitle.MouseUp
        ' Clearing the flag ends the drag, so MouseMove ignores movement until the next MouseDown.
        drag = False
    End Sub

#End Region


End Class

' Sets up the item purchase parameter form: it builds Access date literals, loads an image on
' first activation, handles keyboard shortcuts, and configures the parameter grid's columns from
' ParamColumnConfig. F12 copies the current voucher code and grid serial into shared temp values.
' A later paste looks up that row's item and bin and reloads the grid through LoadGridModify.
' Escape asks before closing and F2 runs the save handler. LoadColumnerField renames, sizes and
' hides grid columns from the configuration rows and records which Param column is the columner
' parameter.
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Imports System.Windows
Imports BarcodeLib
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports GALRAZO

Partial Public Class frmItemPurchaseParameter2
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Function Lists"
    ''' <summary>
    ''' Returns a space-padded Access date literal, e.g. 5 Mar 2021 gives " #05-Mar-2021# ", with
    ''' the month abbreviation taken from the current culture. A Date equal to CDate("00:00:00") (no
    ''' date part and a midnight time) is replaced by 01-Apr-1900. Because the parameter is ByRef,
    ''' the caller's variable changes too.
    ''' </summary>
    Public Function KP_DateQryAccess(ByRef KPDate As Date) As String
        Dim strKPDateQry As String
        strKPDateQry = ""
        Dim strDate As String
        If KPDate = CDate("00:00:00") Then KPDate = "01-Apr-1900" Else KPDate = KPDate
        strDate = Format(KPDate, "dd-MMM-yyyy")
        strKPDateQry = " #" & strDate & "# "
        Return strKPDateQry
    End Function


    Private Sub frmItemPurchaseParameter_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' The flag makes LoadBCNImage run only on the first activation, not each time the form
        ' regains focus.
        If firstActive Then Exit Sub
        firstActive = True
        LoadBCNImage()
    End Sub


    Private Sub frmItemPurchaseParameter_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F12 Then
            'Copy service
            YesNoClick = 1
            frmMsgYesNo.MsgImg.Image = My.Resources.smile
            frmMsgYesNo.lblTitle.Text = "Alert"
            frmMsgYesNo.lblMsg.Text = "Select Option for Copy or Paste."
            frmMsgYesNo.cmdOk.Text = "Copy"
            frmMsgYesNo.cmdCancel.Text = "Paste"
            frmMsgYesNo.ShowDialog()
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then
                ' Copy only remembers the voucher code and grid serial; the parameter rows
                ' themselves are read from the database at paste time.
                Temp_VchCode = Vchcode
                Temp_GridSrNo = ItemGridSrno
                YesNoClick = 0
                frmMsgOk.MsgImg.Image = My.Resources.smile
                frmMsgOk.lblTitle.Text = "Copied Successfully !"
                frmMsgOk.lblMsg.Text = "Parameter Details Copied Successfully !"
                frmMsgOk.ShowDialog(Me)
                frmMsgOk.Dispose()

            ElseIf YesNoClick = 0 Then
                ' A Temp_VchCode of -1 means nothing has been copied yet, so the paste stops here.
                If Temp_VchCode = -1 Then
                    YesNoClick = 0
                    frmMsgOk.MsgImg.Image = My.Resources.cry
                    frmMsgOk.lblTitle.Text = "Can't Paste"
                    frmMsgOk.lblMsg.Text = "Please copy parameter first !"
                    frmMsgOk.ShowDialog(Me)
                    frmMsgOk.Dispose()
                    Exit Sub
                End If
                Dim oRs As New ADODB.Recordset
                Dim SQ1 As String
                ' Single quotes in FormID are doubled so the SQL string literal stays intact.
                SQ1 = "SELECT Top 1 ItemCode,BinCode  FROM VchItemParameterDetails  where  FormID = '" & Replace(FormID, "'", "''") & "' and  ItemSrno = " & Temp_GridSrNo & " and vchCode = " & Temp_VchCode & ""
                oRs = C_EQ.RunTmpSqlQueryReturn(SQ1, 1)
                If oRs.RecordCount > 0 Then
                    Dim _intRow As Integer = 0
                    Dim _intCol As Integer
                    ' Rows are cleared from the top until the first row whose first cell is empty,
                    ' so rows after such a gap keep their values.
                    For _intRow = 0 To KpGridW1.Grid.RowCount - 1
                        If Len(KpGridW1.Grid.Rows(_intRow).Cells(0).Value) = 0 Then Exit For
                        For _intCol = 0 To KpGridW1.Grid.ColumnCount - 1
                            KpGridW1.Grid.Rows(_intRow).Cells(_intCol).Value = Nothing
                        Next
                    Next
                    ' The grid is refilled from the copied serial with the item and bin stored for
                    ' it.
                    LoadGridModify(Temp_GridSrNo, oRs("ItemCode").Value, oRs("BinCode").Value)
                End If
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            ' YesNoClick is reset first, so the form closes only if the dialog leaves it at 1.
            YesNoClick = 0
            frmMsgYesNo.MsgImg.Image = My.Resources.AutoNo
            frmMsgYesNo.lblTitle.Text = "Quit"
            frmMsgYesNo.lblMsg.Text = "Do you want to quit ?"
            frmMsgYesNo.ShowDialog(Me)
            frmMsgYesNo.Dispose()

            If YesNoClick = 1 Then
                Me.Close()
                YesNoClick = 0
            Else
                Exit Sub
            End If
        ElseIf e.KeyCode = Keys.F2 Then
            ' F2 reuses the Save button handler, passing on this key event's arguments.
            cmdSave_Click(sender, e)
        End If

    End Sub


    Private Sub LoadColumnerField()
        Dim oRs As New ADODB.Recordset
        Dim strSql As String
        Dim i As Integer

        oRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient

        ' Of codes -1 and ItemGrpCode, the highest code that has rows is used, so a group's own
        ' configuration wins over the -1 default when it exists. PName comes from the GridNo -1,
        ' SrNo -1 row of that same code.
        strSql = "Select *," & _
                        "(Select   Top 1  tb1.Name  From ParamColumnConfig as Tb1   Where  Tb1.GridNo=-1 and Tb1.Srno=-1  and Tb1.Code=ParamColumnConfig.Code )as PName " & _
                        " From ParamColumnConfig Where GridNO=2    and  ((SrNo>3  and SrNo<=84 ) Or (SrNo=94) )    and Code In (  Select Top 1  Tb2.Code From  ParamColumnConfig as Tb2   Where Tb2.Code In (-1," & ItemGrpCode & ")  Order By Tb2.Code Desc    )   Order By SrNo"

        i = 0
        oRs = C_EQ.RunSqlQueryReturn(strSql, 1)
        If oRs.RecordCount = 0 Then Exit Sub

        'Put necessory fields in the KP Grid

        Do While Not oRs.EOF
            If Trim(oRs("Name").Value).Length > 0 Then
                If (Val(oRs("SrNo").Value) <> 4) And _
                    (Val(oRs("SrNo").Value) <> 20) And _
                    (Val(oRs("SrNo").Value) <> 36) And _
                    (Val(oRs("SrNo").Value) <> 52) And _
                    (Val(oRs("SrNo").Value) <> 68) And _
                    (Val(oRs("SrNo").Value) <> 84) And (Val(oRs("SrNo").Value) <> 94) Then

                    ' The target column comes from the row's position, not its SrNo: the third row
                    ' read (i = 2) goes to column 6. Rows with SrNo 4, 20, 36, 52, 68, 84 or 94
                    ' keep their column's name.
                    KpGridW1.Grid.Columns(i + 4).Name = oRs("Name").Value
                End If
                If Val(oRs("SrNo").Value) = 84 Then
                    ' SrNo 84 and 94 size the MainQty and LotNumber columns instead of the column
                    ' at i + 4.
                    KpGridW1.Grid.Columns(GrdTag_MainQty).Width = Val(oRs("Width").Value)
                ElseIf Val(oRs("SrNo").Value) = 94 Then
                    KpGridW1.Grid.Columns(GrdTag_LotNumber).Width = Val(oRs("Width").Value)
                Else
                    KpGridW1.Grid.Columns(i + 4).Width = Val(oRs("Width").Value)
                End If
            Else
                ' A blank configured name hides the column at this position.
                KpGridW1.Grid.Columns(i + 4).Visible = False
            End If
            i = i + 1
            oRs.MoveNext()
        Loop

        'Load Columner Config data
        oRs.MoveFirst()
        'Search GridColumn by Column Name and hide it
        If Trim(oRs("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param1).Name Then
            ' The first row's PName is compared with the Param1 to Param5 column names just set
            ' from the configuration. The matching column is hidden, and its tag and 1-5 position
            ' are recorded. If more than one matches, the last check wins.
            KpGridW1.Grid.Columns(GrdTag_Param1).Visible = False
            GrdColumnerParam = GrdTag_Param1
            Columner_Param_Position = 1
        End If

        If Trim(oRs("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param2).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param2).Visible = False
            GrdColumnerParam = GrdTag_Param2
            Columner_Param_Position = 2
        End If

        If Trim(oRs("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param3).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param3).Visible = False
            GrdColumnerParam = GrdTag_Param3
            Columner_Param_Position = 3
        End If

        If Trim(oRs("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param4).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param4).Visible = False
            GrdColumnerParam = GrdTag_Param4
            Columner_Param_Position = 4
        End If

        If Trim(oRs("PName").Value) = KpGridW1.Grid.Columns(GrdTag_Param5).Name Then
            KpGridW1.Grid.Columns(GrdTag_Param5).Visible = False
            GrdColumnerParam = GrdTag_Param5
            Columner_Param_Position = 5
        End If
    End Sub

#End Region

End Class

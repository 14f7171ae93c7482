' Runs the form's against-section setup as three ordered steps, logging elapsed milliseconds after
' each step, and recalculates one grid row's discount, GST and totals.
Imports System.Data.OleDb

Partial Public Class frmInventryVch
    Inherits System.Windows.Forms.Form

    Private Async Sub AgainstInfoSetting()
            ' One stopwatch spans all three steps, so each logged figure is the running time since
            ' the start rather than that step's own duration.
            Dim st As Stopwatch = Stopwatch.StartNew()
            Console.WriteLine("Against info setting 1169")
            GridSettingAgainst()
            Console.WriteLine("Against info setting 1171 : " & st.ElapsedMilliseconds & "" & " ms")

            Console.WriteLine("Against info setting 1199")
            AgainstDataFilling(-1)
            Console.WriteLine("Against info setting 1201 : " & st.ElapsedMilliseconds & "" & " ms")

            Console.WriteLine("Against info setting 1202")
            ManualAgainstUpdate()
            Console.WriteLine("Against info setting 1204 : " & st.ElapsedMilliseconds & "" & " ms")

        End Sub

    Private Sub AllCalculate(ByRef GridRowIndex As Integer)
        ' The three row-specific calls come first; the last two calls take no row index.
        discountDecimalsetting(GridRowIndex)
        LoadDataFromInsertGrid(GridRowIndex)
        UpdateGSTSetting(GridRowIndex, 0, True)
        UpdateGSTTax(True)
        UpdateFormTotalLabel(True)
    End Sub

End Class

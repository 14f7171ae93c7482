Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The calculator (F10 in the entry screens), driven through the handlers its buttons and keys run.
Public Class CalculatorTests

    ' Presses the buttons for each character: digits, + - * / %, = and C for Clear, B for Backspace.
    Private Shared Function Press(Keys As String) As String
        Using F As New CybeVia.frmCalculator
            For Each K As Char In Keys
                Dim Button As Button, Handler As String
                Select Case K
                    Case "0"c To "9"c : Button = CType(F.Controls.Find("btn" & K, True)(0), Button) : Handler = "btn0_Click"
                    Case "+"c : Button = F.btnPlus : Handler = "btnPlus_Click"
                    Case "-"c : Button = F.btnMinus : Handler = "btnPlus_Click"
                    Case "*"c : Button = F.btnTimes : Handler = "btnPlus_Click"
                    Case "/"c : Button = F.btnDivide : Handler = "btnPlus_Click"
                    Case "%"c : Button = F.btnPercent : Handler = "btnPlus_Click"
                    Case "="c : Button = F.btnEquals : Handler = "btnEquals_Click"
                    Case "C"c : Button = F.Button1 : Handler = "Button1_Click"
                    Case Else : Button = F.Button2 : Handler = "Button2_Click"
                End Select
                GetType(CybeVia.frmCalculator).GetMethod(Handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {Button, EventArgs.Empty})
            Next
            Return F.lblDisplay.Text
        End Using
    End Function

    ' Percent with a pending sum takes that share of the first operand, as the % key does; a zero first
    ' operand is computed with; a number typed after a backspaced result is its own result; Clear drops a
    ' pending operator.
    <Fact>
    Public Sub Buttons_GiveTheSumsResults()
        Assert.Equal("30", Press("200+15%"))
        Assert.Equal("235", Press("200+15%+5="))
        Assert.Equal("-5", Press("0-5="))
        Assert.Equal("0", Press("0*5="))
        Assert.Equal("7", Press("2+3=B7="))
        Assert.Equal("7", Press("5*C3+4="))
    End Sub

    ' The % key right after Clear, on the empty display, leaves it as it is.
    <Fact>
    Public Sub PercentKey_AfterClear_DoesNotFail()
        Using F As New CybeVia.frmCalculator
            Dim KeyPress As MethodInfo = GetType(CybeVia.frmCalculator).GetMethod("frmCalculator_KeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)
            GetType(CybeVia.frmCalculator).GetMethod("Button1_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(F, {F.Button1, EventArgs.Empty})
            KeyPress.Invoke(F, {F, New KeyPressEventArgs("%"c)})
            Assert.Equal("", F.lblDisplay.Text)
        End Using
    End Sub
End Class

' Keys sent to a form, by a test or by the form's own SendKeys, reach the focused control of the active window, which
' under Xvfb no window manager sets. Show opens the form, gives it the X input focus and waits until Mono takes it as
' the active form; WaitFor pumps the messages until the state a test needs holds. A modal box that opens meanwhile (a
' key gone astray) is closed and fails the test, instead of leaving the run waiting on it.
Friend Module FormKeys
    <Runtime.InteropServices.DllImport("libX11.so.6")>
    Private Function XSetInputFocus(Display As IntPtr, Window As IntPtr, RevertTo As Integer, Time As IntPtr) As Integer
    End Function

    Friend Sub Show(F As Windows.Forms.Form)
        ' Keys an earlier test's form sent on and left unhandled are handled first: the wait for the new window to map
        ' would hand them to its first box.
        WaitFor(Function() True, "the keys left by an earlier test")
        F.Show()
        Dim X11 As Type = GetType(Windows.Forms.Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        XSetInputFocus(CType(X11.GetField("DisplayHandle", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), IntPtr), F.Handle, 2, IntPtr.Zero)
        WaitFor(Function() Windows.Forms.Form.ActiveForm Is F, "the form active")
        ' The focus events the server sent before it answered are handled before the test goes on.
        Windows.Forms.Application.DoEvents()
    End Sub

    Friend Sub WaitFor(Done As Func(Of Boolean), What As String)
        Dim Stray As String = ""
        Using T As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler T.Tick, Sub()
                                   For Each B As Windows.Forms.Form In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(x) x.Modal).ToArray()
                                       Stray &= " " & B.Name : B.Close()
                                   Next
                               End Sub
            T.Start()
            Dim Until As Date = Now.AddSeconds(30)
            Do
                Windows.Forms.Application.DoEvents() : Threading.Thread.Sleep(20)
            Loop Until Stray <> "" OrElse Done() OrElse Now > Until
        End Using
        Xunit.Assert.True(Stray = "" AndAlso Done(), What & If(Stray = "", ", waited 30 s", ": a key went astray and opened" & Stray))
    End Sub
End Module

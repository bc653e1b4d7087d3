''' <summary>
''' What the tests share: the program's main window, the stand-in radio on its end of the cable
''' (stubs/cable.sh runs the tests) and the dialogs that a job opens.
''' </summary>
Module Helpers
    Public ReadOnly MemoryFile As String = IO.Path.GetFullPath("../../../../stubs/Radio/memory.dat")

    Function Main() As Form1
        Dim F As Form1 = Analog1.My.MyProject.Forms.Form1
        If Not F.Visible Then F.Show()
        Return F
    End Function

    ''' <summary>Runs Job while the stand-in radio listens, started with Args.</summary>
    Sub WithRadio(ByVal Args As String, ByVal Job As Action)
        Dim Radio As Diagnostics.Process = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("mono", "Radio.exe RADIO " & Args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Radio.StandardOutput.ReadLine()
        Try
            Job()
        Finally
            Radio.Kill()
            Radio.WaitForExit()
        End Try
    End Sub

    ''' <summary>
    ''' Runs Job, closing each dialog that it opens; returns the text of each message box and the
    ''' class name of each other dialog, in order.
    ''' </summary>
    Function Dialogs(ByVal Job As Action) As List(Of String)
        Dim Seen As New List(Of String), Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick,
            Sub()
                For Each F As Form In Application.OpenForms.Cast(Of Form)().Where(Function(O) O.Modal).ToList()
                    Dim Text As Reflection.FieldInfo = F.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                    Seen.Add(If(Text Is Nothing, F.GetType().Name, Text.GetValue(F)))
                    F.Close()
                Next
            End Sub
        Ticker.Start()
        Job()
        Ticker.Stop()
        Return Seen
    End Function
End Module

''' <summary>
''' Drives the program as a user would: its main window shown once for all tests, behind the
''' licence check, and every modal window that a step opens answered, so that no run hangs.
''' </summary>
Public Module Ui
    Private shown As Boolean

    ''' <summary>The texts of the message boxes and the names of the other modal windows seen.</summary>
    Public Seen As New List(Of String)

    Public Function Main() As frm_Main
        If Not shown Then
            shown = True
            Answer(Sub() mod_Main.frmMain.Show())
            Application.DoEvents()
        End If
        Return mod_Main.frmMain
    End Function

    ''' <summary>
    ''' Runs a step. Each modal window it opens takes the next reply: a String is the button of a
    ''' message box to press, an Action(Of Form) works in another window and closes it. Without a
    ''' reply a message box gets its first button and another window is closed.
    ''' </summary>
    Public Function Answer(ByVal action As Action, ParamArray replies() As Object) As List(Of String)
        Dim pending As New Queue(Of Object)(replies)
        Dim handled As New HashSet(Of Form)
        Dim timer As New Timer With {.Interval = 100}
        Seen.Clear()
        AddHandler timer.Tick,
            Sub()
                Dim window As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f))
                If window Is Nothing Then Return
                handled.Add(window)
                Dim reply As Object = If(pending.Count > 0, pending.Dequeue(), Nothing)
                Dim buttons As List(Of Button) = window.Controls.OfType(Of Button)().ToList()
                If window.GetType().Name = "MessageBoxForm" Then
                    Seen.Add(CStr(window.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(window)))
                    Dim press As Button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = CStr(reply)), buttons.First())
                    press.PerformClick()
                Else
                    Seen.Add(window.GetType().Name)
                    If TypeOf reply Is Action(Of Form) Then
                        handled.Remove(window)
                        CType(reply, Action(Of Form))(window)
                        If window.Visible Then handled.Add(window)
                    End If
                    If window.Visible Then window.Close()
                End If
            End Sub
        timer.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            timer.Dispose()
        End Try
        Return New List(Of String)(Seen)
    End Function
End Module

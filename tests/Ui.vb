Imports System.Reflection
Imports Mono.Data.Sqlite

''' <summary>
''' Drives the program as a user would: its main window shown once for all tests, behind the
''' licence check, every modal window that a step opens answered so that no run hangs, and the
''' data set up anew for each test.
''' </summary>
Public Module Ui
    Private shown As Boolean

    ''' <summary>What the first start of this run showed, and whether it made the database.</summary>
    Public StartSeen As List(Of String)
    Public StartMadeDatabase As Boolean

    Public ReadOnly Property Folder As String
        Get
            Return IO.Path.GetDirectoryName(GetType(frm_Main).Assembly.Location)
        End Get
    End Property

    ''' <summary>
    ''' Starts the program once, as on a new device: the build leaves no database and no Pocket
    ''' Outlook file beside it.
    ''' </summary>
    Public Function Main() As frm_Main
        If Not shown Then
            shown = True
            Application.SetUnhandledExceptionMode(UnhandledExceptionMode.ThrowException)
            StartSeen = Answer(Sub() mod_Main.frmMain.Show())
            StartMadeDatabase = mod_Main.swFirstRun
        End If
        Return mod_Main.frmMain
    End Function

    ''' <summary>Empties the database, gives Pocket Outlook these items and shows the birthdays.</summary>
    Public Function Reset(Optional ByVal pocketOutlook As String = "") As frm_Main
        Dim form As frm_Main = Main()
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If open IsNot form Then open.Dispose()
        Next
        Sql("DELETE FROM tblContacts")
        Sql("DELETE FROM tblAppointments")
        IO.File.WriteAllText(IO.Path.Combine(Folder, "PocketOutlook.xml"), "<PocketOutlook>" & pocketOutlook & "</PocketOutlook>")
        form.LoadData()
        form.cmdBirthdays.PerformClick()
        Return form
    End Function

    ''' <summary>Runs SQL on the program's database file; the values go in as @0, @1 ...</summary>
    Public Function Sql(ByVal text As String, ParamArray values() As Object) As DataTable
        Using connection As New SqliteConnection("Data Source=" & IO.Path.Combine(Folder, "dbMyBirthdays.cdb"))
            connection.Open()
            Using command As New SqliteCommand(text, connection)
                For i As Integer = 0 To values.Length - 1
                    command.Parameters.AddWithValue("@" & i, values(i))
                Next
                Dim result As New DataTable
                result.Load(command.ExecuteReader())
                Return result
            End Using
        End Using
    End Function

    ''' <summary>Puts a contact into the database and returns its id.</summary>
    Public Function AddContact(ByVal lastName As String, ByVal birthday As Object, Optional ByVal anniversary As Object = Nothing,
                               Optional ByVal reminderSet As Boolean = False, Optional ByVal outlookId As String = "") As String
        Dim id As String = Guid.NewGuid().ToString()
        Sql("INSERT INTO tblContacts VALUES (@0, @1, @2, 'Max', @3, @4, @5, @6, '', '')", id, outlookId, lastName, lastName & ", Max",
            If(birthday, DBNull.Value), If(anniversary, DBNull.Value), reminderSet)
        Return id
    End Function

    Public Function PocketOutlookFile() As XElement
        Return XElement.Load(IO.Path.Combine(Folder, "PocketOutlook.xml"))
    End Function

    ''' <summary>The texts of the list's rows, items joined by "|".</summary>
    Public Function Rows(ByVal list As Resco.Controls.AdvancedList) As List(Of String)
        Return list.DataRows.Select(Function(row) String.Join("|", Enumerable.Range(0, 12).TakeWhile(Function(i) Has(row, i)).Select(Function(i) CStr(If(row(i), ""))))).ToList()
    End Function

    Private Function Has(ByVal row As Resco.Controls.Row, ByVal index As Integer) As Boolean
        Try
            Dim value As Object = row(index)
            Return True
        Catch ex As IndexOutOfRangeException
            Return False
        End Try
    End Function

    ''' <summary>A click on a cell of a list row, or of its header row when rowIndex is -1.</summary>
    Public Sub Click(ByVal list As Resco.Controls.AdvancedList, ByVal rowIndex As Integer, ByVal cellIndex As Integer)
        Dim name As String = If(rowIndex = -1, "HeaderClickEvent", "CellClickEvent")
        Dim handler As [Delegate] = CType(GetType(Resco.Controls.AdvancedList).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(list), [Delegate])
        handler.DynamicInvoke(list, New Resco.Controls.CellEventArgs(rowIndex, cellIndex, If(rowIndex = -1, list.HeaderRow, list.DataRows(rowIndex))))
        Application.DoEvents()
    End Sub

    ''' <summary>Calls a private handler or method of a form, as its control's event does.</summary>
    Public Sub Raise(ByVal target As Object, ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        Dim method As MethodInfo = target.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        method.Invoke(target, If(method.GetParameters().Length = 0, Nothing, {target, If(e, EventArgs.Empty)}))
        Application.DoEvents()
    End Sub

    ''' <summary>Opens the editor of the first listed contact as a click on its expanded row does.</summary>
    Public Function Edit(ByVal form As frm_Main, ByVal work As Action(Of frm_EditCont), ParamArray replies() As Object) As List(Of String)
        form.cmdContacts.PerformClick()
        Ui.Click(form.advL_Birthdays, 0, 0)
        Return Ui.Answer(Sub() Ui.Click(form.advL_Birthdays, 0, 1), New Object() {New Action(Of Form)(Sub(editor) work(CType(editor, frm_EditCont)))}.Concat(replies).ToArray())
    End Function

    ''' <summary>
    ''' Runs a step. Each modal window it opens takes the next reply: a String is the button of a
    ''' message box to press, an Action(Of Form) works in another window. Without a reply a message
    ''' box gets its first button; another window is closed when the reply leaves it open.
    ''' Returns the texts of the message boxes and the type names of the other windows.
    ''' </summary>
    Public Function Answer(ByVal action As Action, ParamArray replies() As Object) As List(Of String)
        Dim seen As New List(Of String)
        Answer(action, New Queue(Of Object)(replies), seen)
        Return seen
    End Function

    Private depth As Integer

    Private Sub Answer(ByVal action As Action, ByVal pending As Queue(Of Object), ByVal seen As List(Of String))
        depth += 1
        Dim level As Integer = depth
        Dim handled As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                ' Only the innermost step answers.
                If level <> depth Then Return
                Dim window As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f))
                If window Is Nothing Then Return
                handled.Add(window)
                Dim reply As Object = If(pending.Count > 0, pending.Dequeue(), Nothing)
                If window.GetType().Name = "MessageBoxForm" Then
                    seen.Add(CStr(window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(window)))
                    Dim buttons As List(Of Button) = window.Controls.OfType(Of Button)().ToList()
                    Dim press As Button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = CStr(reply)), buttons.First())
                    press.PerformClick()
                Else
                    seen.Add(window.GetType().Name)
                    ' The work in the window gets a timer of its own for the windows it opens.
                    If TypeOf reply Is Action(Of Form) Then Answer(Sub() CType(reply, Action(Of Form))(window), pending, seen)
                    If window.Visible AndAlso Not window.IsDisposed Then Answer(Sub() window.Close(), pending, seen)
                End If
            End Sub
        timer.Start()
        Try
            action()
            Application.DoEvents()
        Finally
            timer.Dispose()
            depth -= 1
        End Try
    End Sub
End Module

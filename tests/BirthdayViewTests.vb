''' <summary>The coming birthdays, month by month, and opening a contact from them.</summary>
Public Class BirthdayViewTests
    Private Shared Function Header(ByVal day As Date) As String
        Return Format(day, "MMMM yyyy")
    End Function

    Private Shared Function EventRow(ByVal day As Date, ByVal name As String, ByVal years As Integer, ByVal reminder As Integer, ByVal id As String) As String
        ' A birthday row reads 1|name, Max|date (age)|reminder|contact id. The reminder cell is -1
        ' without a reminder and 0 with one, as Now and Soon show.
        Return "1|" & name & ", Max|" & Format(day, "Short Date") & " (" & years & ")|" & reminder & "|" & id
    End Function

    <Fact>
    Public Sub TodayShowsTheComingMonthUnderMonthHeaders()
        Dim form As frm_Main = Ui.Reset()
        Dim today As Date = Date.Today
        Dim now As String = Ui.AddContact("Now", today.AddYears(-28))
        ' Soon turns 40 in ten days. Its row follows the header of the month that day falls in,
        ' which may be the next month.
        Dim soon As String = Ui.AddContact("Soon", today.AddDays(10).AddYears(-40), reminderSet:=True)
        Ui.AddContact("Later", today.AddMonths(3).AddYears(-48))
        form.LoadData()
        form.cmdAdvL_Today.PerformClick()
        Dim rows As List(Of String) = Ui.Rows(form.advL_Birthdays)
        Assert.Equal(Header(today), rows(0))
        Assert.Equal(EventRow(today, "Now", 28, -1, now), rows(1))
        Assert.True(rows.IndexOf(EventRow(today.AddDays(10), "Soon", 40, 0, soon)) > rows.IndexOf(Header(today.AddDays(10))))
        ' The last header is next month's, so Later, three months ahead, is left out.
        Assert.Equal(Header(today.AddMonths(1)), rows.Last(Function(row) Not row.Contains("|")))
        Assert.DoesNotContain(rows, Function(row) row.Contains("Later"))
        Assert.Equal(Format(today, "MMM yyyy"), form.cmdAdvL_MonthSelect.Text)
    End Sub

    <Fact>
    Public Sub MonthButtonsShowWholeCalendarMonths()
        Dim form As frm_Main = Ui.Reset()
        Dim today As Date = Date.Today
        Dim later As String = Ui.AddContact("Later", today.AddMonths(3).AddYears(-48))
        Dim first As String = Ui.AddContact("First", New Date(today.Year - 20, today.Month, 1), New Date(2001, 1, 1))
        form.LoadData()
        form.cmdBirthdays.PerformClick()
        ' Three steps up land on Later's month, where only its header and its row appear.
        For i As Integer = 1 To 3
            form.cmdAdvL_MonthUp.PerformClick()
        Next
        Assert.Equal({Header(today.AddMonths(3)), EventRow(today.AddMonths(3), "Later", 48, -1, later)}, Ui.Rows(form.advL_Birthdays))
        Assert.Equal(Format(today.AddMonths(3), "MMM yyyy"), form.cmdAdvL_MonthSelect.Text)
        ' Three steps down return to this month, where First, born on the 1st twenty years ago,
        ' turns 20.
        For i As Integer = 1 To 3
            form.cmdAdvL_MonthDown.PerformClick()
        Next
        Dim month As New Date(today.Year, today.Month, 1)
        Assert.Equal({Header(month), EventRow(month, "First", 20, -1, first)}, Ui.Rows(form.advL_Birthdays))
        ' MonthSelect rebuilds the cleared list for the shown month, giving the header and First's
        ' row again.
        form.advL_Birthdays.DataRows.Clear()
        form.cmdAdvL_MonthSelect.PerformClick()
        Assert.Equal(2, form.advL_Birthdays.DataRows.Count)
    End Sub

    <Fact>
    Public Sub LeapDayBirthdayFallsOnThe28thInOtherYears()
        Dim form As frm_Main = Ui.Reset()
        Ui.AddContact("Leap", New Date(2000, 2, 29))
        form.LoadData()
        ' February 2027 has no 29th, so the 2000-02-29 birthday shows on the 28th, with age 2027 −
        ' 2000 = 27.
        form.wkSelDate = New Date(2027, 2, 10)
        form.cmdAdvL_MonthSelect.PerformClick()
        Assert.Contains(Format(New Date(2027, 2, 28), "Short Date") & " (27)", Ui.Rows(form.advL_Birthdays)(1))
    End Sub

    <Fact>
    Public Sub EditIconOfTheSelectedRowOpensTheContact()
        Dim form As frm_Main = Ui.Reset()
        Ui.AddContact("Open", Date.Today.AddYears(-28))
        form.LoadData()
        form.cmdAdvL_Today.PerformClick()
        ' The first click selects the row, turning it to template 2. Column 3 of that selected row
        ' then opens the contact's editor.
        Ui.Click(form.advL_Birthdays, 1, 1)
        Assert.Equal(2, form.advL_Birthdays.DataRows(1).CurrentTemplateIndex)
        Dim name As String = Nothing
        Dim seen As List(Of String) = Ui.Answer(Sub() Ui.Click(form.advL_Birthdays, 1, 3), New Action(Of Form)(Sub(editor) name = CType(editor, frm_EditCont).txtLastName.Text))
        Assert.Equal({"frm_EditCont"}, seen)
        Assert.Equal("Open", name)
    End Sub
End Class

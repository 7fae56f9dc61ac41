Imports System.IO
Imports System.Reflection
Imports Xunit

''' <summary>
''' Checks how the main list groups appointments and tasks under headers (today, the next seven
''' days, the rest of the month, later months, and tasks without a due date). It also covers month
''' paging, switching views, the done toggle, detail rows, landscape templates and the three-item
''' limit of the unregistered program. Most tests build their dates from the real today. DayView
''' instead writes a store, sets the form's private dtToday and calls a private loader by
''' reflection, which pins the month-end and year-end cases to fixed dates. Each expected array
''' lists a header followed by the subjects under it.
''' </summary>
Public Class ListTests
    Private Shared ReadOnly Today As Date = Date.Today

    ''' <summary>
    ''' The year comes from the same AddMonths call, so from December this gives a day in January of
    ''' the next year.
    ''' </summary>
    Private Shared Function NextMonth(ByVal day As Integer) As Date
        Return New Date(Today.AddMonths(1).Year, Today.AddMonths(1).Month, day)
    End Function

    ''' <summary>
    ''' Take the first of next month, add a month and step back a day to get the last day of next
    ''' month; in January this is the last day of February.
    ''' </summary>
    Private Shared ReadOnly LastOfNextMonth As Date = NextMonth(1).AddMonths(1).AddDays(-1)

    <Fact>
    Public Sub AppointmentsByDayAreGroupedUnderTheirHeaders()
        ' Lunch, three days out, lands in the seven-day group and Trip lands under next month's
        ' name, whatever today is.
        Prepare(Appt(1, "Dentist", Today) & Appt(2, "Lunch", Today.AddDays(3)) & Appt(3, "Trip", LastOfNextMonth))
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         Assert.Equal({"Today (" & Today.ToShortDateString & ")", "Dentist",
                                                       "Next seven days: " & Today.AddDays(1).ToShortDateString & " - " & Today.AddDays(7).ToShortDateString, "Lunch",
                                                       "Appointments in " & Format(NextMonth(1), "MMMM"), "Trip"}, Rows(f.advData))
                                         ' Column 2 holds the start time, and Dentist is expected
                                         ' at 10:00 on the day, in the short-time pattern.
                                         Assert.Equal(Format(Today.AddHours(10), "t"), f.advData.DataRows(1)(2))
                                         f.Close()
                                     End Sub))
    End Sub

    <Fact>
    Public Sub AppointmentsByMonthMoveAMonthAtATime()
        Prepare(Appt(1, "Dentist", Today) & Appt(2, "Trip", LastOfNextMonth))
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         ' cmdMonth switches to a month view of the current month.
                                         f.cmdMonth.PerformClick()
                                         Assert.Equal({"Appointments in " & Format(Today, "MMMM"), "Dentist"}, Rows(f.advData))
                                         f.cmdMonthUp.PerformClick()
                                         ' Paging also relabels cmdMonth with the name of the
                                         ' month shown.
                                         Assert.Equal(Format(NextMonth(1), "MMMM"), f.cmdMonth.Text)
                                         Assert.Equal({"Appointments in " & Format(NextMonth(1), "MMMM"), "Trip"}, Rows(f.advData))
                                         f.cmdMonthDown.PerformClick()
                                         ' Two steps back from next month is last month, which has
                                         ' no appointments, so one empty-month line is shown.
                                         f.cmdMonthDown.PerformClick()
                                         Assert.Equal({"No appointments for " & Format(Today.AddMonths(-1), "MMMM")}, Rows(f.advData))
                                         f.Close()
                                     End Sub))
    End Sub

    <Fact>
    Public Sub TasksByDayAndByMonth()
        ' Read is given no due date.
        Prepare(Tsk(1, "Rent", Today) & Tsk(2, "Tax", Today.AddDays(2)) & Tsk(3, "Read"))
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         f.cmdTask.PerformClick()
                                         Assert.Equal({"Today (" & Today.ToShortDateString & ")", "Rent",
                                                       "Next seven days: " & Today.AddDays(1).ToShortDateString & " - " & Today.AddDays(7).ToShortDateString, "Tax",
                                                       "Tasks without due date", "Read"}, Rows(f.advData))
                                         f.cmdMonth.PerformClick()
                                         Dim month As String() = Rows(f.advData)
                                         Assert.Equal("Tasks in " & Format(Today, "MMMM"), month(0))
                                         ' Only the first header and the last two rows are
                                         ' checked, because where Rent and Tax fall depends on how
                                         ' near today is to the month's end.
                                         Assert.Equal({"Tasks without due date", "Read"}, month.Skip(month.Length - 2))
                                         f.Close()
                                     End Sub))
    End Sub

    <Fact>
    Public Sub SwitchingViewsMovesHeaderAndBorders()
        Prepare(Appt(1, "Dentist", Today) & Tsk(2, "Rent", Today))
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         f.cmdTask.PerformClick()
                                         Assert.Equal("Tasks", f.lblHeader.Text)
                                         ' The active view's button is FixedSingle and the other
                                         ' is Fixed3D.
                                         Assert.Equal({BorderStyle.Fixed3D, BorderStyle.FixedSingle}, {f.cmdApp.BorderStyle, f.cmdTask.BorderStyle})
                                         Assert.Equal("Rent", Rows(f.advData)(1))
                                         f.cmdApp.PerformClick()
                                         Assert.Equal("Appointments", f.lblHeader.Text)
                                         Assert.Equal({BorderStyle.FixedSingle, BorderStyle.Fixed3D}, {f.cmdApp.BorderStyle, f.cmdTask.BorderStyle})
                                         Assert.Equal("Dentist", Rows(f.advData)(1))
                                         f.Close()
                                     End Sub))
    End Sub

    <Fact>
    Public Sub DoneCellFlipsTheTaskInTheStore()
        Prepare(Tsk(1, "Rent", Today))
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         f.cmdTask.PerformClick()
                                         ' Column 9 is the done cell; each click flips its value
                                         ' between 1 and 0 and writes Complete to the store
                                         ' straight away.
                                         ClickCell(f.advData, 1, 9)
                                         Assert.Equal(1, f.advData.DataRows(1)(9))
                                         Assert.Contains("<Complete>True</Complete>", File.ReadAllText(Path.Combine(Folder, "pim.xml")))
                                         ClickCell(f.advData, 1, 9)
                                         Assert.Equal(0, f.advData.DataRows(1)(9))
                                         Assert.Contains("<Complete>False</Complete>", File.ReadAllText(Path.Combine(Folder, "pim.xml")))
                                         f.Close()
                                     End Sub))
    End Sub

    <Fact>
    Public Sub RowTogglesToItsDetails()
        Prepare(Appt(1, "Dentist", Today, "<Location>Main St</Location><Body>Bring card</Body>") & Tsk(2, "Rent", Today, "<Categories>Home</Categories>"))
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         Dim row As Resco.Controls.AdvancedList.Row = f.advData.DataRows(1)
                                         ' Clicking column 1 switches the appointment row from
                                         ' template 1 to template 2, which fills cells 5 to 7 with
                                         ' the location, the time span and the body.
                                         ClickCell(f.advData, 1, 1)
                                         Assert.Equal(2, row.CurrentTemplateIndex)
                                         Assert.Equal({"Location: Main St", "Duration: " & Format(Today.AddHours(10), "t") & " - " & Format(Today.AddHours(11), "t"), "Bring card"}, {row(5), row(6), row(7)})
                                         ClickCell(f.advData, 1, 1)
                                         Assert.Equal(1, row.CurrentTemplateIndex)
                                         f.cmdTask.PerformClick()
                                         row = f.advData.DataRows(1)
                                         ClickCell(f.advData, 1, 1)
                                         ' Task rows switch to template 6 instead, with the
                                         ' category in cell 5 and the due line in cell 6.
                                         Assert.Equal(6, row.CurrentTemplateIndex)
                                         Assert.Equal({"Category: Home", "Due: " & Format(Date.MinValue, "d") & " - " & Format(Today, "d")}, {row(5), row(6)})
                                         f.Close()
                                     End Sub))
    End Sub

    <Fact>
    Public Sub LandscapeSwitchesRowsToLandscapeTemplates()
        Prepare(Appt(1, "Dentist", Today))
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         ' Widening the form changes the rows' templates: the
                                         ' header row keeps 0, the item row moves from 1 to 3 and
                                         ' selects as 4, and portrait brings back 1.
                                         f.Size = New Size(320, 240)
                                         Assert.Equal({0, 3}, f.advData.DataRows.Select(Function(r) r.TemplateIndex))
                                         Assert.Equal(4, f.advData.DataRows(1).SelectedTemplateIndex)
                                         f.Size = New Size(240, 320)
                                         Assert.Equal({0, 1}, f.advData.DataRows.Select(Function(r) r.TemplateIndex))
                                         f.Close()
                                     End Sub))
    End Sub

    ''' <summary>
    ''' Loads the day view as if today were that date.
    ''' </summary>
    Private Shared Function DayView(ByVal f As frm_Main, ByVal day As Date, ByVal loader As String, ByVal pim As String) As String()
        ' Each call replaces the whole store file, so the calls do not see each other's items.
        File.WriteAllText(Path.Combine(Folder, "pim.xml"), "<pim>" & pim & "</pim>")
        PO = New InTheHand.WindowsMobile.PocketOutlook.OutlookSession
        ' dtToday is private, so reflection sets it; the loader then groups the items as if that
        ' day were today.
        GetType(frm_Main).GetField("dtToday", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, day)
        ' The loader is found by name and called with True as its only argument.
        GetType(frm_Main).GetMethod(loader, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {True})
        Return Rows(f.advData)
    End Function

    <Fact>
    Public Sub DayGroupsMeetAtTheMonthsEnd()
        Prepare()
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         ' From 28 Dec the seven-day group runs from 29 Dec to 4
                                         ' Jan across the year end, so 5 Jan falls outside it,
                                         ' under January.
                                         Assert.Equal({"Today (12/28/2026)", "A", "Next seven days: 12/29/2026 - 1/4/2027", "B", "Appointments in January", "C"},
                                                      DayView(f, #12/28/2026#, "LoadAppointments", Appt(1, "A", #12/28/2026#) & Appt(2, "B", #1/4/2027#) & Appt(3, "C", #1/5/2027#)))
                                         ' An item only in the next month, with nothing today or
                                         ' this week, gives just that month's group.
                                         Assert.Equal({"Appointments in January", "D"}, DayView(f, #12/28/2026#, "LoadAppointments", Appt(4, "D", #1/31/2027#)))
                                         ' From 23 Dec the week ends on 30 Dec, so 31 Dec goes to
                                         ' a More in December group, placed before January's
                                         ' group.
                                         Assert.Equal({"Next seven days: 12/24/2026 - 12/30/2026", "A", "More in December", "B", "Appointments in January", "C"},
                                                      DayView(f, #12/23/2026#, "LoadAppointments", Appt(1, "A", #12/30/2026#) & Appt(2, "B", #12/31/2026#) & Appt(3, "C", #1/1/2027#)))
                                         ' From 31 Jan the week runs from 1 to 7 Feb, 8 Feb goes
                                         ' under Tasks in February, and the undated task comes
                                         ' last.
                                         Assert.Equal({"Next seven days: 2/1/2027 - 2/7/2027", "A", "Tasks in February", "B", "Tasks without due date", "C"},
                                                      DayView(f, #1/31/2027#, "LoadTasks", Tsk(1, "A", #2/7/2027#) & Tsk(2, "B", #2/8/2027#) & Tsk(3, "C")))
                                         f.Close()
                                     End Sub))
    End Sub

    <Fact>
    Public Sub UnregisteredListsAtMostThreeItemsDatedFirst()
        Prepare()
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         ' There are four appointments today, but only the first
                                         ' three are listed.
                                         Assert.Equal({"Today (12/28/2026)", "A", "B", "C"},
                                                      DayView(f, #12/28/2026#, "LoadAppointments", Appt(1, "A", #12/28/2026#) & Appt(2, "B", #12/28/2026#) & Appt(3, "C", #12/28/2026#) & Appt(4, "D", #12/28/2026#)))
                                         ' The dated tasks A and B are taken first and undated C
                                         ' fills the third place, so D is dropped even though C
                                         ' and D were stored ahead of them.
                                         Assert.Equal({"Today (12/28/2026)", "A", "B", "Tasks without due date", "C"},
                                                      DayView(f, #12/28/2026#, "LoadTasks", Tsk(1, "C") & Tsk(2, "A", #12/28/2026#) & Tsk(3, "B", #12/28/2026#) & Tsk(4, "D")))
                                         f.Close()
                                     End Sub))
    End Sub

    <Fact>
    Public Sub EmptyListsSaySo()
        Prepare()
        RunMain(Answer("OK"), OnMain(Sub(f)
                                         ' Each view and period has its own empty message, and the
                                         ' month form names the month.
                                         Assert.Equal({"No appointments found"}, Rows(f.advData))
                                         f.cmdMonth.PerformClick()
                                         Assert.Equal({"No appointments for " & Format(Today, "MMMM")}, Rows(f.advData))
                                         f.cmdTask.PerformClick()
                                         Assert.Equal({"No tasks found"}, Rows(f.advData))
                                         f.cmdMonth.PerformClick()
                                         Assert.Equal({"No tasks for " & Format(Today, "MMMM")}, Rows(f.advData))
                                         f.Close()
                                     End Sub))
    End Sub
End Class

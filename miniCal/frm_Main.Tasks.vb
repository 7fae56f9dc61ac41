' Rebuilds the advData list from the Pocket Outlook task folder. It sorts tasks into dated
' buckets, then writes each non-empty bucket as a one-cell header row followed by ten-cell task
' rows. Day mode collects tasks due today, in the next seven days, later this month, next month
' and without a due date. Month mode collects the whole current month and the undated tasks. Every
' candidate passes the same license gate, which tracks item ids in IDListRegist, and the same
' category filter read from the first dvCategories item. Shared form state is read throughout:
' modMain.PO, dtToday, tskTpl, tskTplSel and the clsLang labels.
#Region "Imports"

Imports InTheHand.WindowsMobile.PocketOutlook
Imports System.Threading
Imports miniCal.modMain
Imports Resco.Controls
Imports Resco.Controls.AdvancedList
Imports Microsoft.Win32
Imports cylaRia.int.ColorSelector

#End Region

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Functions - GUI"

    ''' <summary>
    ''' Builds the whole task list in one pass; ByRefDay True selects the day-relative sections and
    ''' False the calendar-month view. Each section is filled by one Find followed by a FindNext
    ''' walk, and each walk finishes before the next Find starts. Results are buffered in ArrayLists
    ''' and only turned into rows after all searches are done, so the on-screen order of sections is
    ''' fixed by the writing part, not by search order.
    ''' </summary>
    Private Sub LoadTasks(ByVal ByRefDay As Boolean)
        ' Clearing and refilling happen between BeginInit and the EndInit at the very end, so the
        ' control receives the rebuild as one batch instead of reacting to each added row.
        Call advData.BeginInit()
        advData.DataRows.Clear()

        ' If reading the folder fails below, tc stays Nothing. Every later search then throws
        ' inside its own Try, so all buckets stay empty and the method still finishes by writing
        ' its placeholder rows.
        Dim tc As TaskFolder
        Try
            tc = modMain.PO.Tasks
            ' The DueDate sort set here governs the order in which Find and FindNext return
            ' matches, and so the order of rows inside each section. IncludeRecurrences is set
            ' before any Find, so it applies to every search that follows.
            tc.Items.Sort("DueDate", False)
            tc.Items.IncludeRecurrences = True
        Catch ex As Exception

        End Try

        ' i first holds a bucket's count and then becomes the loop index over that same bucket. id
        ' is the stop marker shared by the day-mode week search and the month-mode search; only
        ' one of the two runs per call.
        Dim i As Integer
        Dim EOL As Boolean
        Dim t As Task
        Dim tstr() As String
        Dim tsub As String
        Dim id As String

        ' Item ids admitted by the license gate. It starts empty on each call and is shared by
        ' every section, so for an unregistered copy the limit of three distinct tasks applies to
        ' the whole listing, not to each section separately.
        Dim IDListRegist As New ArrayList
        Dim row As Row

        ' One buffer per section. In month mode AfterMonth_List holds the current month's tasks,
        ' reusing the list that day mode fills with next month's tasks.
        Dim Today_List As New ArrayList
        Dim Week_List As New ArrayList
        Dim InMonth_List As New ArrayList
        Dim AfterMonth_List As New ArrayList
        Dim WithoutDue_List As New ArrayList

        ' Day mode: section ranges are measured from dtToday rather than from calendar-month
        ' boundaries alone.
        If ByRefDay Then 'today

            'get today
            EOL = False
            ' Holds the id of the task most recently added to this section; the FindNext walk
            ' below stops when the search returns that same id.
            Dim id_today As String

            Try
                ' Exact match on today's date at midnight. The date is concatenated into the
                ' filter text, so it appears there in VB's default string form. For dtToday on 10
                ' March, only tasks whose DueDate equals 10 March 00:00 match.
                t = tc.Items.Find("[DueDate] = """ & dtToday.Date & """")

                ' With no first match, the GoTo jumps to the walk with EOL already True, so the
                ' While body never runs and Today_List stays empty.
                If (t Is Nothing) Then
                    EOL = True
                    GoTo lb_TodayNext

                Else
                    ' License gate. A registered copy admits everything. An unregistered copy
                    ' admits a task if fewer than three ids are recorded, or if its id is already
                    ' recorded. Example: once A, B and C are recorded, D is refused, while a later
                    ' match on A is still admitted. The id is recorded before the category filter
                    ' runs, so a task the filter then rejects still takes one of the three places.
                    Dim addInList As Boolean = False
                    If Not License.REGISTERED Then
                        If IDListRegist.Count < 3 Then
                            ' IndexOf returns -1 for an id not yet recorded, so each id is stored
                            ' once even when the same task matches again.
                            If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                IDListRegist.Add(t.ItemId.ToString)
                            End If
                            addInList = True
                        Else
                            ' With three ids recorded, only tasks already among them pass; this is
                            ' what holds an unregistered listing to three distinct tasks.
                            If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                addInList = True
                            Else
                                addInList = False
                            End If
                        End If
                    Else
                        addInList = True
                    End If

                    ' Category filter. SelectedIndex 0 means no filter. Otherwise the
                    ' comma-separated Categories text is split, and each part is trimmed before
                    ' being compared with the combo's text. Example: Categories "Work, Home" gives
                    ' "Work" and "Home", so the task passes when the combo shows Home. The task is
                    ' added once for every part that matches.
                    If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                        tstr = t.Categories.Split(",")
                        For Each tsub In tstr
                            ' Trim(" ") removes only space characters around each category name,
                            ' not tabs or other whitespace.
                            If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                If addInList = True Then
                                    ' The id is recorded only when the task is actually added, so
                                    ' the stop marker tracks the last task placed in this section.
                                    id_today = t.ItemId.ToString
                                    Today_List.Add(t)
                                End If
                            End If
                        Next
                    Else
                        If addInList = True Then
                            id_today = t.ItemId.ToString
                            Today_List.Add(t)
                        End If
                    End If
                End If


lb_TodayNext:
                ' Walks the remaining matches of the Find above. The walk ends when FindNext
                ' returns Nothing, or when it returns the task whose id was stored last. Every
                ' other match goes through the same license gate and category filter as the first
                ' one.
                While EOL = False

                    ' FindNext continues the most recent Find on tc.Items, which is why no other
                    ' search may be issued until this walk has ended.
                    t = tc.Items.FindNext

                    If t Is Nothing Then
                        EOL = True
                    ElseIf id_today = t.ItemId.ToString Then
                        EOL = True
                    Else
                        ' Same gate as for the first match; IDListRegist keeps growing during the
                        ' walk, so its current count decides when the three-task limit is reached.
                        Dim addInList As Boolean = False
                        If Not License.REGISTERED Then
                            If IDListRegist.Count < 3 Then
                                If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                    IDListRegist.Add(t.ItemId.ToString)
                                End If
                                addInList = True
                            Else
                                If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                    addInList = True
                                Else
                                    addInList = False
                                End If
                            End If
                        Else
                            addInList = True
                        End If

                        If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                            tstr = t.Categories.Split(",")
                            For Each tsub In tstr
                                If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                    If addInList = True Then
                                        id_today = t.ItemId.ToString
                                        Today_List.Add(t)
                                    End If
                                End If
                            Next
                        Else
                            If addInList = True Then
                                id_today = t.ItemId.ToString
                                Today_List.Add(t)
                            End If
                        End If
                    End If
                End While
            Catch ex As Exception
                ' Any failure in the search or the walk ends this section quietly; tasks already
                ' collected stay in Today_List and the week search still runs.
                EOL = True
            End Try


            'get this week
            EOL = False

            Try
                ' Strictly after today, up to and including the date seven days ahead. Example:
                ' dtToday 10 March gives DueDate > 10 March and <= 17 March, so tasks due today
                ' are not picked up a second time here.
                t = tc.Items.Find("[DueDate] > """ & dtToday.Date & """ AND [DueDate] <= """ & dtToday.AddDays(7).Date & """")

                If (t Is Nothing) Then
                    EOL = True
                    GoTo lb_WeekNext

                Else
                    ' Same gate as the today section; ids recorded there still count toward the
                    ' three here.
                    Dim addInList As Boolean = False
                    If Not License.REGISTERED Then
                        If IDListRegist.Count < 3 Then
                            If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                IDListRegist.Add(t.ItemId.ToString)
                            End If
                            addInList = True
                        Else
                            If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                addInList = True
                            Else
                                addInList = False
                            End If
                        End If
                    Else
                        addInList = True
                    End If

                    If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                        tstr = t.Categories.Split(",")
                        For Each tsub In tstr
                            If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                If addInList = True Then
                                    ' id is the method-level stop marker for the walk below, not a
                                    ' section-local variable like id_today.
                                    id = t.ItemId.ToString
                                    Week_List.Add(t)
                                End If
                            End If
                        Next
                    Else
                        If addInList = True Then
                            id = t.ItemId.ToString
                            Week_List.Add(t)
                        End If
                    End If

                End If


lb_WeekNext:

                ' Same termination rule as the today walk: Nothing from FindNext, or a return of
                ' the last added task's id.
                While EOL = False
                    t = tc.Items.FindNext
                    If t Is Nothing Then
                        EOL = True

                    ElseIf id = t.ItemId.ToString Then
                        EOL = True

                    Else
                        Dim addInList As Boolean = False
                        If Not License.REGISTERED Then
                            If IDListRegist.Count < 3 Then
                                If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                    IDListRegist.Add(t.ItemId.ToString)
                                End If
                                addInList = True
                            Else
                                If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                    addInList = True
                                Else
                                    addInList = False
                                End If
                            End If
                        Else
                            addInList = True
                        End If

                        If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                            tstr = t.Categories.Split(",")
                            For Each tsub In tstr
                                If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                    If addInList = True Then
                                        id = t.ItemId.ToString
                                        Week_List.Add(t)
                                    End If
                                End If
                            Next
                        Else
                            If addInList = True Then
                                id = t.ItemId.ToString
                                Week_List.Add(t)
                            End If
                        End If
                    End If
                End While

            Catch ex As Exception
                ' A failure ends the week section with whatever was collected so far.
                EOL = True
            End Try

            ' The rest-of-month section runs only if the day eight days ahead is still in this
            ' month. Example: 10 March gives 18 March, so the section covers 18 to 31 March. 25
            ' March gives 2 April, so the section is skipped, because the week section already
            ' reaches 1 April.
            If dtToday.Month = dtToday.AddDays(8).Month Then

                'get rest of month
                EOL = False

                Try
                    Dim id_month As String
                    ' Starts after today plus seven, where the week range ends, and runs to
                    ' midnight of the month's last day, taken from DaysInMonth so that 28, 29, 30
                    ' and 31-day months all work.
                    t = tc.Items.Find("[DueDate] > """ & dtToday.AddDays(7).Date & """ AND [DueDate] <= """ & New Date(dtToday.Year, dtToday.Month, DateTime.DaysInMonth(dtToday.Year, dtToday.Month)) & """")
                    If (t Is Nothing) Then
                        EOL = True
                        GoTo lb_InMonthNext
                    Else
                        Dim addInList As Boolean = False
                        If Not License.REGISTERED Then
                            If IDListRegist.Count < 3 Then
                                If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                    IDListRegist.Add(t.ItemId.ToString)
                                End If
                                addInList = True
                            Else
                                If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                    addInList = True
                                Else
                                    addInList = False
                                End If
                            End If
                        Else
                            addInList = True
                        End If

                        If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                            tstr = t.Categories.Split(",")
                            For Each tsub In tstr
                                If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                    If addInList = True Then
                                        id_month = t.ItemId.ToString
                                        InMonth_List.Add(t)
                                    End If
                                End If
                            Next
                        Else
                            If addInList = True Then
                                id_month = t.ItemId.ToString
                                InMonth_List.Add(t)
                            End If
                        End If
                    End If

lb_InMonthNext:
                    ' Walks the rest-of-month matches with id_month as the stop marker, declared
                    ' inside this Try and used only by this section.
                    While EOL = False

                        t = tc.Items.FindNext

                        If t Is Nothing Then
                            EOL = True
                        ElseIf id_month = t.ItemId.ToString Then
                            EOL = True
                        Else
                            Dim addInList As Boolean = False
                            If Not License.REGISTERED Then
                                If IDListRegist.Count < 3 Then
                                    If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                        IDListRegist.Add(t.ItemId.ToString)
                                    End If
                                    addInList = True
                                Else
                                    If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                        addInList = True
                                    Else
                                        addInList = False
                                    End If
                                End If
                            Else
                                addInList = True
                            End If

                            If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                                tstr = t.Categories.Split(",")
                                For Each tsub In tstr
                                    If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                        If addInList = True Then
                                            id_month = t.ItemId.ToString
                                            InMonth_List.Add(t)
                                        End If
                                    End If
                                Next
                            Else
                                If addInList = True Then
                                    id_month = t.ItemId.ToString
                                    InMonth_List.Add(t)
                                End If
                            End If
                        End If
                    End While

                Catch ex As Exception
                    EOL = True
                End Try
            End If


            ' Reset outside the branches because both next-month variants below rely on EOL
            ' starting False.
            EOL = False
            ' Picks where next month's section starts so it does not overlap the week. If eight
            ' days ahead already falls in next month, the search starts on that day of next month;
            ' otherwise it starts on the 1st. Example: 25 March gives 2 to 30 April; 10 March
            ' gives 1 to 30 April. For 24 December, eight days ahead is 1 January, and the year
            ' comes from AddMonths(1), so the range lies in the new year.
            If dtToday.AddDays(8).Month = dtToday.AddMonths(1).Month Then

                'get next month
                Try
                    ' id_nextMonth is declared separately in each branch, one per variant of the
                    ' next-month search.
                    Dim id_nextMonth As String
                    ' Year and month come from AddMonths(1); the start day is the day of dtToday
                    ' plus eight, and the end is the month's last day. Example: for 31 January,
                    ' AddMonths(1) clamps into February and the range runs from 8 February to
                    ' February's last day.
                    t = tc.Items.Find("[DueDate] >= """ & New Date(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month, dtToday.AddDays(8).Day) & """ AND [DueDate] <= """ & New Date(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month, DateTime.DaysInMonth(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month)) & """")

                    If (t Is Nothing) Then
                        EOL = True
                        GoTo lb_AfterWeekNext
                    Else
                        Dim addInList As Boolean = False
                        If Not License.REGISTERED Then
                            If IDListRegist.Count < 3 Then
                                If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                    IDListRegist.Add(t.ItemId.ToString)
                                End If
                                addInList = True
                            Else
                                If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                    addInList = True
                                Else
                                    addInList = False
                                End If
                            End If
                        Else
                            addInList = True
                        End If

                        If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                            tstr = t.Categories.Split(",")
                            For Each tsub In tstr
                                If (tsub.Trim(" ")) = (dvCategories.Items(0).Text) Then
                                    If addInList = True Then
                                        id_nextMonth = t.ItemId.ToString
                                        AfterMonth_List.Add(t)
                                    End If
                                End If
                            Next
                        Else
                            If addInList = True Then
                                id_nextMonth = t.ItemId.ToString
                                AfterMonth_List.Add(t)
                            End If
                        End If
                    End If
lb_AfterWeekNext:
                    ' Same walk as the other sections, collecting into AfterMonth_List with
                    ' id_nextMonth as the stop marker.
                    While EOL = False
                        t = tc.Items.FindNext
                        If t Is Nothing Then
                            EOL = True

                        ElseIf id_nextMonth = t.ItemId.ToString Then
                            EOL = True

                        Else
                            Dim addInList As Boolean = False
                            If Not License.REGISTERED Then
                                If IDListRegist.Count < 3 Then
                                    If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                        IDListRegist.Add(t.ItemId.ToString)
                                    End If
                                    addInList = True
                                Else
                                    If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                        addInList = True
                                    Else
                                        addInList = False
                                    End If
                                End If
                            Else
                                addInList = True
                            End If

                            If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                                tstr = t.Categories.Split(",")
                                For Each tsub In tstr
                                    If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                        If addInList = True Then
                                            id_nextMonth = t.ItemId.ToString
                                            AfterMonth_List.Add(t)
                                        End If
                                    End If
                                Next
                            Else
                                If addInList = True Then
                                    id_nextMonth = t.ItemId.ToString
                                    AfterMonth_List.Add(t)
                                End If
                            End If
                        End If
                    End While

                Catch ex As Exception
                    ' A failure leaves the next-month section with what was gathered before it.
                    EOL = True
                End Try

            Else

                'get next month
                Try
                    Dim id_nextMonth As String
                    ' Whole next month, from the 1st to the last day of the month after dtToday.
                    t = tc.Items.Find("[DueDate] >= """ & New Date(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month, 1) & """ AND [DueDate] <= """ & New Date(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month, DateTime.DaysInMonth(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month)) & """")

                    If (t Is Nothing) Then
                        EOL = True
                        GoTo lb_AfterMonthNext
                    Else
                        Dim addInList As Boolean = False
                        If Not License.REGISTERED Then
                            If IDListRegist.Count < 3 Then
                                If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                    IDListRegist.Add(t.ItemId.ToString)
                                End If
                                addInList = True
                            Else
                                If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                    addInList = True
                                Else
                                    addInList = False
                                End If
                            End If
                        Else
                            addInList = True
                        End If

                        If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                            tstr = t.Categories.Split(",")
                            For Each tsub In tstr
                                If (tsub.Trim(" ")) = (dvCategories.Items(0).Text) Then
                                    If addInList = True Then
                                        id_nextMonth = t.ItemId.ToString
                                        AfterMonth_List.Add(t)
                                    End If
                                End If
                            Next
                        Else
                            If addInList = True Then
                                id_nextMonth = t.ItemId.ToString
                                AfterMonth_List.Add(t)
                            End If
                        End If
                    End If
lb_AfterMonthNext:
                    While EOL = False
                        t = tc.Items.FindNext
                        If t Is Nothing Then
                            EOL = True

                        ElseIf id_nextMonth = t.ItemId.ToString Then
                            EOL = True

                        Else
                            Dim addInList As Boolean = False
                            If Not License.REGISTERED Then
                                If IDListRegist.Count < 3 Then
                                    If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                        IDListRegist.Add(t.ItemId.ToString)
                                    End If
                                    addInList = True
                                Else
                                    If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                        addInList = True
                                    Else
                                        addInList = False
                                    End If
                                End If
                            Else
                                addInList = True
                            End If

                            If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                                tstr = t.Categories.Split(",")
                                For Each tsub In tstr
                                    If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                        If addInList = True Then
                                            id_nextMonth = t.ItemId.ToString
                                            AfterMonth_List.Add(t)
                                        End If
                                    End If
                                Next
                            Else
                                If addInList = True Then
                                    id_nextMonth = t.ItemId.ToString
                                    AfterMonth_List.Add(t)
                                End If
                            End If
                        End If
                    End While

                Catch ex As Exception
                    EOL = True
                End Try
            End If

            'set order for day 
            EOL = False

            Try
                ' Undated tasks are gathered by scanning the whole collection after a new DueDate
                ' sort, not by Find. The second argument differs from the first sort, and the scan
                ' below depends on the resulting order placing undated tasks at the front.
                tc.Items.Sort("DueDate", True)

                ' This For Each goes over the whole collection, not over a Find result, and it
                ' runs only after every search has finished.
                For Each t In tc.Items
                    ' The gate runs before the due-date test, so the first dated task, which ends
                    ' the scan, can still take a free place in IDListRegist.
                    Dim addInList As Boolean = False
                    If Not License.REGISTERED Then
                        If IDListRegist.Count < 3 Then
                            If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                IDListRegist.Add(t.ItemId.ToString)
                            End If
                            addInList = True
                        Else
                            If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                addInList = True
                            Else
                                addInList = False
                            End If
                        End If
                    Else
                        addInList = True
                    End If

                    ' A task counts as undated when its DueDate equals the value VB's implicit
                    ' conversion makes of the time-only string "00:00:00". The scan stops at the
                    ' first task with any other due date, so undated tasks that come after a dated
                    ' one in this order are not collected.
                    If Date.Compare(t.DueDate, "00:00:00") = 0 Then
                        If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                            tstr = t.Categories.Split(",")
                            For Each tsub In tstr
                                If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                    If addInList = True Then
                                        ' Undated tasks keep the order in which the re-sorted
                                        ' collection yields them.
                                        WithoutDue_List.Add(t)
                                    End If
                                End If
                            Next
                        Else
                            If addInList = True Then
                                WithoutDue_List.Add(t)
                            End If
                        End If
                    Else
                        ' EOL is set here, but it is the Exit For that actually ends the scan.
                        EOL = True
                        Exit For
                    End If

                Next
            Catch ex As Exception
                ' A failure ends the undated scan; the sections collected earlier keep their
                ' results.
                EOL = True
            End Try

            'write datarows
            i = Today_List.Count

            ' Each section writes its header only when its bucket is non-empty: a one-cell row
            ' built with template indexes 0 and 0.
            If i <> 0 Then

                row = New Row(0, 0, 1)
                ' Today's header appends dtToday's short date in parentheses.
                row(0) = clsLang.getMessage("lbl_Today") & " (" & dtToday.ToShortDateString & ")"
                advData.DataRows.Add(row)
            End If

            ' The upper bound is evaluated once, from the count held in i, before i becomes the
            ' index. Example: 3 tasks give 0 To 2; an empty bucket gives 0 To -1, and the body
            ' does not run.
            For i = 0 To i - 1

                ' Task row built from tskTpl and tskTplSel with ten cells, matching the highest
                ' index, 9, used below. Filled cells: 1 subject, 2 short due date, 5 category
                ' line, 6 due line, 7 body, 8 item id, 9 completion. Cells 0, 3 and 4 are left
                ' unset.
                row = New Row(tskTpl, tskTplSel, 10)

                Dim te As Task = Today_List(i)

                ' Subject and body are written through ToString into cells 1 and 7; cell 7 gets
                ' the full body text.
                row(1) = te.Subject.ToString
                row(2) = Format(te.DueDate, "d")
                ' Only today's rows show a start-to-due range; the other day-mode sections show
                ' the due date alone, and month mode shows the range again.
                row(6) = clsLang.getMessage("lbl_Due") & ": " & Format(te.StartDate, "d") & " - " & Format(te.DueDate, "d")
                ' An empty Categories string is shown as a dash after the label.
                If te.Categories.ToString = "" Then
                    row(5) = clsLang.getMessage("lbl_Category") & ": -"
                Else
                    row(5) = clsLang.getMessage("lbl_Category") & ": " & te.Categories.ToString
                End If
                row(7) = te.Body.ToString
                ' Cell 8 is the only cell that identifies which task a row shows.
                row(8) = te.ItemId.ToString
                ' Completion is stored as 1 or 0 in cell 9.
                If te.Complete = True Then row(9) = 1 Else row(9) = 0

                ' Clears only the local reference; the task stays in Today_List.
                te = Nothing
                advData.DataRows.Add(row)

            Next

            i = Week_List.Count

            If i <> 0 Then

                row = New Row(0, 0, 1)
                ' The week header shows tomorrow through seven days ahead, the same span the week
                ' search used.
                row(0) = clsLang.getMessage("lbl_NextSeven") & ": " & dtToday.AddDays(1).ToShortDateString & " - " & dtToday.AddDays(7).ToShortDateString
                advData.DataRows.Add(row)
            End If

            For i = 0 To i - 1

                row = New Row(tskTpl, tskTplSel, 10)

                Dim te As Task = Week_List(i)

                row(1) = te.Subject.ToString
                row(2) = Format(te.DueDate, "d")
                row(6) = clsLang.getMessage("lbl_Due") & ": " & Format(te.DueDate, "d")
                If te.Categories.ToString = "" Then
                    row(5) = clsLang.getMessage("lbl_Category") & ": -"
                Else
                    row(5) = clsLang.getMessage("lbl_Category") & ": " & te.Categories.ToString
                End If
                row(7) = te.Body.ToString
                row(8) = te.ItemId.ToString
                If te.Complete = True Then row(9) = 1 Else row(9) = 0

                te = Nothing
                advData.DataRows.Add(row)

            Next


            i = InMonth_List.Count

            If i <> 0 Then

                row = New Row(0, 0, 1)
                ' The header names the current month using the full month-name format.
                row(0) = clsLang.getMessage("lbl_MoreInMonth") & " " & Format(dtToday, "MMMM")
                advData.DataRows.Add(row)
            End If

            For i = 0 To i - 1

                row = New Row(tskTpl, tskTplSel, 10)

                Dim te As Task = InMonth_List(i)

                row(1) = te.Subject.ToString
                row(2) = Format(te.DueDate, "d")
                row(6) = clsLang.getMessage("lbl_Due") & ": " & Format(te.DueDate, "d")
                If te.Categories.ToString = "" Then
                    row(5) = clsLang.getMessage("lbl_Category") & ": -"
                Else
                    row(5) = clsLang.getMessage("lbl_Category") & ": " & te.Categories.ToString
                End If
                row(7) = te.Body.ToString
                row(8) = te.ItemId.ToString
                If te.Complete = True Then row(9) = 1 Else row(9) = 0

                te = Nothing
                advData.DataRows.Add(row)

            Next

            i = AfterMonth_List.Count
            If i <> 0 Then

                row = New Row(0, 0, 1)
                ' Names the month after dtToday, with the same label month mode uses for the
                ' current month.
                row(0) = clsLang.getMessage("lbl_TasksInMonth") & " " & Format(dtToday.AddMonths(1), "MMMM")
                advData.DataRows.Add(row)
            End If

            For i = 0 To i - 1

                row = New Row(tskTpl, tskTplSel, 10)

                Dim te As Task = AfterMonth_List(i)

                row(1) = te.Subject.ToString
                row(2) = Format(te.DueDate, "d")
                row(6) = clsLang.getMessage("lbl_Due") & ": " & Format(te.DueDate, "d")
                If te.Categories.ToString = "" Then
                    row(5) = clsLang.getMessage("lbl_Category") & ": -"
                Else
                    row(5) = clsLang.getMessage("lbl_Category") & ": " & te.Categories.ToString
                End If
                row(7) = te.Body.ToString
                row(8) = te.ItemId.ToString
                If te.Complete = True Then row(9) = 1 Else row(9) = 0

                te = Nothing
                advData.DataRows.Add(row)

            Next

            i = WithoutDue_List.Count
            If i <> 0 Then

                row = New Row(0, 0, 1)
                row(0) = clsLang.getMessage("lbl_TasksWithoutDue")
                advData.DataRows.Add(row)
            End If

            For i = 0 To i - 1

                ' Undated rows use the same ten-cell layout as dated ones.
                row = New Row(tskTpl, tskTplSel, 10)

                Dim te As Task = WithoutDue_List(i)

                row(1) = te.Subject.ToString
                ' The localized not-available text replaces both the short due date and the date
                ' in the due line.
                row(2) = clsLang.getMessage("lbl_NA")
                row(6) = clsLang.getMessage("lbl_Due") & ": " & clsLang.getMessage("lbl_NA")
                If te.Categories.ToString = "" Then
                    row(5) = clsLang.getMessage("lbl_Category") & ": -"
                Else
                    row(5) = clsLang.getMessage("lbl_Category") & ": " & te.Categories.ToString
                End If
                row(7) = te.Body.ToString
                row(8) = te.ItemId.ToString
                If te.Complete = True Then row(9) = 1 Else row(9) = 0

                te = Nothing
                advData.DataRows.Add(row)

            Next

            ' Day mode adds a placeholder row only when all five sections came out empty.
            If advData.DataRows.Count = 0 Then
                row = New Row(0, 0, 1)
                row(0) = clsLang.getMessage("lbl_NoTasksFound")
                advData.DataRows.Add(row)
            End If

        Else 'by month

            'get rest of month
            EOL = False

            Try
                ' Month mode: the whole current month, from the 1st to the last day. Example:
                ' dtToday 10 March searches 1 to 31 March, which includes days already past,
                ' unlike day mode. Matches go into AfterMonth_List.
                t = tc.Items.Find("[DueDate] >= """ & New Date(dtToday.Year, dtToday.Month, 1) & """ AND [DueDate] <= """ & New Date(dtToday.Year, dtToday.Month, DateTime.DaysInMonth(dtToday.Year, dtToday.Month)) & """")

                If (t Is Nothing) Then
                    EOL = True
                    GoTo lb_MonthNext

                Else
                    Dim addInList As Boolean = False
                    If Not License.REGISTERED Then
                        If IDListRegist.Count < 3 Then
                            If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                IDListRegist.Add(t.ItemId.ToString)
                            End If
                            addInList = True
                        Else
                            If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                addInList = True
                            Else
                                addInList = False
                            End If
                        End If
                    Else
                        addInList = True
                    End If

                    If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                        tstr = t.Categories.Split(",")
                        For Each tsub In tstr
                            If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                If addInList = True Then
                                    ' Stop marker for the month walk, held in the same id variable
                                    ' the day-mode week search uses.
                                    id = t.ItemId.ToString
                                    AfterMonth_List.Add(t)
                                End If
                            End If
                        Next
                    Else
                        If addInList = True Then
                            id = t.ItemId.ToString
                            AfterMonth_List.Add(t)
                        End If
                    End If
                End If


lb_MonthNext:

                ' Same walk and termination rule as the day-mode sections.
                While EOL = False
                    t = tc.Items.FindNext
                    If t Is Nothing Then
                        EOL = True

                    ElseIf id = t.ItemId.ToString Then
                        EOL = True

                    Else
                        Dim addInList As Boolean = False
                        If Not License.REGISTERED Then
                            If IDListRegist.Count < 3 Then
                                If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                    IDListRegist.Add(t.ItemId.ToString)
                                End If
                                addInList = True
                            Else
                                If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                    addInList = True
                                Else
                                    addInList = False
                                End If
                            End If
                        Else
                            addInList = True
                        End If

                        If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                            tstr = t.Categories.Split(",")
                            For Each tsub In tstr
                                If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                    If addInList = True Then
                                        id = t.ItemId.ToString
                                        AfterMonth_List.Add(t)
                                    End If
                                End If
                            Next
                        Else
                            If addInList = True Then
                                id = t.ItemId.ToString
                                AfterMonth_List.Add(t)
                            End If
                        End If
                    End If
                End While

            Catch ex As Exception
                ' A failure ends the month search with what was collected so far.
                EOL = True
            End Try

            'set order for day 
            EOL = False

            Try
                ' Same undated scan as in day mode, with the same reliance on undated tasks coming
                ' first in this order.
                tc.Items.Sort("DueDate", True)

                For Each t In tc.Items
                    Dim addInList As Boolean = False
                    If Not License.REGISTERED Then
                        If IDListRegist.Count < 3 Then
                            If IDListRegist.IndexOf(t.ItemId.ToString) = -1 Then
                                IDListRegist.Add(t.ItemId.ToString)
                            End If
                            addInList = True
                        Else
                            If IDListRegist.IndexOf(t.ItemId.ToString) <> -1 Then
                                addInList = True
                            Else
                                addInList = False
                            End If
                        End If
                    Else
                        addInList = True
                    End If

                    If Date.Compare(t.DueDate, "00:00:00") = 0 Then
                        If CType(dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).SelectedIndex <> 0 Then
                            tstr = t.Categories.Split(",")
                            For Each tsub In tstr
                                If tsub.Trim(" ") = dvCategories.Items(0).Text Then
                                    If addInList = True Then
                                        WithoutDue_List.Add(t)
                                    End If
                                End If
                            Next
                        Else
                            If addInList = True Then
                                WithoutDue_List.Add(t)
                            End If
                        End If
                    Else
                        EOL = True
                        Exit For
                    End If

                Next
            Catch ex As Exception
                EOL = True
            End Try


            'write datarows
            i = AfterMonth_List.Count
            ' Month mode always writes a header: either the tasks label or a no-tasks-for message
            ' with the month name. The list therefore already has a row when the final placeholder
            ' check below runs, so that check does not add its row.
            If i <> 0 Then

                row = New Row(0, 0, 1)
                row(0) = clsLang.getMessage("lbl_TasksInMonth") & " " & Format(dtToday, "MMMM")
                advData.DataRows.Add(row)
            Else
                row = New Row(0, 0, 1)
                row(0) = clsLang.getMessage("lbl_NoTasksFor") & " " & Format(dtToday, "MMMM")
                advData.DataRows.Add(row)
            End If

            ' i still holds the month's count when this bound is read.
            For i = 0 To i - 1

                row = New Row(tskTpl, tskTplSel, 10)

                Dim te As Task = AfterMonth_List(i)

                row(1) = te.Subject.ToString
                row(2) = Format(te.DueDate, "d")
                ' Month rows show the start-to-due range, like today's rows in day mode.
                row(6) = clsLang.getMessage("lbl_Due") & ": " & Format(te.StartDate, "d") & " - " & Format(te.DueDate, "d")
                If te.Categories.ToString = "" Then
                    row(5) = clsLang.getMessage("lbl_Category") & ": -"
                Else
                    row(5) = clsLang.getMessage("lbl_Category") & ": " & te.Categories.ToString
                End If
                row(7) = te.Body.ToString
                row(8) = te.ItemId.ToString
                If te.Complete = True Then row(9) = 1 Else row(9) = 0

                te = Nothing
                advData.DataRows.Add(row)

            Next

            i = WithoutDue_List.Count
            If i <> 0 Then

                row = New Row(0, 0, 1)
                row(0) = clsLang.getMessage("lbl_TasksWithoutDue")
                advData.DataRows.Add(row)
            End If

            ' Undated rows follow the month rows under their own header, written only when the
            ' scan found any.
            For i = 0 To i - 1

                row = New Row(tskTpl, tskTplSel, 10)

                Dim te As Task = WithoutDue_List(i)

                row(1) = te.Subject.ToString
                row(2) = clsLang.getMessage("lbl_NA")
                row(6) = clsLang.getMessage("lbl_Due") & ": " & clsLang.getMessage("lbl_NA")
                If te.Categories.ToString = "" Then
                    row(5) = clsLang.getMessage("lbl_Category") & ": -"
                Else
                    row(5) = clsLang.getMessage("lbl_Category") & ": " & te.Categories.ToString
                End If
                row(7) = te.Body.ToString
                row(8) = te.ItemId.ToString
                If te.Complete = True Then row(9) = 1 Else row(9) = 0

                te = Nothing
                advData.DataRows.Add(row)

            Next

            If advData.DataRows.Count = 0 Then
                row = New Row(0, 0, 1)
                row(0) = clsLang.getMessage("lbl_NoTasksFound")
                advData.DataRows.Add(row)
            End If

        End If

        ' Closes the batch opened by BeginInit at the top, after every section has been written.
        advData.EndInit()
    End Sub

#End Region

End Class

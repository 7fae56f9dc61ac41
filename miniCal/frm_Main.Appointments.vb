' Builds the rows of advData from the appointments in PO.Appointments, keeping only hits that pass
' the License.REGISTERED gate and the category chosen in dvCategories. With ByRefDay True,
' LoadAppointments collects several date windows into separate ArrayLists: today, the next seven
' days, the rest of dtToday's month when that week stays inside it, and next month from wherever
' that span ends. With False it collects dtToday's whole month only. Every window runs the same
' Find-then-FindNext walk with the same show rules, and appArray carries the gate's recorded IDs
' across all windows of one call. Only after collecting does it write, for each window, a header
' row and one nine-cell row per appointment.
Imports OpenNETCF.Windows.Forms
Imports InTheHand.WindowsMobile.PocketOutlook
Imports Resco.Controls.DetailView

Partial Public Class frm_Main
    Inherits Form

    ''' <summary>
    ''' Rebuilds the list from scratch on every call. ByRefDay True gives the sectioned upcoming
    ''' view anchored at dtToday, and False gives a single section for dtToday's month. dtToday,
    ''' dvCategories, PO, License, clsLang, appTpl and appTplSel are only read here; advData's rows
    ''' are the only thing written.
    ''' </summary>
    Private Sub LoadAppointments(ByVal ByRefDay As Boolean)

        ' This BeginInit and the EndInit at the very end bracket all row adds below, so a new
        ' early exit placed between them would skip EndInit.
        advData.BeginInit()
        ' Emptying first keeps rows from a previous call out of this one, and lets the empty-list
        ' check near the end see only rows added here.
        advData.DataRows.Clear()

        ' instantiate appointment collections
        Dim apps As AppointmentFolder

        ' appFound holds whatever Find or FindNext returned last, in every section.
        Dim appFound As Appointment
        ' appsCurMonth is shared by the rest-of-month section and the whole-month view, which
        ' never both run in one call.
        Dim appsToday As New ArrayList
        Dim appsNextWeek As New ArrayList
        Dim appsCurMonth As New ArrayList
        Dim appsNextMonth As New ArrayList
        ' Holds ItemId strings for the License.REGISTERED gate. It is created once per call and
        ' shared by every section, so the cap of three distinct IDs covers the whole list rather
        ' than each section.
        Dim appArray As New ArrayList

        Try
            ' If PO.Appointments itself throws, the exception is swallowed and apps stays Nothing.
            ' Every later Find then throws inside its own Try and that section's Catch runs, so
            ' the list ends with only the no-appointments row.
            apps = PO.Appointments
            ' Sort and IncludeRecurrences are set once, before any section runs, because every
            ' Find and FindNext below searches this same apps.Items collection.
            apps.Items.Sort("Start", False)
            apps.Items.IncludeRecurrences = True
        Catch ex As Exception

        End Try

        ' boolFound is False on entry to every Do loop below and nothing inside a loop sets it.
        ' Each loop therefore ends only through Exit Do when FindNext returns Nothing, or through
        ' an exception that the section's Catch takes.
        Dim boolFound As Boolean = False

        ' True builds the sectioned view, ending with the no-appointments row when every section
        ' is empty; False goes to the single-month view further down.
        If ByRefDay = True Then
            Dim clsRow As Resco.Controls.AdvancedList.Row
            Dim intCount As Integer

#Region "Heutige Termine anzeigen"
            '// today
            Dim ItemIDToday As String

            Try
                ' The window is dtToday's calendar day, from midnight inclusive to the next
                ' midnight exclusive. VB's & operator turns the Dates into text, so the filter
                ' carries them in the current culture's date format.
                appFound = apps.Items.Find("[Start] >= """ & dtToday.Date & """ AND [Start] < """ & dtToday.AddDays(1).Date & """")
                If Not appFound Is Nothing Then
                    ' Show decides whether this first hit may be listed at all; the category check
                    ' below can still drop it.
                    Dim Show As Boolean = False
                    ' When unregistered, only appointments whose ItemId is among the first three
                    ' distinct IDs recorded in appArray are shown. Example: hits A, B and C are
                    ' recorded and shown. A fourth hit D finds Count = 3 with its ID absent, so it
                    ' is hidden, while a later hit of A is found in appArray and shown. The ID is
                    ' recorded here, before the category check, so a hit the category filter drops
                    ' still uses one of the three places.
                    If License.REGISTERED = False Then
                        Dim x_Item As Integer
                        If appArray.Count < 3 Then
                            x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                            ' IndexOf returns -1 only for a new ID. Adding only then keeps
                            ' appArray free of duplicates, so Count counts distinct IDs.
                            If x_Item = -1 Then
                                appArray.Add(appFound.ItemId.ToString)
                            End If
                            Show = True
                        Else
                            ' Once three IDs are recorded, appArray stops growing for the rest of
                            ' the call and only hits whose IDs are already in it pass.
                            x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                            If x_Item <> -1 Then
                                Show = True
                            Else
                                Show = False
                            End If
                        End If
                    Else
                        ' Registered runs never touch appArray, so it stays empty and no cap
                        ' applies.
                        Show = True
                    End If

                    ' A SelectedIndex of 0 on the first dvCategories item means no category
                    ' filter; any other index compares against that item's Text.
                    If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                        ' Categories is split on commas and each part is trimmed of spaces before
                        ' comparing. Example: Categories "Work, Home" with Text "Home" gives
                        ' "Work" and " Home", and the trimmed "Home" matches, so the hit is added.
                        ' Each matching part adds it again, so "Home, Home" adds the same
                        ' appointment twice.
                        Dim strSplit() As String = appFound.Categories.Split(",")
                        Dim strCat As String
                        For Each strCat In strSplit
                            If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                If Show = True Then
                                    ' ItemIDToday remembers the ID of the last appointment added
                                    ' to this section; the FindNext loop compares against it to
                                    ' skip repeats.
                                    ItemIDToday = appFound.ItemId.ToString
                                    appsToday.Add(appFound)
                                End If
                            End If
                        Next
                    Else
                        If Show = True Then
                            ItemIDToday = appFound.ItemId.ToString
                            appsToday.Add(appFound)
                        End If
                    End If
                    ' FindNext continues the search opened by the Find above on apps.Items and
                    ' returns Nothing once no further item matches the filter.
                    Do
                        appFound = apps.Items.FindNext()
                        If appFound Is Nothing Then
                            Exit Do
                        End If

                        ' A hit is skipped through the empty Then branch when it has the same
                        ' ItemId as the last one added and spans more than one calendar day
                        ' (Start.Date differs from End.Date). A same-day hit with that ID, or a
                        ' multi-day hit with another ID, goes on through the gate and filter.
                        ' Before anything is added, ItemIDToday is Nothing, which VB's string =
                        ' treats as an empty string.
                        If ItemIDToday = appFound.ItemId.ToString And Not (appFound.Start.Date = appFound.End.Date) Then
                        Else
                            ' Same gate as for the first hit, working on the same appArray.
                            Dim ShowNext As Boolean = False
                            If License.REGISTERED = False Then
                                Dim y_Item As Integer
                                If appArray.Count < 3 Then
                                    y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                    If y_Item = -1 Then
                                        appArray.Add(appFound.ItemId.ToString)
                                    End If
                                    ShowNext = True
                                Else
                                    y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                    If y_Item <> -1 Then
                                        ShowNext = True
                                    Else
                                        ShowNext = False
                                    End If
                                End If
                            Else
                                ShowNext = True
                            End If

                            ' Same category rule as for the first hit.
                            If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                                Dim strSplit() As String = appFound.Categories.Split(",")
                                Dim strCat As String
                                For Each strCat In strSplit
                                    If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                        If ShowNext = True Then
                                            ' Updated on every add, so the repeat check always
                                            ' compares against the most recently added
                                            ' appointment, not the first one.
                                            ItemIDToday = appFound.ItemId.ToString
                                            appsToday.Add(appFound)
                                        End If
                                    End If
                                Next
                            Else
                                If ShowNext = True Then
                                    ItemIDToday = appFound.ItemId.ToString
                                    appsToday.Add(appFound)
                                End If
                            End If
                        End If
                    Loop While (boolFound = False)

                    ' reset boolFound var
                    boolFound = False
                Else
                    ' No hit at all: boolFound is set here, but the next section resets it before
                    ' use, so an empty today section has no effect on the others.
                    boolFound = True
                End If
            Catch ex As Exception
                ' Any exception here, including one from an apps left as Nothing, keeps whatever
                ' appsToday already holds and moves on to the next section.
                boolFound = True
            End Try
#End Region

#Region "Termine der naechsten Woche"
            ' reset boolFound var
            boolFound = False
            ' This is a separate variable from ItemIDToday, so the repeat check here starts empty
            ' and never compares against today's last appointment.
            Dim ItemIDNextWeek As String

            Try
                ' Both bounds are taken at midnight through .Date. The lower one is inclusive and
                ' the upper one exclusive. Example: dtToday of 10 March gives 11 March up to the
                ' end of 17 March.
                appFound = apps.Items.Find("[Start] >= """ & dtToday.AddDays(1).Date & """ AND [Start] < """ & dtToday.AddDays(8).Date & """")

                ' From here the section repeats the today logic on appsNextWeek: the gate on the
                ' shared appArray, the category filter, and the skip of multi-day repeats against
                ' ItemIDNextWeek.
                If Not appFound Is Nothing Then
                    Dim Show As Boolean = False
                    ' appArray may already hold three IDs from today's hits. In that case an
                    ' unregistered run shows in this section only appointments whose IDs were
                    ' recorded there.
                    If License.REGISTERED = False Then
                        Dim x_Item As Integer
                        If appArray.Count < 3 Then
                            x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                            If x_Item = -1 Then
                                appArray.Add(appFound.ItemId.ToString)
                            End If
                            Show = True
                        Else
                            x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                            If x_Item <> -1 Then
                                Show = True
                            Else
                                Show = False
                            End If
                        End If
                    Else
                        Show = True
                    End If
                    If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                        Dim strSplit() As String = appFound.Categories.Split(",")
                        Dim strCat As String
                        For Each strCat In strSplit
                            If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                If Show = True Then
                                    ' As in the today section, several matching category parts
                                    ' make this run more than once for a single hit.
                                    ItemIDNextWeek = appFound.ItemId.ToString
                                    appsNextWeek.Add(appFound)
                                End If
                            End If
                        Next
                    Else
                        If Show = True Then
                            ItemIDNextWeek = appFound.ItemId.ToString
                            appsNextWeek.Add(appFound)
                        End If
                    End If
                    Do
                        appFound = apps.Items.FindNext()
                        If appFound Is Nothing Then
                            Exit Do
                        End If

                        ' Same repeat check as in the today section, against ItemIDNextWeek.
                        If ItemIDNextWeek = appFound.ItemId.ToString And Not (appFound.Start.Date = appFound.End.Date) Then
                        Else
                            Dim ShowNext As Boolean = False
                            If License.REGISTERED = False Then
                                Dim y_Item As Integer
                                If appArray.Count < 3 Then
                                    y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                    If y_Item = -1 Then
                                        appArray.Add(appFound.ItemId.ToString)
                                    End If
                                    ShowNext = True
                                Else
                                    y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                    If y_Item <> -1 Then
                                        ShowNext = True
                                    Else
                                        ShowNext = False
                                    End If
                                End If
                            Else
                                ShowNext = True
                            End If

                            If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                                Dim strSplit() As String = appFound.Categories.Split(",")
                                Dim strCat As String
                                For Each strCat In strSplit
                                    If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                        If ShowNext = True Then
                                            ItemIDNextWeek = appFound.ItemId.ToString
                                            appsNextWeek.Add(appFound)
                                        End If
                                    End If
                                Next
                            Else
                                If ShowNext = True Then
                                    ItemIDNextWeek = appFound.ItemId.ToString
                                    appsNextWeek.Add(appFound)
                                End If
                            End If
                        End If
                    Loop While (boolFound = False)
                    ' reset boolFound var
                    boolFound = False
                Else
                    boolFound = True
                End If
            Catch ex As Exception
                ' As in the today section, a throw ends this window early and keeps what was
                ' collected so far.
                boolFound = True
            End Try
#End Region

#Region "Termine im restlichen Monat"
            ' reset boolFound var
            If dtToday.Month = dtToday.AddDays(8).Month Then
                ' Reached only when dtToday plus 8 days is still in dtToday's month. Example: 10
                ' March gives 18 March, so this runs; 25 March gives 2 April, so it is skipped and
                ' the next-month section starts at 2 April instead.
                boolFound = False
                Dim ItemIDRestOfMonth As String


                Try
                    ' The range runs from dtToday plus 8 through the end of the month's last day,
                    ' taken from DaysInMonth. Example: 10 March gives 18 March up to the end of 31
                    ' March.
                    appFound = apps.Items.Find("[Start] >= """ & dtToday.AddDays(8).Date & """ AND [Start] < """ & New Date(dtToday.Year, dtToday.Month, DateTime.DaysInMonth(dtToday.Year, dtToday.Month)).AddDays(1) & """")
                    If Not appFound Is Nothing Then
                        Dim Show As Boolean = False
                        If License.REGISTERED = False Then
                            Dim x_Item As Integer
                            If appArray.Count < 3 Then
                                x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                If x_Item = -1 Then
                                    appArray.Add(appFound.ItemId.ToString)
                                End If
                                Show = True
                            Else
                                x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                If x_Item <> -1 Then
                                    Show = True
                                Else
                                    Show = False
                                End If
                            End If
                        Else
                            Show = True
                        End If
                        ' Same category rule as before, now adding to appsCurMonth.
                        If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                            Dim strSplit() As String = appFound.Categories.Split(",")
                            Dim strCat As String
                            For Each strCat In strSplit
                                If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                    If Show = True Then
                                        ItemIDRestOfMonth = appFound.ItemId.ToString
                                        appsCurMonth.Add(appFound)
                                    End If
                                End If
                            Next
                        Else
                            If Show = True Then
                                ItemIDRestOfMonth = appFound.ItemId.ToString
                                appsCurMonth.Add(appFound)
                            End If
                        End If
                        Do
                            ' FindNext here continues the rest-of-month Find, not the earlier
                            ' ones, because each Find opens a new search on apps.Items.
                            appFound = apps.Items.FindNext()
                            If appFound Is Nothing Then
                                Exit Do
                            End If

                            ' Same multi-day repeat check, against ItemIDRestOfMonth.
                            If ItemIDRestOfMonth = appFound.ItemId.ToString And Not (appFound.Start.Date = appFound.End.Date) Then
                            Else
                                Dim ShowNext As Boolean = False
                                If License.REGISTERED = False Then
                                    Dim y_Item As Integer
                                    If appArray.Count < 3 Then
                                        y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                        If y_Item = -1 Then
                                            appArray.Add(appFound.ItemId.ToString)
                                        End If
                                        ShowNext = True
                                    Else
                                        y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                        If y_Item <> -1 Then
                                            ShowNext = True
                                        Else
                                            ShowNext = False
                                        End If
                                    End If
                                Else
                                    ShowNext = True
                                End If

                                If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                                    Dim strSplit() As String = appFound.Categories.Split(",")
                                    Dim strCat As String
                                    For Each strCat In strSplit
                                        If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                            If ShowNext = True Then
                                                ItemIDRestOfMonth = appFound.ItemId.ToString
                                                appsCurMonth.Add(appFound)
                                            End If
                                        End If
                                    Next
                                Else
                                    If ShowNext = True Then
                                        ItemIDRestOfMonth = appFound.ItemId.ToString
                                        appsCurMonth.Add(appFound)
                                    End If
                                End If
                            End If
                        Loop While (boolFound = False)
                        ' reset boolFound var
                        boolFound = False
                    Else
                        boolFound = True
                    End If
                Catch ex As Exception
                    boolFound = True
                End Try
            End If
#End Region

#Region "Termine naechsten Monat"
            ' reset boolFound var
            boolFound = False
            ' Declared once for both branches below, since only one of them runs per call.
            Dim ItemIDNextMonth As String

            ' This is true exactly when the rest-of-month section was skipped, because adding 8
            ' days moves dtToday at most into the following month. Either way, the sections
            ' together run from today to the end of next month without a gap or an overlap.
            If dtToday.AddDays(8).Month = dtToday.AddMonths(1).Month Then
                Try
                    ' The lower bound takes its year and month from dtToday.AddMonths(1) and its
                    ' day from dtToday.AddDays(8), so it equals dtToday plus 8 at midnight.
                    ' Example: 25 March gives 2 April up to the end of 30 April. For 25 December
                    ' it gives 2 January of the following year, because the year also comes from
                    ' AddMonths(1).
                    appFound = apps.Items.Find("[Start] >= """ & New Date(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month, dtToday.AddDays(8).Day) & """ AND [Start] < """ & New Date(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month, DateTime.DaysInMonth(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month)).AddDays(1) & """")

                    ' Same first-hit handling as in the earlier sections, adding to appsNextMonth.
                    If Not appFound Is Nothing Then
                        Dim Show As Boolean = False
                        If License.REGISTERED = False Then
                            Dim x_Item As Integer
                            If appArray.Count < 3 Then
                                x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                If x_Item = -1 Then
                                    appArray.Add(appFound.ItemId.ToString)
                                End If
                                Show = True
                            Else
                                x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                If x_Item <> -1 Then
                                    Show = True
                                Else
                                    Show = False
                                End If
                            End If
                        Else
                            Show = True
                        End If
                        If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                            Dim strSplit() As String = appFound.Categories.Split(",")
                            Dim strCat As String
                            For Each strCat In strSplit
                                If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                    If Show = True Then
                                        ItemIDNextMonth = appFound.ItemId.ToString
                                        appsNextMonth.Add(appFound)
                                    End If
                                End If
                            Next
                        Else
                            If Show = True Then
                                ItemIDNextMonth = appFound.ItemId.ToString
                                appsNextMonth.Add(appFound)
                            End If
                        End If
                        Do
                            appFound = apps.Items.FindNext()
                            If appFound Is Nothing Then
                                Exit Do
                            End If

                            ' Same repeat check, against ItemIDNextMonth.
                            If ItemIDNextMonth = appFound.ItemId.ToString And Not (appFound.Start.Date = appFound.End.Date) Then
                            Else
                                Dim ShowNext As Boolean = False
                                If License.REGISTERED = False Then
                                    Dim y_Item As Integer
                                    If appArray.Count < 3 Then
                                        y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                        If y_Item = -1 Then
                                            appArray.Add(appFound.ItemId.ToString)
                                        End If
                                        ShowNext = True
                                    Else
                                        y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                        If y_Item <> -1 Then
                                            ShowNext = True
                                        Else
                                            ShowNext = False
                                        End If
                                    End If
                                Else
                                    ShowNext = True
                                End If

                                If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                                    Dim strSplit() As String = appFound.Categories.Split(",")
                                    Dim strCat As String
                                    For Each strCat In strSplit
                                        If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                            If ShowNext = True Then
                                                ItemIDNextMonth = appFound.ItemId.ToString
                                                appsNextMonth.Add(appFound)
                                            End If
                                        End If
                                    Next
                                Else
                                    If ShowNext = True Then
                                        ItemIDNextMonth = appFound.ItemId.ToString
                                        appsNextMonth.Add(appFound)
                                    End If
                                End If
                            End If
                        Loop While (boolFound = False)
                        ' reset boolFound var
                        boolFound = False
                    Else
                        boolFound = True
                    End If
                Catch ex As Exception
                    boolFound = True
                End Try
            Else
                ' Reached when the rest-of-month section ran, so next month is searched whole.
                ' Example: 10 March gives 18 March, still in March, so all of April is searched.
                Try
                    ' The whole of next month, from day 1 to the end of the last day given by
                    ' DaysInMonth.
                    appFound = apps.Items.Find("[Start] >= """ & New Date(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month, 1) & """ AND [Start] < """ & New Date(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month, DateTime.DaysInMonth(dtToday.AddMonths(1).Year, dtToday.AddMonths(1).Month)).AddDays(1) & """")

                    If Not appFound Is Nothing Then
                        Dim Show As Boolean = False
                        If License.REGISTERED = False Then
                            Dim x_Item As Integer
                            If appArray.Count < 3 Then
                                x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                If x_Item = -1 Then
                                    appArray.Add(appFound.ItemId.ToString)
                                End If
                                Show = True
                            Else
                                x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                If x_Item <> -1 Then
                                    Show = True
                                Else
                                    Show = False
                                End If
                            End If
                        Else
                            Show = True
                        End If
                        If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                            Dim strSplit() As String = appFound.Categories.Split(",")
                            Dim strCat As String
                            For Each strCat In strSplit
                                If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                    If Show = True Then
                                        ItemIDNextMonth = appFound.ItemId.ToString
                                        appsNextMonth.Add(appFound)
                                    End If
                                End If
                            Next
                        Else
                            If Show = True Then
                                ItemIDNextMonth = appFound.ItemId.ToString
                                appsNextMonth.Add(appFound)
                            End If
                        End If
                        Do
                            appFound = apps.Items.FindNext()
                            If appFound Is Nothing Then
                                Exit Do
                            End If

                            ' Same repeat check in this branch, again against ItemIDNextMonth.
                            If ItemIDNextMonth = appFound.ItemId.ToString And Not (appFound.Start.Date = appFound.End.Date) Then
                            Else
                                Dim ShowNext As Boolean = False
                                If License.REGISTERED = False Then
                                    Dim y_Item As Integer
                                    If appArray.Count < 3 Then
                                        y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                        If y_Item = -1 Then
                                            appArray.Add(appFound.ItemId.ToString)
                                        End If
                                        ShowNext = True
                                    Else
                                        y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                        If y_Item <> -1 Then
                                            ShowNext = True
                                        Else
                                            ShowNext = False
                                        End If
                                    End If
                                Else
                                    ShowNext = True
                                End If

                                If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                                    Dim strSplit() As String = appFound.Categories.Split(",")
                                    Dim strCat As String
                                    For Each strCat In strSplit
                                        If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                            If ShowNext = True Then
                                                ItemIDNextMonth = appFound.ItemId.ToString
                                                appsNextMonth.Add(appFound)
                                            End If
                                        End If
                                    Next
                                Else
                                    If ShowNext = True Then
                                        ItemIDNextMonth = appFound.ItemId.ToString
                                        appsNextMonth.Add(appFound)
                                    End If
                                End If
                            End If
                        Loop While (boolFound = False)
                        ' reset boolFound var
                        boolFound = False
                    Else
                        boolFound = True
                    End If
                Catch ex As Exception
                    boolFound = True
                End Try
            End If

#End Region

            ' Collection is done, and rendering follows in fixed order: today, next seven days,
            ' rest of month, next month. A section with no hits gets neither a header nor rows.
            intCount = appsToday.Count

            If intCount <> 0 Then
                ' Header rows are built with Row(0, 0, 1) and fill only cell 0; appointment rows
                ' use appTpl and appTplSel with nine cells.
                clsRow = New Resco.Controls.AdvancedList.Row(0, 0, 1)
                ' Today's header is the localized label followed by dtToday's short date in
                ' parentheses.
                clsRow(0) = clsLang.getMessage("lbl_Today") & " (" & dtToday.ToShortDateString & ")"

                advData.DataRows.Add(clsRow)
            End If

            For i As Integer = 0 To intCount - 1 Step 1
                ' Cells 1, 2, 5, 6, 7 and 8 are filled below; the rest keep whatever the Row
                ' constructor gives them.
                clsRow = New Resco.Controls.AdvancedList.Row(appTpl, appTplSel, 9)

                ' The ArrayList holds Object, so each item is cast back. Every item came from Find
                ' or FindNext as an Appointment.
                With CType(appsToday(i), Appointment)
                    clsRow(1) = .Subject.ToString
                    ' All-day appointments show the localized all-day label as the short text.
                    ' Their duration line gives the weekday name and day number instead of times.
                    If .AllDayEvent = True Then
                        clsRow(2) = clsLang.getMessage("lbl_Allday")
                        clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "dddd d.") & ", " & clsLang.getMessage("lbl_Allday")
                    Else
                        ' Timed appointments in this section show only the start time, because the
                        ' header already carries the date.
                        clsRow(2) = Format(.Start, "t")
                        ' A timed appointment that starts and ends on the same calendar day shows
                        ' only the two times. One crossing midnight shows date and time at both
                        ' ends; for example, 22:00 to 01:00 the next day gets the long form.
                        If .Start.Date = .End.Date Then
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "t") & " - " & Format(.End, "t")
                        Else
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "d") & ", " & Format(.Start, "t") & " - " & Format(.End, "d") & ", " & Format(.End, "t")
                        End If
                    End If

                    ' An empty Location still gets its label, followed by "-".
                    If .Location.ToString = "" Then
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": -"
                    Else
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": " & .Location.ToString
                    End If
                    clsRow(7) = .Body.ToString

                    ' Cell 8 carries the ItemId as text, the same ID form used by the gate and the
                    ' repeat checks above.
                    clsRow(8) = .ItemId.ToString
                End With

                advData.DataRows.Add(clsRow)
            Next

            intCount = appsNextWeek.Count

            If intCount <> 0 Then
                clsRow = New Resco.Controls.AdvancedList.Row(0, 0, 1)
                ' The header dates match the search window: dtToday plus 1 through dtToday plus 7,
                ' which is the last day before the exclusive upper bound at plus 8.
                clsRow(0) = clsLang.getMessage("lbl_NextSeven") & ": " & dtToday.AddDays(1).ToShortDateString & " - " & dtToday.AddDays(7).ToShortDateString

                advData.DataRows.Add(clsRow)
            End If

            For i As Integer = 0 To intCount - 1 Step 1

                clsRow = New Resco.Controls.AdvancedList.Row(appTpl, appTplSel, 9)

                With CType(appsNextWeek(i), Appointment)
                    clsRow(1) = .Subject.ToString
                    If .AllDayEvent = True Then
                        ' All-day appointments here show the full weekday name as the short text.
                        ' The name is unique among the seven days covered.
                        clsRow(2) = Format(.Start, "dddd")
                        clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "dddd d.") & ", " & clsLang.getMessage("lbl_Allday")
                    Else
                        ' The short time text is cut by one character when it is longer than five
                        ' characters. Example: "14:30" has length 5 and is kept, while "2:30 PM"
                        ' has length 7 and becomes "2:30 P".
                        If Format(.Start, "t").Length > 5 Then
                            ' The weekday is the first two characters of the abbreviated name, so
                            ' "Mon" becomes "Mo", followed by ", " and the time.
                            clsRow(2) = Format(.Start, "ddd").Substring(0, 2) & ", " & Format(.Start, "t").Substring(0, Format(.Start, "t").Length - 1)
                        Else
                            clsRow(2) = Format(.Start, "ddd").Substring(0, 2) & ", " & Format(.Start, "t")
                        End If
                        If .Start.Date = .End.Date Then
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "t") & " - " & Format(.End, "t")
                        Else
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "d") & ", " & Format(.Start, "t") & " - " & Format(.End, "d") & ", " & Format(.End, "t")
                        End If
                    End If

                    If .Location.ToString = "" Then
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": -"
                    Else
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": " & .Location.ToString
                    End If
                    clsRow(7) = .Body.ToString

                    clsRow(8) = .ItemId.ToString
                End With

                advData.DataRows.Add(clsRow)
            Next

            intCount = appsCurMonth.Count

            If intCount <> 0 Then
                clsRow = New Resco.Controls.AdvancedList.Row(0, 0, 1)
                ' The header names dtToday's month; this section lists hits from dtToday plus 8 to
                ' that month's end.
                clsRow(0) = clsLang.getMessage("lbl_MoreInMonth") & " " & Format(dtToday, "MMMM")

                advData.DataRows.Add(clsRow)
            End If

            For i As Integer = 0 To intCount - 1 Step 1

                clsRow = New Resco.Controls.AdvancedList.Row(appTpl, appTplSel, 9)

                With CType(appsCurMonth(i), Appointment)
                    clsRow(1) = .Subject.ToString
                    If .AllDayEvent = True Then
                        ' In the month sections the short text is the short date for both all-day
                        ' and timed appointments.
                        clsRow(2) = Format(.Start, "d")
                        clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "dddd d.") & ", " & clsLang.getMessage("lbl_Allday")
                    Else
                        clsRow(2) = Format(.Start, "d")
                        If .Start.Date = .End.Date Then
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "t") & " - " & Format(.End, "t")
                        Else
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "d") & ", " & Format(.Start, "t") & " - " & Format(.End, "d") & ", " & Format(.End, "t")
                        End If
                    End If

                    If .Location.ToString = "" Then
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": -"
                    Else
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": " & .Location.ToString
                    End If
                    clsRow(7) = .Body.ToString

                    clsRow(8) = .ItemId.ToString
                End With

                advData.DataRows.Add(clsRow)
            Next


            intCount = appsNextMonth.Count

            If intCount <> 0 Then
                clsRow = New Resco.Controls.AdvancedList.Row(0, 0, 1)
                ' The header names next month through AddMonths(1), whichever of the two
                ' next-month searches ran.
                clsRow(0) = clsLang.getMessage("lbl_AppsInMonth") & " " & Format(dtToday.AddMonths(1), "MMMM")

                advData.DataRows.Add(clsRow)
            End If

            For i As Integer = 0 To intCount - 1 Step 1

                clsRow = New Resco.Controls.AdvancedList.Row(appTpl, appTplSel, 9)

                With CType(appsNextMonth(i), Appointment)
                    clsRow(1) = .Subject.ToString
                    If .AllDayEvent = True Then
                        clsRow(2) = Format(.Start, "d")
                        clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "dddd d.") & ", " & clsLang.getMessage("lbl_Allday")
                    Else
                        clsRow(2) = Format(.Start, "d")
                        If .Start.Date = .End.Date Then
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "t") & " - " & Format(.End, "t")
                        Else
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "d") & ", " & Format(.Start, "t") & " - " & Format(.End, "d") & ", " & Format(.End, "t")
                        End If
                    End If

                    If .Location.ToString = "" Then
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": -"
                    Else
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": " & .Location.ToString
                    End If
                    clsRow(7) = .Body.ToString

                    clsRow(8) = .ItemId.ToString
                End With

                advData.DataRows.Add(clsRow)
            Next

            ' Only when every section stayed empty is a single no-appointments row written, so
            ' this branch never ends with an empty list.
            If advData.DataRows.Count = 0 Then
                clsRow = New Resco.Controls.AdvancedList.Row(0, 0, 1)
                clsRow(0) = clsLang.getMessage("lbl_NoAppointmentsFound")

                advData.DataRows.Add(clsRow)
            End If
        Else
            ' Single-month view: one search over dtToday's whole month into appsCurMonth, which
            ' nothing else fills in this branch.
            boolFound = False

            Dim ItemIDThisMonth As String

            Try
                ' The range runs from the 1st to the end of the last day of dtToday's month via
                ' DaysInMonth, so a leap-year February ends on the 29th.
                appFound = apps.Items.Find("[Start] >= """ & New Date(dtToday.Year, dtToday.Month, 1) & """ AND [Start] < """ & New Date(dtToday.Year, dtToday.Month, DateTime.DaysInMonth(dtToday.Year, dtToday.Month)).AddDays(1) & """")
                ' The first hit gets the same gate, category filter and ID tracking as in the
                ' sectioned view, with ItemIDThisMonth used for the repeat check.
                If Not appFound Is Nothing Then
                    Dim Show As Boolean = False
                    If License.REGISTERED = False Then
                        Dim x_Item As Integer
                        If appArray.Count < 3 Then
                            x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                            If x_Item = -1 Then
                                appArray.Add(appFound.ItemId.ToString)
                            End If
                            Show = True
                        Else
                            x_Item = appArray.IndexOf(appFound.ItemId.ToString)
                            If x_Item <> -1 Then
                                Show = True
                            Else
                                Show = False
                            End If
                        End If
                    Else
                        Show = True
                    End If
                    If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                        Dim strSplit() As String = appFound.Categories.Split(",")
                        Dim strCat As String
                        For Each strCat In strSplit
                            If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                If Show = True Then
                                    ItemIDThisMonth = appFound.ItemId.ToString
                                    appsCurMonth.Add(appFound)
                                End If
                            End If
                        Next
                    Else
                        If Show = True Then
                            ItemIDThisMonth = appFound.ItemId.ToString
                            appsCurMonth.Add(appFound)
                        End If
                    End If
                    Do
                        appFound = apps.Items.FindNext()
                        If appFound Is Nothing Then
                            Exit Do
                        End If

                        ' Same multi-day repeat skip as above, against ItemIDThisMonth.
                        If ItemIDThisMonth = appFound.ItemId.ToString And Not (appFound.Start.Date = appFound.End.Date) Then
                        Else
                            Dim ShowNext As Boolean = False
                            If License.REGISTERED = False Then
                                Dim y_Item As Integer
                                If appArray.Count < 3 Then
                                    y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                    If y_Item = -1 Then
                                        appArray.Add(appFound.ItemId.ToString)
                                    End If
                                    ShowNext = True
                                Else
                                    y_Item = appArray.IndexOf(appFound.ItemId.ToString)
                                    If y_Item <> -1 Then
                                        ShowNext = True
                                    Else
                                        ShowNext = False
                                    End If
                                End If
                            Else
                                ShowNext = True
                            End If

                            If CType(dvCategories.Items(0), ItemComboBox).SelectedIndex <> 0 Then
                                Dim strSplit() As String = appFound.Categories.Split(",")
                                Dim strCat As String
                                For Each strCat In strSplit
                                    If strCat.Trim(" ") = dvCategories.Items(0).Text Then
                                        If ShowNext = True Then
                                            ItemIDThisMonth = appFound.ItemId.ToString
                                            appsCurMonth.Add(appFound)
                                        End If
                                    End If
                                Next
                            Else
                                If ShowNext = True Then
                                    ItemIDThisMonth = appFound.ItemId.ToString
                                    appsCurMonth.Add(appFound)
                                End If
                            End If
                        End If
                    Loop While (boolFound = False)
                End If
            Catch ex As Exception
                ' A failure here keeps whatever appsCurMonth already holds, and the rows below are
                ' still written.
                boolFound = True
            End Try

            Dim clsRow As Resco.Controls.AdvancedList.Row

            Dim intCount As Integer

            intCount = appsCurMonth.Count


            ' Unlike the sectioned view, this branch always writes a header: the month name with
            ' either the appointments label or the no-appointments label.
            If intCount <> 0 Then
                clsRow = New Resco.Controls.AdvancedList.Row(0, 0, 1)
                clsRow(0) = clsLang.getMessage("lbl_AppsInMonth") & " " & Format(dtToday, "MMMM")

                advData.DataRows.Add(clsRow)
            Else
                ' Reached when nothing matched, including after a failed search, so this row is
                ' then the only one in the list.
                clsRow = New Resco.Controls.AdvancedList.Row(0, 0, 1)
                clsRow(0) = clsLang.getMessage("lbl_NoAppointmentsFor") & " " & Format(dtToday, "MMMM")

                advData.DataRows.Add(clsRow)
            End If

            ' With intCount 0 the loop body never runs, leaving just the header.
            For i As Integer = 0 To intCount - 1 Step 1

                clsRow = New Resco.Controls.AdvancedList.Row(appTpl, appTplSel, 9)

                ' Rows use the same cell layout as the month sections of the sectioned view: short
                ' date in cell 2, location in 5, duration in 6, body in 7 and ItemId in 8.
                With CType(appsCurMonth(i), Appointment)
                    clsRow(1) = .Subject.ToString
                    If .AllDayEvent = True Then
                        clsRow(2) = Format(.Start, "d")
                        clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "dddd d.") & ", " & clsLang.getMessage("lbl_Allday")
                    Else
                        clsRow(2) = Format(.Start, "d")
                        If .Start.Date = .End.Date Then
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "t") & " - " & Format(.End, "t")
                        Else
                            clsRow(6) = clsLang.getMessage("lbl_Duration") & ": " & Format(.Start, "d") & ", " & Format(.Start, "t") & " - " & Format(.End, "d") & ", " & Format(.End, "t")
                        End If
                    End If

                    If .Location.ToString = "" Then
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": -"
                    Else
                        clsRow(5) = clsLang.getMessage("lbl_Location") & ": " & .Location.ToString
                    End If
                    clsRow(7) = .Body.ToString

                    clsRow(8) = .ItemId.ToString
                End With

                advData.DataRows.Add(clsRow)
            Next

        End If

        ' Closes the BeginInit at the top; both branches reach this line after writing their rows.
        advData.EndInit()
    End Sub

End Class

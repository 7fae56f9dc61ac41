Imports System.IO
Imports InTheHand.WindowsMobile.PocketOutlook
Imports Xunit

''' <summary>
''' Runs the main window against a prepared item store and drives the item editor to create, edit
''' and delete appointments and tasks, then reads pim.xml to see what was written. The editor is
''' matched as whichever form holds a PropertyGrid; the grid's selected item is changed in place and
''' then confirmed or cancelled by button text. Deleting asks for confirmation in a message box,
''' which is answered No and then Yes.
''' </summary>
Public Class ItemTests
    ''' <summary>
    ''' The date is taken once for the class, so every expected header uses the same day.
    ''' </summary>
    Private Shared ReadOnly Today As Date = Date.Today

    ''' <summary>
    ''' Answers the item editor: changes the item it shows, then presses OK or Cancel.
    ''' </summary>
    Private Shared Function Editor(ByVal change As Action(Of PimItem), ByVal button As String) As Func(Of Boolean)
        ' The editor is recognised by holding a PropertyGrid, not by its type or caption.
        Return OnForm(Function(f) f.Controls.OfType(Of PropertyGrid).Any,
                      Sub(f)
                          change(CType(f.Controls.OfType(Of PropertyGrid).Single.SelectedObject, PimItem))
                          ' Single by text fails if the editor shows no button with that caption,
                          ' or more than one.
                          f.Controls.OfType(Of Button).Single(Function(b) b.Text = button).PerformClick()
                      End Sub)
    End Function

    Private Shared Function Store() As String
        Return File.ReadAllText(Path.Combine(Folder, "pim.xml"))
    End Function

    <Fact>
    Public Sub NewAppointmentIsSavedListedAndItsCategoryJoinsTheList()
        Prepare(Appt(1, "Dentist", Today))
        RunMain(Answer("OK"),
                OnMain(Sub(f) f.cmdNew.PerformClick()),
                Editor(Sub(item)
                           item.Subject = "Meeting"
                           item.Categories = "Project"
                       End Sub, "OK"),
                OnMain(Sub(f)
                           Assert.Contains("Meeting", Rows(f.advData))
                           ' Index 0 of the filter combo is All categories, so Project at index 1
                           ' shows the new category joined the list straight after the save.
                           Assert.Equal(1, CType(f.dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).IndexOf("Project"))
                           f.cmdTask.PerformClick()
                           f.cmdNew.PerformClick()
                       End Sub),
                Editor(Sub(item) item.Subject = "Dropped", "Cancel"),
                OnMain(Sub(f) f.Close()))
        ' Dentist already has id 1, so the new appointment is stored with id 2.
        Assert.Contains("<Appointment id=""2"">", Store())
        Assert.Contains("<Subject>Meeting</Subject>", Store())
        ' The task cancelled in the editor never reaches the store.
        Assert.DoesNotContain("Dropped", Store())
    End Sub

    <Fact>
    Public Sub EditShowsTheChangeAndActivationStillReadsTheStore()
        Prepare(Appt(1, "Dentist", Today))
        RunMain(Answer("OK"),
                OnMain(Sub(f) ClickCell(f.advData, 1, 3)),
                Editor(Sub(item)
                           ' Row 0 is the Today header, so clicking column 3 of row 1 opens
                           ' Dentist in the editor.
                           Assert.Equal("Dentist", item.Subject)
                           item.Subject = "Doctor"
                       End Sub, "OK"),
                OnMain(Sub(f)
                           Assert.Equal({"Today (" & Today.ToShortDateString & ")", "Doctor"}, Rows(f.advData))
                           ' The edit is written to the store right away, not only when the window
                           ' closes.
                           Assert.Contains("<Subject>Doctor</Subject>", Store())
                           ' Another program adds an appointment; the next activation reads it.
                           File.WriteAllText(Path.Combine(Folder, "pim.xml"), "<pim>" & Appt(1, "Doctor", Today) & Appt(2, "Gym", Today) & "</pim>")
                           ' OnActivated is protected on Form, so reflection raises it as if the
                           ' window had regained focus; cmdToday then reloads the list, which must
                           ' show the entry written by the other program.
                           GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
                           f.cmdToday.PerformClick()
                           Assert.Equal({"Today (" & Today.ToShortDateString & ")", "Doctor", "Gym"}, Rows(f.advData))
                           f.Close()
                       End Sub))
    End Sub

    <Fact>
    Public Sub DeleteAsksFirst()
        Prepare(Appt(1, "Dentist", Today) & Tsk(2, "Rent", Today))
        RunMain(Answer("OK"),
                OnMain(Sub(f) ClickCell(f.advData, 1, 4)),
                Answer("No", Sub(text) Assert.Equal("Delete this appointment?", text)),
                OnMain(Sub(f)
                           ' Answering No leaves the appointment in the list.
                           Assert.Contains("Dentist", Rows(f.advData))
                           ClickCell(f.advData, 1, 4)
                       End Sub),
                Answer("Yes"),
                OnMain(Sub(f)
                           ' With its only appointment gone, the list shows just the empty
                           ' message.
                           Assert.Equal({"No appointments found"}, Rows(f.advData))
                           f.cmdTask.PerformClick()
                           ' In the task view, column 4 also deletes, and its prompt names a task.
                           ClickCell(f.advData, 1, 4)
                       End Sub),
                Answer("Yes", Sub(text) Assert.Equal("Delete this task?", text)),
                OnMain(Sub(f)
                           Assert.Equal({"No tasks found"}, Rows(f.advData))
                           f.Close()
                       End Sub))
        ' Both deletions reached the store, which now holds no items at all.
        Assert.DoesNotContain("<Appointment", Store())
        Assert.DoesNotContain("<Task", Store())
    End Sub
End Class

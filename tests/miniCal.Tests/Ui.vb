Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports InTheHand.WindowsMobile.PocketOutlook

''' <summary>
''' Runs the program as Sub main starts it and answers its windows from a timer on its UI thread,
''' as a user would: each step waits until its window is open, then acts once.
''' </summary>
Friend Module Ui
    Friend ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory

    ''' <summary>
    ''' Leaves the settings and the Pocket Outlook store as an earlier run would have, and starts a
    ''' fresh session as a new start of the program does.
    ''' </summary>
    Friend Sub Prepare(Optional ByVal pim As String = "", Optional ByVal menuStyle As Integer = 0)
        File.WriteAllText(Path.Combine(Folder, "db_miniCal.xml"), "<miniCal><tblConfigs><fldID>0</fldID><fldVersion>1.0.0.0</fldVersion><fldMenuStyle>" & menuStyle & "</fldMenuStyle><fldPlayMenuSound>true</fldPlayMenuSound></tblConfigs></miniCal>")
        File.WriteAllText(Path.Combine(Folder, "pim.xml"), "<pim>" & pim & "</pim>")
        swFirstRun = False
        PO = New OutlookSession
    End Sub

    ''' <summary>
    ''' An appointment or task element of pim.xml, days from today.
    ''' </summary>
    Friend Function Appt(ByVal id As Integer, ByVal subject As String, ByVal day As Date, Optional ByVal more As String = "") As String
        Return String.Format("<Appointment id=""{0}""><Subject>{1}</Subject><Start>{2:yyyy-MM-dd}T10:00:00</Start><End>{2:yyyy-MM-dd}T11:00:00</End>{3}</Appointment>", id, subject, day, more)
    End Function

    Friend Function Tsk(ByVal id As Integer, ByVal subject As String, Optional ByVal due As Date = Nothing, Optional ByVal more As String = "") As String
        Dim dueDate As String = If(due = Nothing, "", String.Format("<DueDate>{0:yyyy-MM-dd}T00:00:00</DueDate>", due))
        Return String.Format("<Task id=""{0}""><Subject>{1}</Subject>{2}{3}</Task>", id, subject, dueDate, more)
    End Function

    ''' <summary>
    ''' Runs Sub main with the steps and rethrows the first failure once the program has ended.
    ''' </summary>
    Friend Sub RunMain(ByVal ParamArray steps() As Func(Of Boolean))
        Dim pending As New List(Of Func(Of Boolean))(steps)
        Dim failure As Exception = Nothing
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Dim posted As Boolean = False
        Dim thread As New Thread(
            Sub()
                Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
                Dim messages As New Control
                messages.CreateControl()
                AddHandler timer.Tick,
                    Sub()
                        If failure Is Nothing AndAlso Date.Now > deadline Then failure = New TimeoutException("step " & (steps.Length - pending.Count + 1) & " found no window to act on")
                        If failure IsNot Nothing Then
                            ' Closes whatever is open until Sub main has run to its end.
                            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
                                f.Close()
                            Next
                            Return
                        End If
                        If posted OrElse pending.Count = 0 Then Return
                        ' The step runs from the message loop, so while it waits in a dialog the
                        ' timer goes on and the next step can answer that dialog.
                        Dim nextStep As Func(Of Boolean) = pending(0)
                        pending.RemoveAt(0)
                        posted = True
                        messages.BeginInvoke(New Action(
                            Sub()
                                posted = False
                                Try
                                    If Not nextStep() Then pending.Insert(0, nextStep)
                                Catch ex As Exception
                                    failure = If(TypeOf ex Is TargetInvocationException, ex.InnerException, ex)
                                End Try
                            End Sub))
                    End Sub
                timer.Start()
                Try
                    main()
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                End Try
                timer.Dispose()
                messages.Dispose()
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure Is Nothing AndAlso pending.Count > 0 Then failure = New Exception(pending.Count & " steps were not reached")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private Function OpenForm(ByVal match As Func(Of Form, Boolean)) As Form
        Return Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso match(f))
    End Function

    ''' <summary>
    ''' Acts on the first open window that matches.
    ''' </summary>
    Friend Function OnForm(ByVal match As Func(Of Form, Boolean), ByVal act As Action(Of Form)) As Func(Of Boolean)
        Return Function()
                   Dim f As Form = OpenForm(match)
                   If f Is Nothing Then Return False
                   act(f)
                   Return True
               End Function
    End Function

    Friend Function OnForm(Of T As Form)(ByVal act As Action(Of T)) As Func(Of Boolean)
        Return OnForm(Function(f) TypeOf f Is T, Sub(f) act(CType(f, T)))
    End Function

    ''' <summary>
    ''' Acts on the main window once it is shown and no other window is in front of it.
    ''' </summary>
    Friend Function OnMain(ByVal act As Action(Of frm_Main)) As Func(Of Boolean)
        Return OnForm(Function(f) f Is frmMain AndAlso Application.OpenForms.Count = 1, Sub(f) act(frmMain))
    End Function

    ''' <summary>
    ''' Answers the open message box with the button of that text, after handing its text to check.
    ''' </summary>
    Friend Function Answer(ByVal button As String, Optional ByVal check As Action(Of String) = Nothing) As Func(Of Boolean)
        Return OnForm(Function(f) f.GetType.Name = "MessageBoxForm",
                      Sub(f)
                          If check IsNot Nothing Then check(CStr(f.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                          f.Controls.OfType(Of Button).Single(Function(b) b.Text = button).PerformClick()
                      End Sub)
    End Function

    ''' <summary>
    ''' A click of the left button at that point of the control, as the pointer gives it.
    ''' </summary>
    Friend Sub Click(ByVal control As Control, ByVal x As Integer, ByVal y As Integer)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    End Sub

    ''' <summary>
    ''' Clicks a cell of a list row; rows above it are as high as their templates say.
    ''' </summary>
    Friend Sub ClickCell(ByVal list As Resco.Controls.AdvancedList.AdvancedList, ByVal row As Integer, ByVal cell As Integer)
        Dim top As Integer = 0
        For i As Integer = 0 To row - 1
            top += list.Templates(list.DataRows(i).CurrentTemplateIndex).Height
        Next
        Dim bounds As Rectangle = list.Templates(list.DataRows(row).CurrentTemplateIndex).CellTemplates(cell).Bounds
        Click(list, bounds.X + 1, top + bounds.Y + 1)
    End Sub

    ''' <summary>
    ''' The texts of the list's rows: a header's text, or the subject of an item.
    ''' </summary>
    Friend Function Rows(ByVal list As Resco.Controls.AdvancedList.AdvancedList) As String()
        Return list.DataRows.Select(Function(r) CStr(If(r.TemplateIndex = 0, r(0), r(1)))).ToArray
    End Function
End Module

' Handles the main form's user events for a list of Pocket Outlook appointments or tasks. Clicks
' on list cells open, delete or complete an item. Buttons switch between appointments and tasks
' and step the viewed month. The category combo filters the list, and a resize swaps the row
' templates. The handlers share form state: currType picks the item kind, dtToday and swByToday
' pick the date range, and swCurrCat holds the category text across a reload. While swLoaded is
' False, category changes are ignored, so LoadCategories can rebuild the combo without triggering
' a list reload.
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Math
Imports Microsoft.VisualBasic
Imports Microsoft.WindowsCE.Forms
Imports InTheHand.WindowsMobile.PocketOutlook
Imports InTheHand.WindowsMobile

Imports Resco.Controls.AdvancedList
Imports Resco.Controls.DetailView
Imports System.Drawing
Imports OpenNETCF.Windows.Forms
Imports OpenNETCF.Drawing

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form

#Region "Declares"

    Private Enum MenuType As Integer
        None
        mnuNew
        mnuData
        mnuExtra
    End Enum
#End Region

#Region "Handling Events"
    ''' <summary>
    ''' The row's current template tells task rows from appointment rows, in both the normal and the
    ''' selected variant, and the clicked cell index picks the action. Column 8 of the data row
    ''' holds the numeric Pocket Outlook item id, and for tasks column 9 holds the completion flag.
    ''' </summary>
    Private Sub advData_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles advData.CellClick

        Select Case e.DataRow.CurrentTemplateIndex
            Case tskTpl, tskTplSel
                Select Case e.CellIndex
                Case 3
                    Dim objTasks As TaskFolder = PO.Tasks
                    Dim aTask As Task
                    ' The id in column 8 is converted to Integer, wrapped in an ItemId and cast to
                    ' Task; the cast only succeeds because this branch is reached for task
                    ' templates.
                    aTask = DirectCast(PimItem.FromItemId(New ItemId(CInt(e.DataRow(8)))), Task)
                    ' evActiveEnabled is held False only while the modal Outlook dialog is open
                    ' and is set back right after it closes.
                    evActiveEnabled = False
                    aTask.ShowDialog()
                    evActiveEnabled = True
                    ' The category text is captured before LoadCategories runs so the same entry
                    ' can be found again by text afterwards.
                    swCurrCat = dvCategories.Items(0).Text
                    ' ItemChanged does nothing while swLoaded is False, so rebuilding the combo
                    ' here does not reload the list part-way through.
                    swLoaded = False

                    ' Categories are only reloaded when the edited task has a non-empty category
                    ' string.
                    If Not aTask.Categories.ToString = "" Then LoadCategories(aTask.Categories)
                    swLoaded = True

                    Try
                        With DirectCast(dvCategories.Items(0), ItemComboBox)
                            ' If the remembered text cannot be selected, the catch falls back to
                            ' index 0, which the other handlers treat as the unfiltered entry.
                            .SelectedIndex = .IndexOf(swCurrCat)
                        End With
                    Catch ex As Exception
                        DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0
                    End Try

                    ' Reloading with swByToday keeps whichever view was active, today or the whole
                    ' month.
                    LoadTasks(swByToday)
                    If SIP.Enabled Then SIP.Enabled = False

                Case 4
                    ' Button2 makes No the default answer, so an unconfirmed tap leaves the task
                    ' in place.
                    If MessageBox.Show(clsLang.getMessage("msgQ_DelTask"), clsLang.getMessage("msgCapt_Question"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        Dim objTasks As TaskFolder = PO.Tasks
                        Dim aTask As Task
                        aTask = DirectCast(PimItem.FromItemId(New ItemId(CInt(e.DataRow(8)))), Task)
                        aTask.Delete()
                        swCurrCat = dvCategories.Items(0).Text

                        Try
                            With DirectCast(dvCategories.Items(0), ItemComboBox)
                                .SelectedIndex = .IndexOf(swCurrCat)
                            End With
                        Catch ex As Exception
                            DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0
                        End Try

                        If swByToday Then
                            LoadTasks(True)
                        Else
                            LoadTasks(False)
                        End If
                    End If
                    If SIP.Enabled Then SIP.Enabled = False

                Case 9
                    Dim objTasks As TaskFolder = PO.Tasks
                    Dim aTask As Task
                    aTask = DirectCast(PimItem.FromItemId(New ItemId(CInt(e.DataRow(8)))), Task)

                    ' CellData 0 means the task is open: it is marked complete, saved, and column
                    ' 9 is set to 1. Any other value reopens the task and stores 0. The row is
                    ' updated in place, with no list reload.
                    If e.CellData = 0 Then
                        aTask.Complete = True
                        aTask.Update()
                        e.DataRow(9) = 1
                    Else
                        aTask.Complete = False
                        aTask.Update()
                        e.DataRow(9) = 0
                    End If

                Case Else
                    ' A click on any other cell toggles row selection, which switches the row
                    ' between tskTpl and tskTplSel.
                    e.DataRow.Selected = Not e.DataRow.Selected
                End Select

            Case appTpl, appTplSel
                Select Case e.CellIndex
                Case 3
                    Dim objAppointment As AppointmentFolder = PO.Appointments
                    Dim aAppointment As Appointment
                    aAppointment = DirectCast(PimItem.FromItemId(New ItemId(CInt(e.DataRow(8)))), Appointment)

                    evActiveEnabled = False
                    aAppointment.ShowDialog()
                    evActiveEnabled = True
                    swCurrCat = dvCategories.Items(0).Text
                    swLoaded = False
                    If Not aAppointment.Categories.ToString = "" Then LoadCategories(aAppointment.Categories)
                    ' Unlike the task branch, the combo is cleared to -1 before the old category
                    ' is looked up again.
                    DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = -1

                    swLoaded = True
                    Try
                        With DirectCast(dvCategories.Items(0), ItemComboBox)
                            .SelectedIndex = .IndexOf(swCurrCat)
                        End With
                    Catch ex As Exception
                        DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0
                    End Try

                    LoadAppointments(swByToday)
                    If SIP.Enabled Then SIP.Enabled = False

                Case 4
                    If MessageBox.Show(clsLang.getMessage("msgQ_DelAppointment"), clsLang.getMessage("msgCapt_Question"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                        Dim objAppointment As AppointmentFolder = PO.Appointments
                        Dim aAppointment As Appointment
                        aAppointment = DirectCast(PimItem.FromItemId(New ItemId(CInt(e.DataRow(8)))), Appointment)

                        aAppointment.Delete()
                        swCurrCat = dvCategories.Items(0).Text

                        Try
                            With DirectCast(dvCategories.Items(0), ItemComboBox)
                                .SelectedIndex = .IndexOf(swCurrCat)
                            End With
                        Catch ex As Exception
                            DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0
                        End Try

                        If swByToday Then
                            LoadAppointments(True)
                        Else
                            LoadAppointments(False)
                        End If
                    End If
                    If SIP.Enabled Then SIP.Enabled = False

                Case Else
                    e.DataRow.Selected = Not e.DataRow.Selected
                End Select

        End Select


    End Sub

    Private Sub cmdToday_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdToday.Click

        ' Today resets the reference date to now, relabels the month button with the month name,
        ' and loads only today's items for the current kind.
        dtToday = Date.Now
        cmdMonth.Text = Format(dtToday, "MMMM")
        If currType = CalTypes.Appointment Then
            LoadAppointments(True)
        Else
            LoadTasks(True)
        End If
        swByToday = True

    End Sub

    Private Sub cmdApp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdApp.Click

        ' The handler only acts when the kind actually changes. The header adds the category in
        ' brackets unless the unfiltered entry at index 0 is selected. PerformClick on Today then
        ' reloads the list for the new kind.
        If Not (currType = CalTypes.Appointment) Then
            currType = CalTypes.Appointment
            cmdApp.BorderStyle = BorderStyle.FixedSingle
            cmdTask.BorderStyle = BorderStyle.Fixed3D
            If DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0 Then
                lblHeader.Text = clsLang.getMessage("lbl_Appointments")
            Else
                lblHeader.Text = clsLang.getMessage("lbl_Appointments") & " (" & dvCategories.Items(0).Text & ")"
            End If
            cmdToday.PerformClick()
        End If

    End Sub

    Private Sub cmdTask_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdTask.Click

        If Not (currType = CalTypes.Task) Then
            currType = CalTypes.Task
            cmdApp.BorderStyle = BorderStyle.Fixed3D
            cmdTask.BorderStyle = BorderStyle.FixedSingle
            If DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0 Then
                lblHeader.Text = clsLang.getMessage("lbl_Tasks")
            Else
                lblHeader.Text = clsLang.getMessage("lbl_Tasks") & " (" & dvCategories.Items(0).Text & ")"
            End If
            cmdToday.PerformClick()
        End If

    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click

        If currType = CalTypes.Appointment Then
            ' AddNew gives a new appointment that is edited in the standard dialog; afterwards,
            ' the same category restore as for existing items follows.
            Dim aAppointment = PO.Appointments.Items.AddNew
            evActiveEnabled = False
            aAppointment.ShowDialog()
            evActiveEnabled = True
            swCurrCat = dvCategories.Items(0).Text
            swLoaded = False
            ' Any exception from reading the new item's categories or from LoadCategories is
            ' swallowed, and the flow still restores the combo and reloads.
            Try
                If Not aAppointment.Categories.ToString = "" Then LoadCategories(aAppointment.Categories)
            Catch ex As Exception

            End Try
            swLoaded = True
        Else
            Dim aTask As Task
            aTask = PO.Tasks.Items.AddNew
            evActiveEnabled = False
            aTask.ShowDialog()
            evActiveEnabled = True
            swCurrCat = dvCategories.Items(0).Text
            swLoaded = False
            Try
                If Not aTask.Categories.ToString = "" Then LoadCategories(aTask.Categories)
            Catch ex As Exception

            End Try
            swLoaded = True
        End If

        Try
            With DirectCast(dvCategories.Items(0), ItemComboBox)
                .SelectedIndex = .IndexOf(swCurrCat)
            End With
        Catch ex As Exception
            DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0
        End Try

        ' The list is reloaded for whichever kind was created, keeping the today or month view.
        If currType = CalTypes.Appointment Then
            LoadAppointments(swByToday)
        Else
            LoadTasks(swByToday)
        End If
        If SIP.Enabled Then SIP.Enabled = False

    End Sub

    ''' <summary>
    ''' The month view loads the whole month of dtToday, and swByToday is then cleared so later
    ''' reloads stay on the month.
    ''' </summary>
    Private Sub cmdMonth_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMonth.Click

        If currType = CalTypes.Appointment Then
            LoadAppointments(False)
        Else
            LoadTasks(False)
        End If
        swByToday = False

    End Sub

    Private Sub cmdMonthDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMonthDown.Click

        ' AddMonths keeps the day where it can and otherwise clamps it, so 31 March becomes the
        ' last day of February. PerformClick then loads the month view for the new date.
        dtToday = dtToday.AddMonths(-1)
        cmdMonth.Text = Format(dtToday, "MMMM")
        cmdMonth.PerformClick()

    End Sub

    Private Sub cmdMonthUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMonthUp.Click

        dtToday = dtToday.AddMonths(1)
        cmdMonth.Text = Format(dtToday, "MMMM")
        cmdMonth.PerformClick()

    End Sub

    ''' <summary>
    ''' The handler only runs once swLoaded is True, so combo changes made during category
    ''' rebuilding are ignored.
    ''' </summary>
    Private Sub dvCategories_ItemChanged(ByVal sender As Object, ByVal e As Resco.Controls.DetailView.ItemEventArgs) Handles dvCategories.ItemChanged
        If swLoaded Then
            ' When License.REGISTERED is False, only the unfiltered first entry is accepted.
            ' Picking another category shows a notice, puts the combo text back to the first item,
            ' and stores that text as swCurrCat. The list is reloaded in both cases.
            If Not License.REGISTERED Then
                swCurrCat = e.item.Text

                If currType = CalTypes.Appointment Then
                    If DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0 Then
                        lblHeader.Text = clsLang.getMessage("lbl_Appointments")
                    Else
                        MessageBox.Show(clsLang.getMessage("msgInf_NoFilter"), clsLang.getMessage("msgCapt_Info"))
                        dvCategories.Items(0).Text = DirectCast(dvCategories.Items(0), ItemComboBox).Items(0).ToString
                        swCurrCat = DirectCast(dvCategories.Items(0), ItemComboBox).Items(0).ToString
                    End If
                    LoadAppointments(swByToday)
                Else
                    If DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0 Then
                        lblHeader.Text = clsLang.getMessage("lbl_Tasks")
                    Else
                        MessageBox.Show(clsLang.getMessage("msgInf_NoFilter"), clsLang.getMessage("msgCapt_Info"))
                        dvCategories.Items(0).Text = DirectCast(dvCategories.Items(0), ItemComboBox).Items(0).ToString
                        swCurrCat = DirectCast(dvCategories.Items(0), ItemComboBox).Items(0).ToString
                    End If
                    LoadTasks(swByToday)
                End If
            Else
                ' When registered, the chosen category is kept and shown in brackets in the header
                ' before the list is reloaded.
                swCurrCat = e.item.Text

                If currType = CalTypes.Appointment Then
                    If DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0 Then
                        lblHeader.Text = clsLang.getMessage("lbl_Appointments")
                    Else
                        lblHeader.Text = clsLang.getMessage("lbl_Appointments") & " (" & dvCategories.Items(0).Text & ")"
                    End If
                    LoadAppointments(swByToday)
                Else
                    If DirectCast(dvCategories.Items(0), ItemComboBox).SelectedIndex = 0 Then
                        lblHeader.Text = clsLang.getMessage("lbl_Tasks")
                    Else
                        lblHeader.Text = clsLang.getMessage("lbl_Tasks") & " (" & dvCategories.Items(0).Text & ")"
                    End If
                    LoadTasks(swByToday)
                End If
            End If
        End If

    End Sub

    Private Sub frm_Main_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Resize

        ' Template indices depend on orientation. Landscape uses 7/8 for tasks and 3/4 for
        ' appointments, and portrait uses 5/6 and 1/2. advData_CellClick matches rows against
        ' these same fields.
        If GetScreenMode(Me) = SizeMode.Landscape Then
            tskTpl = 7
            tskTplSel = 8
            appTpl = 3
            appTplSel = 4
        Else
            tskTpl = 5
            tskTplSel = 6
            appTpl = 1
            appTplSel = 2
        End If

        advData.Visible = False
        Dim aRow As Row
        For Each aRow In advData.DataRows
            ' Rows on template 0 keep it. Every other row gets the normal and selected pair for
            ' the current kind, so a portrait appointment row becomes 1, or 2 while selected.
            If Not aRow.TemplateIndex = 0 Then
                If currType = CalTypes.Appointment Then
                    aRow.TemplateIndex = appTpl
                    aRow.SelectedTemplateIndex = appTplSel
                Else
                    aRow.TemplateIndex = tskTpl
                    aRow.SelectedTemplateIndex = tskTplSel
                End If
            End If
        Next
        advData.Visible = True

    End Sub

    Private Sub cmdCategories_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCategories.Click

        ' Selecting the combo item first and then setting DroppedDown opens the category list
        ' straight from the button.
        dvCategories.SelectedItem = dvCategories.Items(0)
        DirectCast(dvCategories.Items(0), ItemComboBox).DroppedDown = True

    End Sub
#End Region

End Class

Imports System.IO
Imports System.Reflection
Imports Resco.Controls.DetailView
Imports Xunit

''' <summary>
''' Covers both menu styles and what their entries open: the category filter, the settings, licence
''' and help dialogs, the task editor and exit. Style 0 puts New, Data and Extras in the menu bar,
''' each showing rows in the advL_MenuSys pop-up list; style 1 uses nested submenus instead. Each
''' dialog or message box is answered by its own handler in turn, and the settings tests read
''' db_miniCal.xml afterwards to see what was written.
''' </summary>
Public Class MenuTests

    ''' <summary>
    ''' Opens a pop-up of menu style 0 (New, Data, Extras) and picks one of its rows.
    ''' </summary>
    Private Shared Sub PopUp(ByVal f As frm_Main, ByVal menu As Integer, ByVal row As Integer)
        ' Rows count from 0, so PopUp(f, 2, 0) opens Settings and PopUp(f, 1, 0) picks Exit.
        f.Menu.MenuItems(menu).PerformClick()
        ClickCell(f.advL_MenuSys, row, 1)
    End Sub

    Private Shared Function Texts(ByVal items As Menu.MenuItemCollection) As String()
        Return items.Cast(Of MenuItem).Select(Function(m) m.Text).ToArray
    End Function

    <Fact>
    Public Sub CategoryListHasEveryCategoryAndUnregisteredRefusesTheFilter()
        ' The one appointment carries two comma-separated categories, which the combo lists as
        ' separate entries after All categories.
        Prepare(Appt(1, "Dentist", Date.Today, "<Categories>Health, Work</Categories>"))
        Dim combo As ItemComboBox = Nothing
        RunMain(Answer("OK"),
                OnMain(Sub(f)
                           combo = CType(f.dvCategories.Items(0), ItemComboBox)
                           Assert.Equal({"All categories", "Health", "Work"}, combo.Items.Cast(Of String))
                           f.cmdCategories.PerformClick()
                           ' cmdCategories drops the category list open.
                           Assert.True(combo.DroppedDown)
                           combo.DroppedDown = False
                           Dim editor As Control = f.dvCategories.Controls.OfType(Of ComboBox).Single
                           ' OnKeyDown is protected, so reflection sends a Left key to the combo's
                           ' editing control, which must move focus to cmdMonthUp.
                           GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(editor, {New KeyEventArgs(Keys.Left)})
                           Assert.True(f.cmdMonthUp.Focused)
                           ' Choosing Work brings up the refusal message; afterwards the combo is
                           ' back on All categories and Dentist is still listed.
                           combo.SelectedIndex = 2
                       End Sub),
                Answer("OK", Sub(text) Assert.Equal("The category filter is available in the registered version only.", text)),
                OnMain(Sub(f)
                           Assert.Equal(0, combo.SelectedIndex)
                           Assert.Equal("Appointments", f.lblHeader.Text)
                           Assert.Contains("Dentist", Rows(f.advData))
                           f.Close()
                       End Sub))
    End Sub

    <Fact>
    Public Sub MenusOpenTheirPopUpsOrSubmenus()
        ' Sounds are caught by redirecting Console output, where each one is expected as a play
        ' line; Finally restores the real writer even if an assertion fails.
        Dim sounds As New StringWriter
        Dim output As TextWriter = Console.Out
        Console.SetOut(sounds)
        Try
            Prepare()
            RunMain(Answer("OK"),
                    OnMain(Sub(f)
                               ' In style 0 the client area is 240 by 268.
                               Assert.Equal(New Size(240, 268), f.ClientSize)
                               Assert.Equal({"New", "Data", "Extras"}, Texts(f.Menu.MenuItems))
                               For Each menu As Integer In {0, 1, 2}
                                   f.Menu.MenuItems(menu).PerformClick()
                                   ' Each of the three pop-ups must lie fully inside the client
                                   ' area.
                                   Assert.True(f.ClientRectangle.Contains(f.advL_MenuSys.Bounds))
                               Next
                               Assert.True(f.advL_MenuSys.Visible)
                               Assert.Equal({"Settings", "Register", "Help", "Colors"}, f.advL_MenuSys.DataRows.Select(Function(r) CStr(r(1))))
                               ' Clicking the entry of the pop-up that is already open hides it
                               ' again.
                               f.Menu.MenuItems(2).PerformClick()
                               Assert.False(f.advL_MenuSys.Visible)
                               ' Row 1 of New opens the task editor, which is matched by its
                               ' caption Task.
                               PopUp(f, 0, 1)
                           End Sub),
                    OnForm(Function(f) f.Text = "Task", Sub(f) f.CancelButton.PerformClick()),
                    OnMain(Sub(f)
                               Assert.Equal("Tasks", f.lblHeader.Text)
                               Assert.False(f.advL_MenuSys.Visible)
                               f.Close()
                           End Sub))
        Finally
            Console.SetOut(output)
        End Try
        ' The expected lines are four menu-pop sounds, followed by hwandsw last.
        Assert.Equal({"play \Windows\MenuPop.wav", "play \Windows\MenuPop.wav", "play \Windows\MenuPop.wav", "play \Windows\MenuPop.wav", "play \Windows\hwandsw.wav"}, sounds.ToString.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries))

        ' The second run uses menu style 1, which replaces the pop-ups with submenus.
        Prepare(menuStyle:=1)
        RunMain(Answer("OK"),
                OnMain(Sub(f)
                           Assert.Equal({"New", "Menu"}, Texts(f.Menu.MenuItems))
                           Assert.Equal({"Appointment", "Task"}, Texts(f.Menu.MenuItems(0).MenuItems))
                           Assert.Equal({"Data", "Extras", "Settings"}, Texts(f.Menu.MenuItems(1).MenuItems))
                           Assert.Equal({"Exit"}, Texts(f.Menu.MenuItems(1).MenuItems(0).MenuItems))
                           Assert.Equal({"Register", "Help", "Colors"}, Texts(f.Menu.MenuItems(1).MenuItems(1).MenuItems))
                           ' This follows Menu, then Extras, then Help.
                           f.Menu.MenuItems(1).MenuItems(1).MenuItems(1).PerformClick()
                       End Sub),
                OnForm(Of frm_Help)(Sub(f) f.Close()),
                OnMain(Sub(f) f.Menu.MenuItems(0).MenuItems(1).PerformClick()),
                OnForm(Function(f) f.Text = "Task", Sub(f) f.CancelButton.PerformClick()),
                OnMain(Sub(f)
                           Assert.Equal("Tasks", f.lblHeader.Text)
                           ' Menu, then Data, then Exit ends the run, so no handler follows.
                           f.Menu.MenuItems(1).MenuItems(0).MenuItems(0).PerformClick()
                       End Sub))
    End Sub

    <Fact>
    Public Sub SettingsSaveKeepsTheirChoicesAndCancelLeavesThem()
        Prepare()
        RunMain(Answer("OK"),
                OnMain(Sub(f) PopUp(f, 2, 0)),
                OnForm(Of frm_Settings)(Sub(f)
                                            Assert.Equal("Menu style:", f.detVSettings.Items("cbxMenuStyle").Label)
                                            ' By default style is 0 and sound is index 1; picking
                                            ' index 0 is stored as False, as the end of the test
                                            ' shows.
                                            Assert.Equal({0, 1}, {CType(f.detVSettings.Items("cbxMenuStyle"), ItemComboBox).SelectedIndex, CType(f.detVSettings.Items("cbxMenuSound"), ItemComboBox).SelectedIndex})
                                            CType(f.detVSettings.Items("cbxMenuSound"), ItemComboBox).SelectedIndex = 0
                                            CType(f.detVSettings.Items("cbxMenuStyle"), ItemComboBox).SelectedIndex = 1
                                            ' Choosing style 1 hides the sound choice.
                                            Assert.False(f.detVSettings.Items("cbxMenuSound").Visible)
                                            f.mnuSave.PerformClick()
                                        End Sub),
                Answer("OK", Sub(text) Assert.Equal("The new menu style takes full effect after a restart.", text)),
                OnMain(Sub(f)
                           ' The main window switches to the New and Menu bar at once, even though
                           ' the message speaks of a restart.
                           Assert.Equal({"New", "Menu"}, Texts(f.Menu.MenuItems))
                           f.Menu.MenuItems(1).MenuItems(2).PerformClick()
                       End Sub),
                OnForm(Of frm_Settings)(Sub(f)
                                            CType(f.detVSettings.Items("cbxMenuStyle"), ItemComboBox).SelectedIndex = 0
                                            ' Cancel leaves style 1 in place.
                                            f.mnuCancel.PerformClick()
                                        End Sub),
                OnMain(Sub(f)
                           Assert.Equal({"New", "Menu"}, Texts(f.Menu.MenuItems))
                           f.Close()
                       End Sub))
        Dim written As New DataSet
        written.ReadXml(Path.Combine(Folder, "db_miniCal.xml"))
        ' Read back from the XML, the values are strings: style "1" and sound "False".
        Assert.Equal({"1", "False"}, {written.Tables(0).Rows(0)("fldMenuStyle"), written.Tables(0).Rows(0)("fldPlayMenuSound")})
    End Sub

    <Fact>
    Public Sub InfoRefusesAnEmptyAndAWrongKey()
        Prepare()
        RunMain(Answer("OK"),
                OnMain(Sub(f) PopUp(f, 2, 1)),
                OnForm(Of frm_Info)(Sub(f)
                                        Assert.Equal("No owner name", f.lblOwnerName.Text)
                                        ' The version label is a space, Version=, the version
                                        ' number, a space and the language tag.
                                        Assert.Equal(" Version=" & GetVersion() & " en-US", f.lblVersNr.Text)
                                        ' OK is pressed with the key box still empty.
                                        f.mnuOK.PerformClick()
                                    End Sub),
                Answer("OK", Sub(text) Assert.Equal("Please enter a licence key.", text)),
                OnForm(Of frm_Info)(Sub(f)
                                        f.dtvLicenseKey.Items("dtvtxtLicenseKey").Text = "ABCD-1234"
                                        f.mnuOK.PerformClick()
                                    End Sub),
                Answer("OK", Sub(text) Assert.Equal("The licence key is wrong.", text)),
                OnForm(Of frm_Info)(Sub(f)
                                        ' After a wrong key, all nine characters of ABCD-1234 stay
                                        ' selected, so typing again replaces them.
                                        Assert.Equal(9, CType(f.dtvLicenseKey.Items("dtvtxtLicenseKey"), ItemTextBox).SelectionLength)
                                        f.mnuCancel.PerformClick()
                                    End Sub),
                OnMain(Sub(f)
                           ' Neither attempt registered the program.
                           Assert.False(License.REGISTERED)
                           f.Close()
                       End Sub))
    End Sub

    <Fact>
    Public Sub HelpOpensItsPage()
        Prepare()
        RunMain(Answer("OK"),
                OnMain(Sub(f) PopUp(f, 2, 2)),
                OnForm(Of frm_Help)(Sub(f)
                                        Assert.Equal("Help", f.lblHeader.Text)
                                        f.cmdHome.PerformClick()
                                        f.Close()
                                    End Sub),
                OnMain(Sub(f) f.Close()))
        ' The help page is chosen by langKey from the Help folder under sAppPath and must carry
        ' the anchors anchStart and anchMainScreen.
        Dim page As String = File.ReadAllText(Path.Combine(sAppPath, "Help", "miniCal_Help." & langKey & ".htm"))
        Assert.Contains("<a name=""anchStart"">", page)
        Assert.Contains("<a name=""anchMainScreen"">", page)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgramAndWritesTheSettings()
        Prepare()
        Dim db As String = Path.Combine(Folder, "db_miniCal.xml")
        RunMain(Answer("OK"),
                OnMain(Sub(f)
                           ' The database file is deleted while the program runs, so finding it
                           ' after the run shows that Exit wrote the settings again.
                           File.Delete(db)
                           PopUp(f, 1, 0)
                       End Sub))
        Assert.True(File.Exists(db))
    End Sub
End Class

Imports System.IO
Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub FirstRunCreatesSettingsShowsHelpThenNoticeAndWritesSettingsAtExit()
        Prepare(Appt(1, "Dentist", Date.Today, "<Categories>Health, Work</Categories>"))
        Dim db As String = Path.Combine(Folder, "db_miniCal.xml")
        ' Deleting the settings file sends Sub main down its first-run path, so the help step can
        ' check that the program has created the file again.
        File.Delete(db)
        ' The steps answer windows in order: help, settings (cancelled), the unregistered notice,
        ' then the main window once nothing else is open.
        RunMain(OnForm(Of frm_Help)(Sub(f)
                                        Assert.True(File.Exists(db))
                                        Assert.Equal("Help", f.lblHeader.Text)
                                        f.Close()
                                    End Sub),
                OnForm(Of frm_Settings)(Sub(f) f.mnuCancel.PerformClick()),
                Answer("OK", Sub(text) Assert.StartsWith("This is an unregistered copy." & vbNewLine, text)),
                OnMain(Sub(f)
                           Assert.Equal("Appointments", f.lblHeader.Text)
                           Assert.Equal("Today", f.cmdToday.Text)
                           Assert.Equal(Format(Date.Now, "MMMM"), f.cmdMonth.Text)
                           Assert.Equal({"All categories", "Health", "Work"}, CType(f.dvCategories.Items(0), Resco.Controls.DetailView.ItemComboBox).Items.Cast(Of Object).Select(Function(o) o.ToString))
                           ' Deleting the file here means the file read after RunMain can only be
                           ' the one the program writes as it ends.
                           File.Delete(db)
                           f.Close()
                       End Sub))
        Dim written As New DataSet
        written.ReadXml(db)
        Dim row As DataRow = written.Tables("tblConfigs").Rows(0)
        Assert.Equal({"0", GetVersion(), "0", "true"}, {row("fldID"), row("fldVersion"), row("fldMenuStyle"), row("fldPlayMenuSound")})
    End Sub

End Class

Imports System.IO
Imports System.Reflection
Imports Xunit
Imports Selector = cylaRia.int.ColorSelector.frm_Main

''' <summary>
''' Drives the colour-scheme dialog, opened from the main window's Extras pop-up. It picks custom
''' colours for several elements, applies a preset style and saves, then checks that the main window
''' is recoloured and that the colour file on disk holds the new background. A second visit picks
''' another style and cancels, which must leave the saved scheme as it was. The colour file is read
''' before the run and written back in Finally, so the shared folder is restored even when an
''' assertion fails.
''' </summary>
Public Class ColorSelectorTests

    ''' <summary>
    ''' Clicks the colour element with that label, as the pointer does.
    ''' </summary>
    Private Shared Sub Pick(ByVal f As Selector, ByVal label As String)
        ' Single throws if no label, or more than one, carries that text, so a renamed or
        ' duplicated element fails here rather than a wrong one being clicked.
        Dim link As Control = f.dviewColor.Controls.OfType(Of LinkLabel).Single(Function(l) l.Text = label)
        ' OnClick is protected on Control, so it is reached by reflection; this raises Click the
        ' way a tap would, since LinkLabel has no PerformClick.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {EventArgs.Empty})
    End Sub

    Private Shared Function Rgb(ByVal c As Color) As String
        ' Colours are compared by their red, green and blue parts only, so a named colour and an
        ' equal ARGB colour match; white gives "255,255,255".
        Return c.R & "," & c.G & "," & c.B
    End Function

    <Fact>
    Public Sub PickPreviewStyleAndSaveRecolourTheMainWindow()
        Dim file As String = Path.Combine(Folder, "colors.xml")
        Dim stored As String = System.IO.File.ReadAllText(file)
        Dim grid As Color = Nothing
        Try
            Prepare()
            RunMain(Answer("OK"),
                    OnMain(Sub(f)
                               ' Menu item 2 is Extras, and row 3 of its pop-up is Colors,
                               ' counting rows from 0 as MenusOpenTheirPopUpsOrSubmenus lists
                               ' them.
                               f.Menu.MenuItems(2).PerformClick()
                               ClickCell(f.advL_MenuSys, 3, 1)
                           End Sub),
                    OnForm(Of Selector)(Sub(f)
                                            Assert.Equal("Colour scheme", f.lblHeader.Text)
                                            Assert.Equal({"Background", "List background", "List header", "Selected row", "Menu bar", "Buttons"}, f.dviewColor.Controls.OfType(Of LinkLabel).Select(Function(l) l.Text))
                                            Pick(f, "Background")
                                            Assert.True(f.pnlChoose.Visible)
                                            ' The expected colour is read from the template of the
                                            ' palette's second row, third cell, so the test
                                            ' follows the palette rather than a fixed number.
                                            grid = f.advColors.Templates(f.advColors.DataRows(1).TemplateIndex).CellTemplates(2).BackColor
                                            ' Clicking that same cell, row 1 and column 2, should
                                            ' copy its colour into the background sample.
                                            ClickCell(f.advColors, 1, 2)
                                            Assert.Equal(Rgb(grid), Rgb(f.Sample_BackColor.BackColor))
                                            ' After cmdChooseBack the sample reads white again, so
                                            ' the palette pick was not kept.
                                            f.cmdChooseBack.PerformClick()
                                            Assert.Equal("255,255,255", Rgb(f.Sample_BackColor.BackColor))
                                            Pick(f, "List header")
                                            Dim repainted As Boolean = False
                                            ' The handler is attached before the click because a
                                            ' list-header pick is shown by repainting the sample
                                            ' list, so a repaint is checked instead of a colour
                                            ' value.
                                            AddHandler f.Sample_Adv.Invalidated, Sub() repainted = True
                                            ClickCell(f.advColors, 1, 2)
                                            Assert.True(repainted)
                                            f.cmdChooseBack.PerformClick()
                                            Pick(f, "Buttons")
                                            ClickCell(f.advColors, 1, 2)
                                            ' This time OK closes the chooser, and the Buttons
                                            ' sample must keep the palette cell's colour.
                                            f.cmdChooseOK.PerformClick()
                                            Assert.False(f.pnlChoose.Visible)
                                            Assert.Equal(Rgb(grid), Rgb(f.Sample_But.BackColor))
                                            f.cmdStyle.PerformClick()
                                            ' The four presets come in this order, and row 1,
                                            ' clicked next, is Green, whose background is
                                            ' 245,250,240.
                                            Assert.Equal({"Blue", "Green", "Sand", "Grey"}, f.advStyles.DataRows.Select(Function(r) CStr(r(1))))
                                            ClickCell(f.advStyles, 1, 1)
                                            Assert.Equal("245,250,240", Rgb(f.Sample_BackColor.BackColor))
                                            f.cmdSave.PerformClick()
                                        End Sub),
                    OnMain(Sub(f)
                               ' After Save the main window takes Green's background, and its
                               ' Today button takes a second shade, 236,244,230.
                               Assert.Equal("245,250,240", Rgb(f.BackColor))
                               Assert.Equal("236,244,230", Rgb(f.cmdToday.BackColor))
                               f.Menu.MenuItems(2).PerformClick()
                               ClickCell(f.advL_MenuSys, 3, 1)
                           End Sub),
                    OnForm(Of Selector)(Sub(f)
                                            f.cmdStyle.PerformClick()
                                            ' Row 3 is Grey, and Cancel must discard it.
                                            ClickCell(f.advStyles, 3, 1)
                                            f.cmdCancel.PerformClick()
                                        End Sub),
                    OnMain(Sub(f)
                               ' This reads colors rather than the form, checking that the held
                               ' scheme kept Green's background after the cancelled visit.
                               Assert.Equal("245,250,240", Rgb(colors.BackColor))
                               f.Close()
                           End Sub))
            ' The saved file writes each colour as comma-separated RGB text inside a BackColor
            ' element.
            Assert.Contains("<BackColor>245,250,240</BackColor>", System.IO.File.ReadAllText(file))
        Finally
            ' The stored scheme is put back whatever the outcome, so later tests start from the
            ' same colours.
            System.IO.File.WriteAllText(file, stored)
        End Try
    End Sub
End Class

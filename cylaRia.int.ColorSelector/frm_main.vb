' Runs a modal color-scheme editor: it shows a grid of every named system color and previews six
' scheme colors that are held on a shared cls_ColorScheme object. Load builds the color grid,
' reads the XML settings file into a DataSet, fills the labels in the chosen language and paints
' the preview. Picking a scheme entry opens the color panel, and each clicked cell is written
' straight into Colors and repainted by LoadColors. A style from the popup list overwrites all six
' colors at once. On close, Colors is saved if the dialog result is OK and reloaded otherwise, so
' every edit made before closing is either kept or thrown away together.
Imports OpenNETCF.Windows.Forms
Imports Resco.Controls.AdvancedList

Public Class frm_Main

    ''' <summary>
    ''' Built by LoadSettings from the XML file; holds the ColorDescriptions and Styles tables.
    ''' </summary>
    Dim dsetCS As DataSet
    Dim LangKey As String
    Dim XMLPath As String
    ''' <summary>
    ''' Shared with the caller, so edits made here show on the caller's object until Closing saves
    ''' or reloads them.
    ''' </summary>
    Public Colors As cls_ColorScheme

#Region " Form Methods "
    ''' <summary>
    ''' The XML path comes from the scheme object itself, so the form and the scheme read and write
    ''' the same file.
    ''' </summary>
    Public Sub New(ByRef colorClass As cls_ColorScheme, Optional ByVal LangID As String = "EN")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        XMLPath = colorClass.xmlpath
        LangKey = LangID
        Colors = colorClass
    End Sub

    Private Sub frm_Main_Closing(ByVal sender As Object, _
                ByVal e As System.ComponentModel.CancelEventArgs) _
                Handles MyBase.Closing
        ' Colors is edited live while the form is open, so any result other than OK must reload it
        ' to discard those edits.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            Colors.SaveColors()
        Else
            Colors.ReloadColors()
        End If
    End Sub

    Private Sub frm_Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' LoadSettings must run before the description lookup below, because it is what creates
        ' dsetCS.
        LoadAvailableColors()
        ' Load Defaults
        LoadSettings()
        Dim dRow As DataRow

        ' Quotes in the language key are doubled to keep the filter valid; if no row matches,
        ' indexing the empty result with (0) throws and the form fails to load.
        dRow = dsetCS.Tables.Item("ColorDescriptions").Select("Language = '" & Replace(LangKey, "'", "''") & "'")(0)
        With dRow
            ' The six detail items are in a fixed order here, but the click handler matches them
            ' by item name, which must equal a scheme property name.
            dviewColor.Items(0).Text = .Item("BackColor")
            dviewColor.Items(1).Text = .Item("TabBackColor")
            dviewColor.Items(2).Text = .Item("TabHeadColor")
            dviewColor.Items(3).Text = .Item("TabSelColor")
            dviewColor.Items(4).Text = .Item("MenuBackColor")
            dviewColor.Items(5).Text = .Item("ButtonColor")
            cmdChooseBack.Text = .Item("cmdCancel")
            cmdChooseOK.Text = .Item("cmdSaveChanges")
            cmdStyle.Text = .Item("cmdLoadStyles")
            lblHeader.Text = .Item("FormCaption")
            cmdCancel.Text = .Item("cmdCancel")
            cmdSave.Text = .Item("cmdSaveChanges")
            cmdStyle.Text = .Item("cmdLoadStyles")
            Sample_Menu_lbl.Text = .Item("MenuBackColor")
            Dim sampleRow As Row
            ' Four preview rows are added using template indexes 0, 1, 2 and then 1 again, so the
            ' sample shows header, normal, selected and normal rows.
            sampleRow = New Row(0, 0, 1)
            sampleRow(0) = .Item("TabHeadColor")
            Sample_Adv.DataRows.Add(sampleRow)
            sampleRow = New Row(1, 1, 1)
            sampleRow(0) = "Data"
            Sample_Adv.DataRows.Add(sampleRow)
            sampleRow = New Row(2, 2, 1)
            sampleRow(0) = .Item("TabSelColor")
            Sample_Adv.DataRows.Add(sampleRow)
            sampleRow = New Row(1, 1, 1)
            sampleRow(0) = "Data"
            Sample_Adv.DataRows.Add(sampleRow)
        End With
        LoadColors()
        Cursor.Current = Cursors.Default

    End Sub

#End Region


    ''' <summary>
    ''' Copies the current scheme onto the preview controls; every handler that changes Colors calls
    ''' it afterwards.
    ''' </summary>
    Private Sub LoadColors()
        Sample_Menu.BackColor = Colors.MenuBackColor
        Sample_BackColor.BackColor = Colors.BackColor
        Sample_But.BackColor = Colors.ButtonColor
        Sample_Adv.BackColor = Colors.TabBackColor
        Sample_Adv.Templates("Header").BackColor = Colors.TabHeadColor
        Sample_Adv.Templates("Normal").BackColor = Colors.TabBackColor
        Sample_Adv.Templates("Selected").BackColor = Colors.TabSelColor
    End Sub


    Private Sub LoadSettings()
        ' Loads color settings for language selected, as well as color
        ' description in the system language.  Also loads titles


        dsetCS = New DataSet
        dsetCS.ReadXml(XMLPath)
        Dim dRow As DataRow

        For Each dRow In dsetCS.Tables("Styles").Rows
            Dim newRow As Row
            ' The style name goes in cell 1, which is where advStyles_CellClick reads it back.
            newRow = New Row(0, 0, 2)
            newRow(1) = dRow.Item("StyleName")
            advStyles.DataRows.Add(newRow)
        Next
        ' 25 pixels per style, so 4 styles give a 100-pixel list that cmdStyle_Click places just
        ' above its button.
        advStyles.Height = advStyles.DataRows.Count * 25
    End Sub


    Private Sub LoadAvailableColors()
        Dim i, rowcounter As Integer
        Dim pinfo() As Reflection.PropertyInfo
        Dim newRow As Row = Nothing
        Dim cTmpl As RowTemplate
        Dim eclr As Color

        eclr = New Color
        ' Lists every property of Color, including the static named colors and instance properties
        ' such as R or Name.
        pinfo = eclr.GetType.GetProperties()
        rowcounter = pinfo.Length - 1
        Dim cntPropColor As Integer = 1
        i = 0
        ' The bound is read once before rowcounter is reused as the loop variable, so the loop
        ' covers 0 to Length - 1.
        For rowcounter = 0 To rowcounter
            ' A new template is cloned from the landscape template (1) or the portrait template
            ' (0), based on the form's shape at load, and appended at index 2, 3 and so on, so
            ' each row gets its own template.
            If i = 0 Then
                cntPropColor += 1
                If Me.Width > Me.Height Then
                    cTmpl = advColors.Templates(1).Clone()
                Else
                    cTmpl = advColors.Templates(0).Clone()
                End If

                advColors.Templates.Add(cTmpl)
                newRow = New Row(cntPropColor, cntPropColor, 6)
            End If
            ' Properties whose value is not a Color fail the cast and are skipped without
            ' advancing i, so only real colors fill cells.
            Try
                advColors.Templates(cntPropColor).CellTemplates(i).BackColor _
                                        = CType(pinfo(rowcounter).GetValue(eclr, Nothing), System.Drawing.Color)
                i += 1
            Catch ex As Exception
                'do nothing
            End Try

            ' A row is added only after six colors are filled; if 14 colors are found, two rows
            ' are shown and the last 2 colors stay in a template that no row uses.
            If i = 6 Then
                i = 0
                advColors.DataRows.Add(newRow)
            End If
        Next
    End Sub


#Region " Form Event Methods "


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    ' Shows/Hides panel used to pick colors
    Dim currColorTag As String
    ''' <summary>
    ''' Value captured when the panel opens, so it can be restored if the user backs out.
    ''' </summary>
    Dim oldColor As Color

    ''' <summary>
    ''' Cell clicks have already written into Colors, so backing out puts the captured value back
    ''' into the property named by currColorTag.
    ''' </summary>
    Private Sub cmdChooseBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChooseBack.Click
        pnlChoose.Visible = False
        Select Case currColorTag
            Case "BackColor"
                Colors.BackColor = oldColor
            Case "TabBackColor"
                Colors.TabBackColor = oldColor
            Case "TabHeadColor"
                Colors.TabHeadColor = oldColor
            Case "TabSelColor"
                Colors.TabSelColor = oldColor
            Case "MenuBackColor"
                Colors.MenuBackColor = oldColor
            Case "ButtonColor"
                Colors.ButtonColor = oldColor

        End Select

        LoadColors()

    End Sub
    Dim currColor As New Color

    ''' <summary>
    ''' Writes the last clicked color, or the unchanged starting color if no cell was clicked, and
    ''' then closes the panel.
    ''' </summary>
    Private Sub cmdChooseOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChooseOK.Click
        Select Case currColorTag
            Case "BackColor"
                Colors.BackColor = currColor
            Case "TabBackColor"
                Colors.TabBackColor = currColor
            Case "TabHeadColor"
                Colors.TabHeadColor = currColor
            Case "TabSelColor"
                Colors.TabSelColor = currColor
            Case "MenuBackColor"
                Colors.MenuBackColor = currColor
            Case "ButtonColor"
                Colors.ButtonColor = currColor
        End Select

        pnlChoose.Visible = False
        LoadColors()
    End Sub


    Private Sub dviewColor_ItemClick(ByVal sender As Object, ByVal e As Resco.Controls.DetailView.ItemEventArgs) Handles dviewColor.ItemClick
        ' Set default selected on select color
        currColorTag = e.Name
        Select Case e.Name
            Case "BackColor"
                currColor = Colors.BackColor
            Case "TabBackColor"
                currColor = Colors.TabBackColor
            Case "TabHeadColor"
                currColor = Colors.TabHeadColor
            Case "TabSelColor"
                currColor = Colors.TabSelColor
            Case "MenuBackColor"
                currColor = Colors.MenuBackColor
            Case "ButtonColor"
                currColor = Colors.ButtonColor
        End Select
        oldColor = currColor
        pnlChoose.Location = New Point(0, 0)
        advColors.Focus()
        pnlChoose.Visible = True
        advStyles.Visible = False

    End Sub

    Private Sub advColors_CellClick(ByVal sender As Object, _
                                ByVal e As Resco.Controls.AdvancedList.CellEventArgs) _
                                Handles advColors.CellClick

        ' The cell's background is the color itself, and it is applied at once so the preview
        ' updates before OK or Back is pressed.
        currColor = e.Cell.BackColor
        Select Case currColorTag
            Case "BackColor"
                Colors.BackColor = currColor
            Case "TabBackColor"
                Colors.TabBackColor = currColor
            Case "TabHeadColor"
                Colors.TabHeadColor = currColor
            Case "TabSelColor"
                Colors.TabSelColor = currColor
            Case "MenuBackColor"
                Colors.MenuBackColor = currColor
            Case "ButtonColor"
                Colors.ButtonColor = currColor

        End Select
        advStyles.Visible = False
        LoadColors()
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' Setting DialogResult on the modal form closes it, and the Closing handler then saves.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStyle.Click
        ' Make visible - put on top - locate above button
        If advStyles.Visible Then
            advStyles.Visible = False
        Else
            ' The list's bottom edge is set to the top of the style button.
            advStyles.Location = New Point(cmdStyle.Location.X, cmdStyle.Location.Y - advStyles.Height)
            advStyles.BringToFront()
            advStyles.Focus()
            advStyles.Visible = True
        End If
    End Sub

    Private Sub advStyles_CellClick(ByVal sender As Object, _
                                ByVal e As Resco.Controls.AdvancedList.CellEventArgs) _
                                Handles advStyles.CellClick
        Dim dRow As DataRow
        Dim Arr() As String
        ' Load Defaults
        dRow = dsetCS.Tables.Item("Styles").Select("StyleName = '" & e.DataRow.Item(1).ToString.Replace("'", "''") & "'")(0)
        'Convert Color text to colors
        Arr = dRow.Item("BackColor").ToString.Split(",")
        Colors.BackColor = Color.FromArgb(CType(Arr(0), Integer), CType(Arr(1), Integer), CType(Arr(2), Integer))
        Arr = dRow.Item("TabBackColor").ToString.Split(",")
        Colors.TabBackColor = Color.FromArgb(CType(Arr(0), Integer), CType(Arr(1), Integer), CType(Arr(2), Integer))
        Arr = dRow.Item("TabHeadColor").ToString.Split(",")
        Colors.TabHeadColor = Color.FromArgb(CType(Arr(0), Integer), CType(Arr(1), Integer), CType(Arr(2), Integer))
        Arr = dRow.Item("TabSelColor").ToString.Split(",")
        Colors.TabSelColor = Color.FromArgb(CType(Arr(0), Integer), CType(Arr(1), Integer), CType(Arr(2), Integer))
        Arr = dRow.Item("MenuBackColor").ToString.Split(",")
        Colors.MenuBackColor = Color.FromArgb(CType(Arr(0), Integer), CType(Arr(1), Integer), CType(Arr(2), Integer))
        Arr = dRow.Item("ButtonColor").ToString.Split(",")
        Colors.ButtonColor = Color.FromArgb(CType(Arr(0), Integer), CType(Arr(1), Integer), CType(Arr(2), Integer))
        advStyles.Visible = False
        pnlChoose.Visible = False
        LoadColors()
    End Sub

#End Region

    ''' <summary>
    ''' Moves the open style list so it stays above its button after the layout changes.
    ''' </summary>
    Private Sub frm_Main_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Make visible - put on top - locate above button
        If advStyles.Visible Then
            advStyles.Location = New Point(cmdStyle.Location.X, cmdStyle.Location.Y - advStyles.Height)
            advStyles.BringToFront()
            advStyles.Focus()
            advStyles.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the popup list once the user clicks elsewhere.
    ''' </summary>
    Private Sub advStyles_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles advStyles.LostFocus
        advStyles.Visible = False
    End Sub

    ''' <summary>
    ''' Clicking any preview control also dismisses the popup list.
    ''' </summary>
    Private Sub Sample_Adv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Sample_Adv.Click, Sample_Menu.Click, Sample_But.Click, Sample_BackColor.Click
        advStyles.Visible = False
    End Sub

End Class

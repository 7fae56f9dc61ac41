' Builds the main form's menus in one of two styles and fills the category filter list. In one
' style, BuildMenu adds a three-item menu bar, and pWmenClick opens the advL_MenuSys list as a
' popup above it. In the other style, it builds a nested softkey menu whose leaf items are told
' apart in WM5MenClick by their positions. wkMenuIndex records which popup is open: the click
' handlers set it and then call setMenuList, while the cell-click and lost-focus handlers reset it
' to None. Both styles lead to the same actions: create an appointment or task, open settings
' (after which the menu is rebuilt), info, help, colors, or exit.
Imports System.Threading
Imports Microsoft.WindowsCE.Forms
Imports InTheHand.WindowsMobile.PocketOutlook
Imports Resco.Controls.DetailView
Imports Resco.Controls.AdvancedList
Imports cylaRia

Partial Public Class frm_Main
	Inherits System.Windows.Forms.Form

#Region " Fields "

#End Region

	''' <summary>
	''' Fills the first combo box of dvCategories with category names. On WinMobile5 the names are
	''' gathered from every appointment and task. On other platforms they are copied from
	''' PO.Categories.
	''' </summary>
	Private Function LoadCategories(Optional ByVal strCategs As String = "") As Boolean

		If GetPlatform() = Platform.WinMobile5 Then
			' An empty argument means a full rebuild. A non-empty one is a comma list that is
			' merged into the existing entries.
			If strCategs = "" Then
				' The all-categories entry is added right after the clear, so in both full-rebuild
				' paths it is the first entry.
				CType(Me.dvCategories.Items.Item(0), ItemComboBox).Clear()
				CType(Me.dvCategories.Items.Item(0), ItemComboBox).Add(clsLang.getMessage("lbl_AllCat"))

				Dim wkCategs() As String
				' This Try has no Catch, so an error while enumerating the collection itself still
				' reaches the caller. Only failures on single items are swallowed by the inner
				' Catch.
				Try
					For Each tmpApp As Appointment In PO.Appointments.Items
						Try
							' If Categories is Nothing, calling ToString throws, and the inner
							' Catch simply skips that appointment.
							If tmpApp.Categories.ToString <> "" Then
								wkCategs = tmpApp.Categories.Split(CChar(","))
								For Each tmpCat As String In wkCategs
									' For "Work, Home" the split gives "Work" and " Home", and
									' Trim turns the second into "Home". The IndexOf check then
									' keeps a later item tagged "Home" from adding a second copy.
									If CType(Me.dvCategories.Items.Item(0), ItemComboBox).IndexOf(tmpCat.Trim(CChar(" "))) = -1 Then CType(Me.dvCategories.Items.Item(0), ItemComboBox).Add(tmpCat.Trim(CChar(" ")))
								Next
							End If
						Catch ex As Exception
						End Try
					Next

				Finally
				End Try
				Try
					' Tasks are scanned after appointments, so categories found only on tasks are
					' added after those.
					For Each tmpTask As Task In PO.Tasks.Items
						Try
							If tmpTask.Categories.ToString <> "" Then
								wkCategs = tmpTask.Categories.Split(CChar(","))
								For Each tmpCat As String In wkCategs
									If CType(Me.dvCategories.Items.Item(0), ItemComboBox).IndexOf(tmpCat.Trim(CChar(" "))) = -1 Then CType(Me.dvCategories.Items.Item(0), ItemComboBox).Add(tmpCat.Trim(CChar(" ")))
								Next
							End If
						Catch ex As Exception
						End Try
					Next
				Finally
				End Try
				Return True
			Else
				' The list is not cleared here, so entries already present remain, and only names
				' not yet listed are appended.
				Try
					Dim wkCategs() As String = strCategs.Split(CChar(","))
					For Each tmpCat As String In wkCategs
						If CType(Me.dvCategories.Items.Item(0), ItemComboBox).IndexOf(tmpCat.Trim(CChar(" "))) = -1 Then CType(Me.dvCategories.Items.Item(0), ItemComboBox).Add(tmpCat.Trim(CChar(" ")))
					Next
				Catch ex As Exception
				End Try
			End If
		Else
			' Unlike the WinMobile5 path, these names are added as they are, with no splitting,
			' trimming or duplicate check.
			CType(Me.dvCategories.Items.Item(0), ItemComboBox).Clear()
			CType(Me.dvCategories.Items.Item(0), ItemComboBox).Add(clsLang.getMessage("lbl_AllCat"))
			Try
				For Each strCategory As String In PO.Categories
					CType(Me.dvCategories.Items.Item(0), ItemComboBox).Add(strCategory)
				Next
			Catch ex As Exception
			End Try
			Return True
		End If

	End Function

	''' <summary>
	''' Toggles the New popup. A second click while it is open hides it, and otherwise the list is
	''' filled and shown.
	''' </summary>
	Private Sub sysMenuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

		If wkMenuIndex = MenuType.mnuNew Then
			Me.advL_MenuSys.Visible = False
			wkMenuIndex = MenuType.None
		Else
			Me.advL_MenuSys.Focus()
			wkMenuIndex = MenuType.mnuNew
			Call setMenuList()
		End If

	End Sub

	''' <summary>
	''' Rebuilds mnuMain from scratch for the current menuStyle and language. It is called again
	''' after the settings dialog returns OK.
	''' </summary>
	Private Sub BuildMenu()
		' The menu bar lies outside the form on the device, so the client area is kept as it is.
		Dim formArea As System.Drawing.Size = Me.ClientSize
		Me.mnuMain.MenuItems.Clear()
		' Three flat items, all routed to pWmenClick, which turns their positions 0, 1 and 2 into
		' popup lists.
		If menuStyle = MenuDesign.cylaRia Then
			Dim menItemNew As New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnu_New")
			Me.mnuMain.MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf pWmenClick

			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnu_Data")
			Me.mnuMain.MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf pWmenClick

			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnu_Extras")
			Me.mnuMain.MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf pWmenClick
		Else
			' Nested softkey layout. WM5MenClick identifies items only by their position under
			' their parent, so the order of the Add calls below is part of that contract.
			Dim menItemNew As New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnu_New")
			Me.mnuMain.MenuItems.Add(menItemNew)

			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnu_Menu")
			Me.mnuMain.MenuItems.Add(menItemNew)
			'Level 1
			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnu_Data")
			' Under the second softkey the order is Data at position 0, Extras at 1 and Settings
			' at 2.
			Me.mnuMain.MenuItems(1).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick

			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnu_Extras")
			Me.mnuMain.MenuItems(1).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick

			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnu_Settings")
			Me.mnuMain.MenuItems(1).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick

			'Level 2
			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("lbl_Appointment")
			Me.mnuMain.MenuItems(0).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick

			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("lbl_Task")
			Me.mnuMain.MenuItems(0).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick


			menItemNew = New System.Windows.Forms.MenuItem
			' The label reflects License.REGISTERED at build time, and WM5MenClick refreshes it
			' after the Info dialog.
			If License.REGISTERED Then
				menItemNew.Text = clsLang.getMessage("mnuExtras_Info")
			Else
				menItemNew.Text = clsLang.getMessage("mnuExtras_Register")
			End If
			' MenuItems(1).MenuItems(1) is Extras, so these items can only be added after the
			' level-1 items exist.
			Me.mnuMain.MenuItems(1).MenuItems(1).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick

			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnuExtras_Help")
			Me.mnuMain.MenuItems(1).MenuItems(1).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick


			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnuExtras_SetColors")
			Me.mnuMain.MenuItems(1).MenuItems(1).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick

			'Level 3
			menItemNew = New System.Windows.Forms.MenuItem
			menItemNew.Text = clsLang.getMessage("mnuData_Exit")
			Me.mnuMain.MenuItems(1).MenuItems(0).MenuItems.Add(menItemNew)

			AddHandler menItemNew.Click, AddressOf WM5MenClick
		End If
		Me.ClientSize = formArea

	End Sub

	''' <summary>
	''' Fills advL_MenuSys with the rows for the popup named by wkMenuIndex, sizes it, and shows it.
	''' The caller sets wkMenuIndex first, and pWmenClick positions the list afterwards.
	''' </summary>
	Private Sub setMenuList()
		If SIP.Enabled Then SIP.Enabled = False
		PlayMenuSound(Soundtype.MenuPopUp)

		Select Case wkMenuIndex
			Case MenuType.mnuExtra ' Extras
				Me.advL_MenuSys.DataRows.Clear()
				' Item(1) holds the displayed text. advL_MenuSys_CellClick acts on the row index,
				' not on Item(0), so the Insert order decides which action each row triggers.
				Dim rowX As Resco.Controls.AdvancedList.Row = New Resco.Controls.AdvancedList.Row(0, 0, 2)
				rowX.Item(0) = 3
				rowX.Item(1) = clsLang.getMessage("mnu_Settings")
				Me.advL_MenuSys.DataRows.Insert(0, rowX)

				rowX = New Resco.Controls.AdvancedList.Row(0, 0, 2)
				rowX.Item(0) = 2
				If License.REGISTERED Then
					rowX.Item(1) = clsLang.getMessage("mnuExtras_Info")
				Else
					rowX.Item(1) = clsLang.getMessage("mnuExtras_Register")
				End If
				Me.advL_MenuSys.DataRows.Insert(1, rowX)

				rowX = New Resco.Controls.AdvancedList.Row(0, 0, 2)
				rowX.Item(0) = 1
				rowX.Item(1) = clsLang.getMessage("mnuExtras_Help")
				Me.advL_MenuSys.DataRows.Insert(2, rowX)


				rowX = New Resco.Controls.AdvancedList.Row(0, 0, 2)
				rowX.Item(0) = 4
				rowX.Item(1) = clsLang.getMessage("mnuExtras_SetColors")
				Me.advL_MenuSys.DataRows.Insert(3, rowX)

				' The sizes are design pixels at 96 dpi, with 31 per row, so four rows give 124.
				' At 192 dpi that becomes 124 * 192 / 96 = 248 pixels high and 264 pixels wide.
				Me.advL_MenuSys.Height = CInt(CSng(124) * Me.CurrentAutoScaleDimensions.Height / 96.0!)
				Me.advL_MenuSys.Width = CInt(CSng(132) * Me.CurrentAutoScaleDimensions.Width / 96.0!)
				Me.advL_MenuSys.BringToFront()
				Me.advL_MenuSys.Focus()
				Me.advL_MenuSys.Visible = True
			Case MenuType.mnuData 'Data
				Me.advL_MenuSys.DataRows.Clear()
				Dim rowX As Resco.Controls.AdvancedList.Row = New Resco.Controls.AdvancedList.Row(0, 0, 2)
				rowX.Item(0) = 0
				rowX.Item(1) = clsLang.getMessage("mnuData_Exit")
				Me.advL_MenuSys.DataRows.Insert(0, rowX)

				' One row, so 31 design pixels.
				Me.advL_MenuSys.Height = CInt(CSng(31) * Me.CurrentAutoScaleDimensions.Height / 96.0!)
				Me.advL_MenuSys.Width = CInt(CSng(132) * Me.CurrentAutoScaleDimensions.Width / 96.0!)
				Me.advL_MenuSys.BringToFront()
				Me.advL_MenuSys.Focus()
				Me.advL_MenuSys.Visible = True
			Case MenuType.mnuNew 'New
				Me.advL_MenuSys.DataRows.Clear()
				Dim rowX As Resco.Controls.AdvancedList.Row = New Resco.Controls.AdvancedList.Row(0, 0, 2)
				rowX.Item(0) = 14
				rowX.Item(1) = clsLang.getMessage("lbl_Appointment")
				Me.advL_MenuSys.DataRows.Insert(0, rowX)

				rowX = New Resco.Controls.AdvancedList.Row(0, 0, 2)
				rowX.Item(0) = 15
				rowX.Item(1) = clsLang.getMessage("lbl_Task")
				Me.advL_MenuSys.DataRows.Insert(1, rowX)

				Me.advL_MenuSys.Height = CInt(CSng(62) * Me.CurrentAutoScaleDimensions.Height / 96.0!)
				Me.advL_MenuSys.Width = CInt(CSng(132) * Me.CurrentAutoScaleDimensions.Width / 96.0!)
				Me.advL_MenuSys.BringToFront()
				Me.advL_MenuSys.Focus()
				Me.advL_MenuSys.Visible = True

		End Select

	End Sub

	''' <summary>
	''' Runs the action for the tapped row of the open popup, then marks no popup as open.
	''' </summary>
	Private Sub advL_MenuSys_CellClick(ByVal sender As Object, ByVal e As Resco.Controls.AdvancedList.CellEventArgs) Handles advL_MenuSys.CellClick
		PlayMenuSound(Soundtype.MenuSelect)

		Select Case wkMenuIndex
			Case MenuType.mnuExtra ' Extras
				' The list is visible when a cell is tapped, so this hides it before any dialog
				' opens.
				Me.advL_MenuSys.Visible = Not Me.advL_MenuSys.Visible
				Select Case e.RowIndex
					Case 0
						Cursor.Current = Cursors.WaitCursor
						Dim mySettings As New frm_Settings
						' The menu is rebuilt so that the settings just saved, such as the menu
						' style or language text, take effect.
						If mySettings.ShowDialog = DialogResult.OK Then
							Me.BuildMenu()
						End If
						mySettings.Dispose()
					Case 1
						Cursor.Current = Cursors.WaitCursor
						Dim myInfo As New frm_Info
						' The dialog result is not used, and the form is only shown and disposed.
						If myInfo.ShowDialog <> DialogResult.OK Then
						End If
						myInfo.Dispose()
					Case 2
						Cursor.Current = Cursors.WaitCursor
						Dim myForm As New frm_Help("")
						myForm.ShowDialog()
						myForm.Dispose()
					Case 3
						Cursor.Current = Cursors.WaitCursor
						Dim colForm As New cylaRia.int.ColorSelector.frm_Main(colors, clsLang.LangKey)
						If colForm.ShowDialog = DialogResult.OK Then
							Me.SetColors()
						End If
						colForm.Dispose()
				End Select

			Case MenuType.mnuData 'Data
				Me.advL_MenuSys.Visible = Not Me.advL_MenuSys.Visible
				Select Case e.RowIndex
					Case 0
						Application.Exit()

				End Select

			Case MenuType.mnuNew 'New
				Me.advL_MenuSys.Visible = Not Me.advL_MenuSys.Visible
				Select Case e.RowIndex
					Case 0
						' The mode button is clicked first, so cmdNew creates an item of the
						' chosen kind.
						Me.cmdApp.PerformClick()
						Me.cmdNew.PerformClick()
					Case 1
						Me.cmdTask.PerformClick()
						Me.cmdNew.PerformClick()
				End Select
		End Select
		' The reset makes the next menu click open a popup instead of treating it as a close.
		Me.wkMenuIndex = MenuType.None
	End Sub

	''' <summary>
	''' Tapping elsewhere closes the popup, and clearing wkMenuIndex keeps the toggle logic in step
	''' with it.
	''' </summary>
	Private Sub advL_MenuSys_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles advL_MenuSys.LostFocus
		Me.advL_MenuSys.Visible = False
		Me.wkMenuIndex = MenuType.None
	End Sub

	''' <summary>
	''' Handler for the flat menu bar. Clicking the item whose popup is already open closes it, and
	''' any other item switches to its own popup.
	''' </summary>
	Private Sub pWmenClick(ByVal sender As Object, ByVal e As System.EventArgs)

		If Me.wkMenuIndex = Me.mnuMain.MenuItems.IndexOf(CType(sender, MenuItem)) + 1 Then
			Me.advL_MenuSys.Visible = False
			Me.wkMenuIndex = MenuType.None
		Else
			' Item position plus one is cast to MenuType, so the MenuType members must equal
			' positions 0, 1 and 2 plus one, matching the Select below.
			Me.wkMenuIndex = CType(Me.mnuMain.MenuItems.IndexOf(CType(sender, MenuItem)) + 1, MenuType)
			' setMenuList must run before positioning because it sets the list height that the Y
			' value uses.
			Call setMenuList()
			Select Case Me.wkMenuIndex
				Case MenuType.mnuNew
					' The list is aligned to the bottom of the client area. For a client height of
					' 268 and a list height of 62, Y is 206.
					Me.advL_MenuSys.Location = New System.Drawing.Point(0, Me.ClientSize.Height - Me.advL_MenuSys.Height)
				Case MenuType.mnuData
					' The Data offset of 30 is not DPI-scaled, while the Extras offset below is
					' scaled from 60.
					Me.advL_MenuSys.Location = New System.Drawing.Point(30, Me.ClientSize.Height - Me.advL_MenuSys.Height)
				Case MenuType.mnuExtra
					Me.advL_MenuSys.Location = New System.Drawing.Point(CInt(CSng(60) * Me.CurrentAutoScaleDimensions.Width / 96.0!), Me.ClientSize.Height - Me.advL_MenuSys.Height)
			End Select
		End If

	End Sub

	''' <summary>
	''' Handler for the softkey menu. It works out which item was clicked from its parent's position
	''' and its own position, not from its text.
	''' </summary>
	Private Sub WM5MenClick(ByVal sender As Object, ByVal e As System.EventArgs)

		' The parent's position among the top-level items: 0 is New and 1 is the second softkey.
		' For deeper items it is -1, so nothing matches here.
		Select Case mnuMain.MenuItems.IndexOf(CType(CType(sender, System.Windows.Forms.MenuItem).Parent, System.Windows.Forms.MenuItem))
			Case 0
				Select Case mnuMain.MenuItems(0).MenuItems.IndexOf(CType(sender, MenuItem))
					Case 0
						Me.cmdApp.PerformClick()
						Me.cmdNew.PerformClick()
					Case 1
						Me.cmdTask.PerformClick()
						Me.cmdNew.PerformClick()
				End Select

			Case 1
				' Only Settings is handled at this level. Clicks deeper in Data or Extras are
				' handled by the second Select.
				Dim intPos As Integer = mnuMain.MenuItems(1).MenuItems.IndexOf(CType(sender, MenuItem))
				Select Case intPos
					Case 2
						Cursor.Current = Cursors.WaitCursor
						Dim mySettings As New frm_Settings
						If mySettings.ShowDialog = DialogResult.OK Then
							Me.BuildMenu()
						End If
						mySettings.Dispose()
				End Select

		End Select

		' The only branch is Case Else, so this second dispatch runs for every click, after the
		' first one.
		Select Case mnuMain.MenuItems(0).MenuItems.IndexOf(CType(CType(sender, System.Windows.Forms.MenuItem).Parent, System.Windows.Forms.MenuItem))
			Case Else
				' The parent's position under the second softkey: 0 is Data and 1 is Extras. Items
				' under New give -1 and fall through.
				Select Case mnuMain.MenuItems(1).MenuItems.IndexOf(CType(CType(sender, System.Windows.Forms.MenuItem).Parent, System.Windows.Forms.MenuItem))
					Case 0
						Dim intPos As Integer = mnuMain.MenuItems(1).MenuItems(0).MenuItems.IndexOf(CType(sender, MenuItem))
						Select Case intPos
							Case 0
								Application.Exit()
						End Select
					Case 1
						Select Case mnuMain.MenuItems(1).MenuItems(1).MenuItems.IndexOf(CType(sender, MenuItem))
							Case 0
								Cursor.Current = Cursors.WaitCursor
								Dim myInfo As New frm_Info
								' After OK the label is recomputed from License.REGISTERED, so it
								' shows the current state.
								If myInfo.ShowDialog = DialogResult.OK Then
									If License.REGISTERED Then
										CType(sender, System.Windows.Forms.MenuItem).Text = clsLang.getMessage("mnuExtras_Info")
									Else
										CType(sender, System.Windows.Forms.MenuItem).Text = clsLang.getMessage("mnuExtras_Register")
									End If
								End If
								myInfo.Dispose()
							Case 1
								Cursor.Current = Cursors.WaitCursor
								Dim myForm As New frm_Help("")
								myForm.ShowDialog()
								myForm.Dispose()

							Case 2
								Cursor.Current = Cursors.WaitCursor
								Dim colForm As New cylaRia.int.ColorSelector.frm_Main(colors, clsLang.LangKey)
								If colForm.ShowDialog = DialogResult.OK Then
									Me.SetColors()
								End If
								colForm.Dispose()
						End Select
				End Select
		End Select

	End Sub

	''' <summary>
	''' Arrow-key navigation from the category field: Left moves focus to cmdMonthUp and Right moves
	''' it to cmdApp.
	''' </summary>
	Private Sub dvCategories_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dvCategories.KeyDown
		If e.KeyCode = Keys.Left Then
			cmdMonthUp.Focus()
		End If
		If e.KeyCode = Keys.Right Then
			cmdApp.Focus()
		End If
		If e.KeyCode = Keys.Enter Then
		End If
	End Sub

#Region "Controls"

#End Region

End Class

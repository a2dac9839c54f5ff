Imports DevExpress.XtraBars

''' <summary>
''' The Manage actions (eManageMenuAction): the saved filters, types, contexts, priorities,
''' statuses and contacts, each managed in ListManagementForm, and the Manage page's buttons bound
''' to their entries, so the edition's restrictions (ApplyFeatureRestrictions) show or hide them.
''' </summary>
Partial Friend Class MainForm
	Inherits FormBase

	''' <summary>
	''' Makes ActionsManageMenu, gives the entries that have a window their handler and binds the
	''' Manage page's buttons to their entries. Runs once during form setup, before
	''' ApplyFeatureRestrictions reads the entries.
	''' </summary>
	Private Sub InitializeManageMenu()
		Me.ActionsManageMenu = New ActionMenu(GetType(eManageMenuAction))

		AddHandler Me.ActionsManageMenu(eManageMenuAction.ManageFilters).Execute, AddressOf Me.manageMenuManageFiltersClick
		AddHandler Me.ActionsManageMenu(eManageMenuAction.ManageTypes).Execute, AddressOf Me.manageMenuManageTypesClick
		AddHandler Me.ActionsManageMenu(eManageMenuAction.ManageContext).Execute, AddressOf Me.manageMenuManageContextsClick
		AddHandler Me.ActionsManageMenu(eManageMenuAction.ManagePriorities).Execute, Sub() Me.ManageValues(Sub(form) form.ShowPriorities(Me))
		AddHandler Me.ActionsManageMenu(eManageMenuAction.ManageStatuses).Execute, Sub() Me.ManageValues(Sub(form) form.ShowStatuses(Me))
		AddHandler Me.ActionsManageMenu(eManageMenuAction.ManageContacts).Execute, Sub() Me.ManageValues(Sub(form) form.ShowContacts(Me))

		Me.ActionsManageMenu(eManageMenuAction.ManagePriorities).AddVisibleBinding(Me.btnManagePriorities)
		Me.ActionsManageMenu(eManageMenuAction.ManageTypes).AddVisibleBinding(Me.btnManageTypes)
		Me.ActionsManageMenu(eManageMenuAction.ManageStatuses).AddVisibleBinding(Me.btnManageStatuses)
		Me.ActionsManageMenu(eManageMenuAction.ManageContacts).AddVisibleBinding(Me.btnManageContacts)
		Me.ActionsManageMenu(eManageMenuAction.ManageContext).AddVisibleBinding(Me.btnManageContexts)
		Me.ActionsManageMenu(eManageMenuAction.ManageFilters).AddVisibleBinding(Me.btnManageFilters)
		Me.ActionsManageMenu(eManageMenuAction.ManageColumns).AddVisibleBinding(Me.btnManageColumns)
		Me.ActionsManageMenu(eManageMenuAction.ArchiveDialog).AddVisibleBinding(Me.btnManageArchivedTasks)
	End Sub

	''' <summary>Creates, edits and deletes the saved filters; the filter menu follows.</summary>
	Private Sub manageMenuManageFiltersClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Using form As New ListManagementForm()
			form.ShowFilters(Me)
		End Using
		Me.RebuildFilterMenu()
	End Sub

	''' <summary>Manages the task types and the default type.</summary>
	Private Sub manageMenuManageTypesClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Using form As New ListManagementForm()
			form.ShowTypes(Me)
		End Using
		Me.RefreshContent()
	End Sub

	''' <summary>Manages the priorities, the statuses or the contacts (the show method given) in ListManagementForm.</summary>
	Private Sub ManageValues(ByVal show As Action(Of ListManagementForm))
		Using form As New ListManagementForm()
			show(form)
		End Using
		Me.RefreshContent()
	End Sub

	''' <summary>Manages the task contexts and the default context.</summary>
	Private Sub manageMenuManageContextsClick(ByVal sender As Object, ByVal e As ItemClickEventArgs)
		Using form As New ListManagementForm()
			form.ShowContexts(Me)
		End Using
		Me.RefreshContent()
	End Sub

End Class

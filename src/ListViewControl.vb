Imports ComponentOwl.BetterListView

''' <summary>
''' A list view whose look and behaviour settings are saved and restored through
''' BetterListViewSettingsProxy.
''' </summary>
Friend Class ListViewControl
	Inherits BetterListView

	Public Sub New()
		MyBase.New()
	End Sub

End Class

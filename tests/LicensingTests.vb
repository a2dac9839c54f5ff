Imports System.IO
Imports Tellenia.Stdlw

' The tests share AppContext.Settings, whose folder each test points at a folder of its own, so
' they must not run at the same time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A copy without a license runs as the unregistered edition, Lite, with that edition's features
''' only, also on its first day; a kept code the license server refuses never makes it registered.
''' </summary>
Public Class LicensingTests
	Implements IDisposable

	Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "licensing-" & Guid.NewGuid().ToString("N"))

	Public Sub New()
		SettingsStore.Folder = Me._folder
		Global.AppContext.Settings.Store.Load()
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		If Directory.Exists(Me._folder) Then Directory.Delete(Me._folder, True)
	End Sub

	<Fact>
	Public Sub UnlicensedCopyHasTheLiteFeaturesOnly()
		Global.AppContext.Settings.General.FirstStartDate = Date.Now
		Xunit.Assert.False(AppContext3.Instance.Licensing.License.IsRegistered)
		Xunit.Assert.Equal(Tellenia.Stdlw.Licensing.StdlEdition.Lite, AppContext2.Session.Edition)
		Xunit.Assert.False(AppServices.FeatureManager.IsFeatureAvailable(eFeature.Sync))
		Xunit.Assert.False(AppServices.FeatureManager.IsFeatureAvailable(eFeature.Filter))
		Xunit.Assert.True(AppServices.FeatureManager.IsFeatureAvailable(eFeature.TaskManagement))
	End Sub

	<Fact>
	Public Sub KeptCodeIsCheckedWithTheLicenseServerAndRefused()
		' A code put into the settings by hand is checked with the server at the next start.
		Global.AppContext.Settings.Store.SetValue(Of String)("Licensing.Code", "ABCDE-12345-FGHIJ-67890-KLMNO-0012", False)
		Xunit.Assert.False(New LicenseManager2().License.IsRegistered)
	End Sub

End Class

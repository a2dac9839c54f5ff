Imports System.IO
Imports Tellenia.Stdlw.Licensing

''' <summary>
''' What this run of the program is: the edition the license in force gives, and whether the
''' program runs from a removable drive (a portable installation). Reached as AppContext2.Session.
''' </summary>
Friend NotInheritable Class AppSession

	''' <summary>
	''' The edition in force: the edition of the license's product for a registered copy, the
	''' unregistered edition, Lite, for a copy without a license.
	''' </summary>
	Public ReadOnly Property Edition As StdlEdition
		Get
			Dim license As LicenseInfo = AppContext3.Instance.Licensing.License
			If Not license.IsRegistered Then Return StdlEdition.Lite
			Return AppServices.FeatureManager.a(license.Product)
		End Get
	End Property

	''' <summary>True for the paid editions of STDL (Home, Professional, Ultimate).</summary>
	Public ReadOnly Property IsStdl As Boolean
		Get
			Dim current As StdlEdition = Me.Edition
			Return current = StdlEdition.Home OrElse current = StdlEdition.Professional OrElse current = StdlEdition.Ultimate
		End Get
	End Property

	''' <summary>True for the Lite edition, which is also the edition of a copy without a license.</summary>
	Public ReadOnly Property IsStdlLite As Boolean
		Get
			Return Me.Edition = StdlEdition.Lite
		End Get
	End Property

	''' <summary>The same as IsStdlLite.</summary>
	Public ReadOnly Property LiteEdition As Boolean
		Get
			Return Me.IsStdlLite
		End Get
	End Property

	''' <summary>True for a paid edition of STDL bought as a subscription.</summary>
	Public ReadOnly Property IsStdlSubscription As Boolean
		Get
			Return Me.IsStdl AndAlso AppContext3.Instance.Licensing.License.IsSubscription
		End Get
	End Property

	''' <summary>
	''' True when the program runs from a removable drive, as a copy deployed to a USB stick does;
	''' such a copy leaves the computer's start-up settings alone.
	''' </summary>
	Public ReadOnly Property IsPortableInstallation As Boolean
		Get
			Try
				Dim root As String = Path.GetPathRoot(Application.StartupPath)
				Return Not String.IsNullOrEmpty(root) AndAlso New DriveInfo(root).DriveType = DriveType.Removable
			Catch ex As ArgumentException
				Return False
			End Try
		End Get
	End Property

	''' <summary>The same as IsPortableInstallation.</summary>
	Public ReadOnly Property Portable As Boolean
		Get
			Return Me.IsPortableInstallation
		End Get
	End Property

	''' <summary>
	''' True when writing the settings is slow, on a removable drive: window positions are then
	''' saved once a burst of moves has ended rather than on every move.
	''' </summary>
	Public ReadOnly Property g As Boolean
		Get
			Return Me.IsPortableInstallation
		End Get
	End Property

End Class

Imports System.Globalization

''' <summary>
''' A license as the license server describes it, or the state of a copy that has none
''' (Unregistered): such a copy is an unregistered trial and runs as the unregistered edition.
''' </summary>
Friend Structure LicenseInfo

	Private ReadOnly _registered As Boolean
	Private ReadOnly _product As String
	Private ReadOnly _firstName As String
	Private ReadOnly _purchasedAt As Date
	Private ReadOnly _trialExtension As Boolean
	Private ReadOnly _expiring As Boolean
	Private ReadOnly _subscription As Boolean

	''' <summary>The state of a copy with no license.</summary>
	Public Shared ReadOnly Property Unregistered As LicenseInfo
		Get
			Return New LicenseInfo(False, "", "", Date.MinValue, False, False, False)
		End Get
	End Property

	Private Sub New(ByVal registered As Boolean, ByVal product As String, ByVal firstName As String, ByVal purchasedAt As Date,
					ByVal trialExtension As Boolean, ByVal expiring As Boolean, ByVal subscription As Boolean)
		Me._registered = registered
		Me._product = product
		Me._firstName = firstName
		Me._purchasedAt = purchasedAt
		Me._trialExtension = trialExtension
		Me._expiring = expiring
		Me._subscription = subscription
	End Sub

	''' <summary>
	''' Reads the license element of a license server answer: product, firstName, purchasedAt
	''' (yyyy-MM-dd), and the flags trialExtension, expiring and subscription. A trial extension
	''' lengthens the trial and registers nothing.
	''' </summary>
	Friend Shared Function FromDocument(ByVal license As XElement) As LicenseInfo
		Dim purchased As Date = Date.MinValue
		Date.TryParse(CStr(license.Attribute("purchasedAt")), CultureInfo.InvariantCulture, DateTimeStyles.None, purchased)
		Dim trialExtension As Boolean = Flag(license, "trialExtension")
		Return New LicenseInfo(Not trialExtension, If(CStr(license.Attribute("product")), ""), If(CStr(license.Attribute("firstName")), ""),
							   purchased, trialExtension, Flag(license, "expiring"), Flag(license, "subscription"))
	End Function

	Private Shared Function Flag(ByVal license As XElement, ByVal name As String) As Boolean
		Return String.Equals(CStr(license.Attribute(name)), "true", StringComparison.OrdinalIgnoreCase)
	End Function

	''' <summary>True for a copy activated with a license code.</summary>
	Public ReadOnly Property IsRegistered As Boolean
		Get
			Return Me._registered
		End Get
	End Property

	''' <summary>True for a copy without a license: it runs as a trial.</summary>
	Public ReadOnly Property IsTrial As Boolean
		Get
			Return Not Me._registered
		End Get
	End Property

	''' <summary>True when the code in force only lengthens the trial.</summary>
	Public ReadOnly Property IsTrialExtension As Boolean
		Get
			Return Me._trialExtension
		End Get
	End Property

	''' <summary>True when the license server says the license runs out soon.</summary>
	Public ReadOnly Property IsExpiring As Boolean
		Get
			Return Me._expiring
		End Get
	End Property

	''' <summary>True for a subscription: it is renewed a year after each purchase.</summary>
	Friend ReadOnly Property IsSubscription As Boolean
		Get
			Return Me._subscription
		End Get
	End Property

	''' <summary>The product code of the license; empty without one.</summary>
	Public ReadOnly Property Product As String
		Get
			Return Me._product
		End Get
	End Property

	''' <summary>The first name of the person the license is registered to; empty for an unnamed license.</summary>
	Public ReadOnly Property FirstName As String
		Get
			Return Me._firstName
		End Get
	End Property

	''' <summary>True when the license is registered to a person.</summary>
	Public ReadOnly Property IsNamedLicense As Boolean
		Get
			Return Not String.IsNullOrEmpty(Me._firstName)
		End Get
	End Property

	''' <summary>The day the license was bought.</summary>
	Public ReadOnly Property PurchasedAt As Date
		Get
			Return Me._purchasedAt
		End Get
	End Property

End Structure

Imports System.Globalization

''' <summary>
''' A release of the program as the update server announces it: its version, release date,
''' change log and download address. UpdateForm shows it.
''' </summary>
Friend NotInheritable Class VersionUpdateInfo

	Private ReadOnly _version As String
	Private ReadOnly _releaseDate As Date
	Private ReadOnly _changelog As String
	Private ReadOnly _downloadUrl As String

	Public Sub New(ByVal version As String, ByVal releaseDate As Date, ByVal changelog As String, ByVal downloadUrl As String)
		Me._version = version
		Me._releaseDate = releaseDate
		Me._changelog = changelog
		Me._downloadUrl = downloadUrl
	End Sub

	''' <summary>
	''' Reads the update-info document of the update server: the attributes version, releaseDate
	''' (yyyy-MM-dd) and downloadUrl, and the element changelog.
	''' </summary>
	Friend Shared Function FromDocument(ByVal update As XElement) As VersionUpdateInfo
		Dim released As Date
		Date.TryParse(CStr(update.Attribute("releaseDate")), CultureInfo.InvariantCulture, DateTimeStyles.None, released)
		Return New VersionUpdateInfo(CStr(update.Attribute("version")), released, If(CStr(update.Element("changelog")), ""), CStr(update.Attribute("downloadUrl")))
	End Function

	''' <summary>The version of the release, as major.minor[.build[.revision]].</summary>
	Public ReadOnly Property Version As String
		Get
			Return Me._version
		End Get
	End Property

	''' <summary>The day the release came out.</summary>
	Public ReadOnly Property ReleaseDate As Date
		Get
			Return Me._releaseDate
		End Get
	End Property

	''' <summary>What the release changes; may hold links.</summary>
	Public ReadOnly Property Changelog As String
		Get
			Return Me._changelog
		End Get
	End Property

	''' <summary>Where the release is downloaded from.</summary>
	Public ReadOnly Property DownloadUrl As String
		Get
			Return Me._downloadUrl
		End Get
	End Property

End Class

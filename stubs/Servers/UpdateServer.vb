' Stands in for the update server of the program's maker: it keeps the releases published to it
' in a folder of its own and tells clients about the newest one.
Imports System.IO

Namespace Servers

	''' <summary>
	''' Keeps the published releases in releases.xml in its folder. "update-info" answers with the
	''' update-info document of the newest release (version, release date, download address and
	''' change log), or 404 while none has been published.
	''' </summary>
	Public NotInheritable Class UpdateServer
		Inherits StandInServer

		Private ReadOnly _file As String
		Private ReadOnly _releases As XElement

		''' <summary>
		''' Prepares the stand-in on the port (0 takes a free one) with the releases kept in the
		''' folder; Start begins answering.
		''' </summary>
		Public Sub New(ByVal port As Integer, ByVal folder As String)
			MyBase.New(port)
			Directory.CreateDirectory(folder)
			Me._file = Path.Combine(folder, "releases.xml")
			Me._releases = If(File.Exists(Me._file), XElement.Load(Me._file), New XElement("releases"))
		End Sub

		''' <summary>Publishes a release; it is kept in the folder for later starts.</summary>
		Public Sub Publish(ByVal version As String, ByVal releaseDate As Date, ByVal changelog As String, ByVal downloadUrl As String)
			Dim parsed As Version = System.Version.Parse(version)
			SyncLock Me
				Me._releases.Add(New XElement("release",
					New XAttribute("version", parsed.ToString()),
					New XAttribute("releaseDate", releaseDate.ToString("yyyy-MM-dd", Globalization.CultureInfo.InvariantCulture)),
					New XAttribute("downloadUrl", downloadUrl),
					New XElement("changelog", changelog)))
				Me._releases.Save(Me._file)
			End SyncLock
		End Sub

		Protected Overrides Function Answer(ByVal action As String, ByVal fields As IDictionary(Of String, String)) As XElement
			If action <> "update-info" Then Throw New Refusal(404, "unknown action " & action)

			Dim newest As XElement = Me._releases.Elements("release").
				OrderByDescending(Function(release) System.Version.Parse(release.Attribute("version").Value)).
				FirstOrDefault()
			If newest Is Nothing Then Throw New Refusal(404, "no release")

			Return New XElement("update",
				New XAttribute("version", newest.Attribute("version").Value),
				New XAttribute("releaseDate", newest.Attribute("releaseDate").Value),
				New XAttribute("downloadUrl", newest.Attribute("downloadUrl").Value),
				New XElement("changelog", newest.Element("changelog").Value))
		End Function

	End Class

End Namespace

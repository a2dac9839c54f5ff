''' <summary>
''' The main window's view settings. The window keeps a field of this type but reads and
''' writes its view settings through AppContext.Settings, so the class carries nothing.
''' </summary>
Friend Class ViewSettings
End Class

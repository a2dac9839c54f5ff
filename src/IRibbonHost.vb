''' <summary>
''' Marks a window that carries the program's ribbon.
''' </summary>
Friend Interface IRibbonHost
End Interface

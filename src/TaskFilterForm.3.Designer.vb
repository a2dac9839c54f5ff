Partial Class TaskFilterForm
    Inherits DesignerFormBase

End Class

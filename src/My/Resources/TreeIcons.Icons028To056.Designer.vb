Namespace My.Resources

    Partial Friend Class TreeIcons

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon028x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("028_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon028x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("028_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon029x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("029_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon029x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("029_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon029x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("029_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon029x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("029_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon030x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("030_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon030x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("030_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon030x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("030_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon030x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("030_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon031x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("031_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon031x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("031_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon031x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("031_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon031x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("031_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon032x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("032_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon032x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("032_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon032x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("032_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon032x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("032_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon033x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("033_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon033x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("033_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon033x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("033_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon033x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("033_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon034x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("034_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon034x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("034_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon034x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("034_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon034x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("034_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon035x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("035_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon035x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("035_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon035x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("035_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon035x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("035_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon036x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("036_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon036x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("036_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon036x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("036_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon036x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("036_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon037x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("037_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon037x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("037_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon037x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("037_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon037x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("037_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon038x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("038_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon038x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("038_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon038x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("038_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon038x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("038_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon039x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("039_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon039x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("039_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon039x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("039_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon039x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("039_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon040x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("040_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon040x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("040_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon040x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("040_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon040x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("040_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon041x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("041_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon041x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("041_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon041x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("041_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon041x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("041_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon042x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("042_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon042x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("042_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon042x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("042_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon042x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("042_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon043x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("043_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon043x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("043_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon043x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("043_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon043x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("043_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon044x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("044_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon044x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("044_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon044x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("044_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon044x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("044_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon045x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("045_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon045x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("045_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon045x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("045_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon045x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("045_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon046x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("046_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon046x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("046_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon046x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("046_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon046x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("046_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon047x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("047_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon047x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("047_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon047x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("047_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon047x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("047_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon048x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("048_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon048x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("048_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon048x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("048_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon048x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("048_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon049x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("049_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon049x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("049_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon049x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("049_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon049x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("049_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon050x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("050_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon050x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("050_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon050x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("050_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon050x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("050_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon051x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("051_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon051x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("051_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon051x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("051_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon051x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("051_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon052x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("052_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon052x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("052_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon052x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("052_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon052x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("052_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon053x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("053_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon053x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("053_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon053x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("053_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon053x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("053_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon054x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("054_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon054x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("054_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon054x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("054_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon054x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("054_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon055x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("055_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon055x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("055_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon055x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("055_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon055x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("055_48", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon056x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("056_16", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon056x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("056_24", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon056x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = TreeIcons.ResourceManager.GetObject("056_32", TreeIcons._resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

    End Class

End Namespace

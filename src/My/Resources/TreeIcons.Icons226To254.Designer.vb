Option Strict On
Option Explicit On


Namespace My.Resources
    
    Partial Friend Class TreeIcons
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon226x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276869), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon226x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276925), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon226x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276917), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon227x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276909), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon227x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276901), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon227x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276957), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon227x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276949), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon228x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276941), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon228x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276933), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon228x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276989), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon228x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276981), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon229x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276973), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon229x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276965), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon229x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276509), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon229x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276501), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon230x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276493), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon230x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276485), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon230x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276541), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon230x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276533), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon231x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276525), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon231x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276517), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon231x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276573), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon231x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276565), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon232x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276557), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon232x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276549), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon232x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276605), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon232x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276597), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon233x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276589), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon233x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276581), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon233x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276637), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon233x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276629), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon234x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276621), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon234x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276613), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon234x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276669), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon234x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276661), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon235x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276653), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon235x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276645), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon235x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276701), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon235x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276693), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon236x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276685), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon236x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276677), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon236x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276733), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon236x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276725), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon237x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276717), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon237x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276709), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon237x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277277), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon237x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277269), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon238x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277261), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon238x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277253), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon238x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277309), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon238x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277301), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon239x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277293), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon239x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277285), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon239x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277341), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon239x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277333), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon240x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277325), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon240x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277317), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon240x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277373), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon240x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277365), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon241x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277357), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon241x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277349), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon241x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277405), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon241x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277397), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon242x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277389), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon242x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277381), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon242x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277437), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon242x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277429), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon243x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277421), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon243x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277413), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon243x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277469), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon243x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277461), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon244x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277453), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon244x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277445), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon244x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277501), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon244x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277493), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon245x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277485), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon245x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277477), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon245x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277021), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon245x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277013), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon246x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277005), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon246x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(276997), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon246x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277053), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon246x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277045), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon247x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277037), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon247x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277029), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon247x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277085), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon247x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277077), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon248x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277069), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon248x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277061), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon248x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277117), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon248x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277109), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon249x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277101), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon249x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277093), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon249x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277149), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon249x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277141), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon250x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277133), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon250x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277125), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon250x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277181), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon250x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277173), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon251x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277165), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon251x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277157), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon251x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277213), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon251x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277205), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon252x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277197), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon252x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277189), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon252x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277245), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon252x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277237), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon253x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277229), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon253x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277221), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon253x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277789), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon253x48() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277781), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon254x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277773), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Friend Shared ReadOnly Property Icon254x24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(Global.StringTable.a(277765), _resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
    End Class
End Namespace

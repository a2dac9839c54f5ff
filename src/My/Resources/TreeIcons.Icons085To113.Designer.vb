Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Class TreeIcons

        Friend Shared ReadOnly Property TreeIcon085Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272365), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon085Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272357), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon085Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271901), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon085Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271893), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon086Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271885), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon086Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271877), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon086Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271933), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon086Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271925), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon087Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271917), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon087Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271909), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon087Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271965), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon087Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271957), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon088Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271949), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon088Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271941), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon088Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271997), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon088Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271989), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon089Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271981), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon089Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(271973), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon089Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272029), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon089Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272021), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon090Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272013), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon090Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272005), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon090Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272061), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon090Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272053), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon091Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272045), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon091Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272037), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon091Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272093), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon091Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272085), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon092Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272077), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon092Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272069), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon092Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272125), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon092Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272117), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon093Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272109), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon093Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272101), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon093Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272669), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon093Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272661), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon094Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272653), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon094Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272645), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon094Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272701), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon094Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272693), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon095Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272685), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon095Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272677), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon095Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272733), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon095Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272725), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon096Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272717), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon096Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272709), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon096Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272765), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon096Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272757), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon097Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272749), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon097Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272741), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon097Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272797), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon097Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272789), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon098Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272781), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon098Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272773), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon098Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272829), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon098Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272821), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon099Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272813), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon099Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272805), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon099Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272861), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon099Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272853), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon100Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272845), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon100Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272837), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon100Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272893), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon100Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272885), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon101Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272877), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon101Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272869), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon101Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272413), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon101Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272405), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon102Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272397), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon102Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272389), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon102Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272445), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon102Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272437), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon103Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272429), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon103Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272421), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon103Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272477), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon103Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272469), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon104Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272461), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon104Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272453), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon104Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272509), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon104Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272501), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon105Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272493), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon105Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272485), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon105Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272541), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon105Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272533), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon106Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272525), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon106Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272517), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon106Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272573), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon106Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272565), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon107Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272557), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon107Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272549), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon107Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272605), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon107Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272597), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon108Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272589), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon108Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272581), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon108Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272637), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon108Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272629), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon109Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272621), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon109Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(272613), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon109Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273181), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon109Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273173), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon110Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273165), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon110Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273157), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon110Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273213), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon110Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273205), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon111Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273197), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon111Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273189), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon111Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273245), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon111Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273237), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon112Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273229), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon112Size24() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273221), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon112Size32() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273277), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon112Size48() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273269), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property TreeIcon113Size16() As Global.System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(StringTable.a(273261), _resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Class
End Namespace

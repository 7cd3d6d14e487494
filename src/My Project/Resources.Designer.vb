Option Strict On
Option Explicit On

Namespace My.Resources

    'The program's strings (Resources.resx) and the toolbar images (blank placeholders).
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("VbD5500fml.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property str2250() As String
            Get
                Return ResourceManager.GetString("str2250", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2304() As String
            Get
                Return ResourceManager.GetString("str2304", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2307() As String
            Get
                Return ResourceManager.GetString("str2307", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2308() As String
            Get
                Return ResourceManager.GetString("str2308", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2310() As String
            Get
                Return ResourceManager.GetString("str2310", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2331() As String
            Get
                Return ResourceManager.GetString("str2331", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2332() As String
            Get
                Return ResourceManager.GetString("str2332", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2333() As String
            Get
                Return ResourceManager.GetString("str2333", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2334() As String
            Get
                Return ResourceManager.GetString("str2334", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2350() As String
            Get
                Return ResourceManager.GetString("str2350", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2351() As String
            Get
                Return ResourceManager.GetString("str2351", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2352() As String
            Get
                Return ResourceManager.GetString("str2352", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2353() As String
            Get
                Return ResourceManager.GetString("str2353", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2354() As String
            Get
                Return ResourceManager.GetString("str2354", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2357() As String
            Get
                Return ResourceManager.GetString("str2357", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2358() As String
            Get
                Return ResourceManager.GetString("str2358", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2359() As String
            Get
                Return ResourceManager.GetString("str2359", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2360() As String
            Get
                Return ResourceManager.GetString("str2360", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2450() As String
            Get
                Return ResourceManager.GetString("str2450", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2451() As String
            Get
                Return ResourceManager.GetString("str2451", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2452() As String
            Get
                Return ResourceManager.GetString("str2452", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2453() As String
            Get
                Return ResourceManager.GetString("str2453", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2454() As String
            Get
                Return ResourceManager.GetString("str2454", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2455() As String
            Get
                Return ResourceManager.GetString("str2455", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2458() As String
            Get
                Return ResourceManager.GetString("str2458", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2459() As String
            Get
                Return ResourceManager.GetString("str2459", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2460() As String
            Get
                Return ResourceManager.GetString("str2460", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2461() As String
            Get
                Return ResourceManager.GetString("str2461", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2462() As String
            Get
                Return ResourceManager.GetString("str2462", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2463() As String
            Get
                Return ResourceManager.GetString("str2463", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2473() As String
            Get
                Return ResourceManager.GetString("str2473", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2474() As String
            Get
                Return ResourceManager.GetString("str2474", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2475() As String
            Get
                Return ResourceManager.GetString("str2475", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2811() As String
            Get
                Return ResourceManager.GetString("str2811", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2812() As String
            Get
                Return ResourceManager.GetString("str2812", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2813() As String
            Get
                Return ResourceManager.GetString("str2813", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2814() As String
            Get
                Return ResourceManager.GetString("str2814", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2815() As String
            Get
                Return ResourceManager.GetString("str2815", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2816() As String
            Get
                Return ResourceManager.GetString("str2816", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2817() As String
            Get
                Return ResourceManager.GetString("str2817", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2818() As String
            Get
                Return ResourceManager.GetString("str2818", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2819() As String
            Get
                Return ResourceManager.GetString("str2819", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2820() As String
            Get
                Return ResourceManager.GetString("str2820", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2821() As String
            Get
                Return ResourceManager.GetString("str2821", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2822() As String
            Get
                Return ResourceManager.GetString("str2822", Culture)
            End Get
        End Property

        Friend ReadOnly Property str2823() As String
            Get
                Return ResourceManager.GetString("str2823", Culture)
            End Get
        End Property

        Friend ReadOnly Property str1042() As String
            Get
                Return ResourceManager.GetString("str1042", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5100() As String
            Get
                Return ResourceManager.GetString("str5100", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5101() As String
            Get
                Return ResourceManager.GetString("str5101", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5102() As String
            Get
                Return ResourceManager.GetString("str5102", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5103() As String
            Get
                Return ResourceManager.GetString("str5103", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5104() As String
            Get
                Return ResourceManager.GetString("str5104", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5105() As String
            Get
                Return ResourceManager.GetString("str5105", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5107() As String
            Get
                Return ResourceManager.GetString("str5107", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5108() As String
            Get
                Return ResourceManager.GetString("str5108", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5109() As String
            Get
                Return ResourceManager.GetString("str5109", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5110() As String
            Get
                Return ResourceManager.GetString("str5110", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5111() As String
            Get
                Return ResourceManager.GetString("str5111", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5112() As String
            Get
                Return ResourceManager.GetString("str5112", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5113() As String
            Get
                Return ResourceManager.GetString("str5113", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5114() As String
            Get
                Return ResourceManager.GetString("str5114", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5117() As String
            Get
                Return ResourceManager.GetString("str5117", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5118() As String
            Get
                Return ResourceManager.GetString("str5118", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5119() As String
            Get
                Return ResourceManager.GetString("str5119", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5120() As String
            Get
                Return ResourceManager.GetString("str5120", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5123() As String
            Get
                Return ResourceManager.GetString("str5123", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5124() As String
            Get
                Return ResourceManager.GetString("str5124", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5125() As String
            Get
                Return ResourceManager.GetString("str5125", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5128() As String
            Get
                Return ResourceManager.GetString("str5128", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5129() As String
            Get
                Return ResourceManager.GetString("str5129", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5300() As String
            Get
                Return ResourceManager.GetString("str5300", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5303() As String
            Get
                Return ResourceManager.GetString("str5303", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5304() As String
            Get
                Return ResourceManager.GetString("str5304", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5305() As String
            Get
                Return ResourceManager.GetString("str5305", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5306() As String
            Get
                Return ResourceManager.GetString("str5306", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5307() As String
            Get
                Return ResourceManager.GetString("str5307", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5308() As String
            Get
                Return ResourceManager.GetString("str5308", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5309() As String
            Get
                Return ResourceManager.GetString("str5309", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5310() As String
            Get
                Return ResourceManager.GetString("str5310", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5311() As String
            Get
                Return ResourceManager.GetString("str5311", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5312() As String
            Get
                Return ResourceManager.GetString("str5312", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5313() As String
            Get
                Return ResourceManager.GetString("str5313", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5314() As String
            Get
                Return ResourceManager.GetString("str5314", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5315() As String
            Get
                Return ResourceManager.GetString("str5315", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5316() As String
            Get
                Return ResourceManager.GetString("str5316", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5317() As String
            Get
                Return ResourceManager.GetString("str5317", Culture)
            End Get
        End Property

        Friend ReadOnly Property str5318() As String
            Get
                Return ResourceManager.GetString("str5318", Culture)
            End Get
        End Property

        Friend ReadOnly Property str6033() As String
            Get
                Return ResourceManager.GetString("str6033", Culture)
            End Get
        End Property

        Friend ReadOnly Property str30000() As String
            Get
                Return ResourceManager.GetString("str30000", Culture)
            End Get
        End Property

        Friend ReadOnly Property str30001() As String
            Get
                Return ResourceManager.GetString("str30001", Culture)
            End Get
        End Property

        Friend ReadOnly Property str30002() As String
            Get
                Return ResourceManager.GetString("str30002", Culture)
            End Get
        End Property

        Friend ReadOnly Property str30029() As String
            Get
                Return ResourceManager.GetString("str30029", Culture)
            End Get
        End Property

        Friend ReadOnly Property str32004() As String
            Get
                Return ResourceManager.GetString("str32004", Culture)
            End Get
        End Property

        Friend ReadOnly Property FilePrint() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjBarcode() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjCircle() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjImage() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjLine1() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjLine2() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjLock() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjRect() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjSelect() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property ObjText() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property toBack() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

        Friend ReadOnly Property toForward() As Global.System.Drawing.Bitmap
            Get
                Return New Global.System.Drawing.Bitmap(16, 16)
            End Get
        End Property

    End Module
End Namespace

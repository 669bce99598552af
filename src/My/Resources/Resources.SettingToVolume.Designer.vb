Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Friend Module Resources
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property setting_btnUser_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnUser_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property setting_disable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_disable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property setting_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property setting_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property setting_switch_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_switch_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property setting_switch_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_switch_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property setting_tsumami() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_tsumami", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tabKatsuyou_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabKatsuyou_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tabKatsuyou_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabKatsuyou_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tabKiso_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabKiso_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tabKiso_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabKiso_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tabVisual_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabVisual_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property tabVisual_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tabVisual_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_a() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_a", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_a2r() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_a2r", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_ae() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_ae", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_Al() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_Al", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__b_c2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__b_c2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_c2r() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_c2r", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_D2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_D2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_D2r() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_D2r", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_e() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_e", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_e2r() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_e2r", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_i() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_i", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_i2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_i2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__b_Il() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__b_Il", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_ou() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_ou", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_u() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_u", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_u2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_u2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_v() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_v", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_α() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_α", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__b_Λ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__b_Λ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_Icon__blank() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_Icon__blank", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_b() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_b", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_f() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_f", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_fl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_fl", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_l() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_l", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_p() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_p", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_r() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_r", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_rb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_rb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_s() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_s", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_Sl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_Sl", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_T() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_T", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_v() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_v", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property taget_icon__s_θ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("taget_icon__s_θ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property target_base742A_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("target_base742A_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property target_base742A_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("target_base742A_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property target_baseA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("target_baseA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property target_baseB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("target_baseB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property textDesc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("textDesc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property title() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("title", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property title_trial() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("title_trial", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraFukusyuSetumeiStr() As String
            Get
                Return ResourceManager.GetString("TraFukusyuSetumeiStr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoin1Str() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoin1Str", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoin1Str_visual() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoin1Str_visual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoin2Str() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoin2Str", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoin2Str_visual() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoin2Str_visual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoin3Str() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoin3Str", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoin3Str_visual() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoin3Str_visual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoin4Str() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoin4Str", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoin4Str_visual() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoin4Str_visual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuBoinFstr() As String
            Get
                Return ResourceManager.GetString("TraKaisetuBoinFstr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuKajyu1() As String
            Get
                Return ResourceManager.GetString("TraKaisetuKajyu1", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuKajyu2() As String
            Get
                Return ResourceManager.GetString("TraKaisetuKajyu2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuKajyu3() As String
            Get
                Return ResourceManager.GetString("TraKaisetuKajyu3", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuKajyu4() As String
            Get
                Return ResourceManager.GetString("TraKaisetuKajyu4", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuKajyu5() As String
            Get
                Return ResourceManager.GetString("TraKaisetuKajyu5", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuKajyu6() As String
            Get
                Return ResourceManager.GetString("TraKaisetuKajyu6", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuKajyu7() As String
            Get
                Return ResourceManager.GetString("TraKaisetuKajyu7", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuKajyu8() As String
            Get
                Return ResourceManager.GetString("TraKaisetuKajyu8", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiin1Str() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiin1Str", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiin1Str_visual() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiin1Str_visual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiin2Str() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiin2Str", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiin2Str_visual() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiin2Str_visual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiin3Str() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiin3Str", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiin3Str_visual() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiin3Str_visual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiin4Str() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiin4Str", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiin4Str_visual() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiin4Str_visual", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property TraKaisetuSiinFstr() As String
            Get
                Return ResourceManager.GetString("TraKaisetuSiinFstr", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TraQbatu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TraQbatu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property TraQmaru() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TraQmaru", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ixverio() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ixverio", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property volume() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("volume", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property volume_bar_max() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("volume_bar_max", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property volume_bar_min() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("volume_bar_min", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property volume_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("volume_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property volume_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("volume_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property volume_tsumami() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("volume_tsumami", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

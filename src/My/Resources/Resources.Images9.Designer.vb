Namespace My.Resources
    
    Partial Friend Module Resources
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruE_F() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruE_F", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruH() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruH", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruH_I() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruH_I", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruI_L() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruI_L", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruM() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruN", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruO_P() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruO_P", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruR() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruR", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruR_U() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruR_U", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruU_W() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruU_W", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_maruW() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruW", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_menu1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_menu1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_menu2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_menu2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_zenbun_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_zenbun_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_2_zenbun_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_zenbun_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_enterHint() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_enterHint", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_hint_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_hint_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_hint_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_hint_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_HitAndWayakuBase() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_HitAndWayakuBase", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_next_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_next_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_next_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_next_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_retren_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_retren_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_retren_gry() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_retren_gry", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_retren_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_retren_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_wayaku_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_wayaku_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_3_wayaku_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_3_wayaku_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_hintAndSeikai() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_hintAndSeikai", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_myforder_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_myforder_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_myforder_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_myforder_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_nextQ_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_nextQ_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_nextQ_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_nextQ_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_nexttry_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_nexttry_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_nexttry_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_nexttry_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_retry_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_retry_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_retry_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_retry_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_toIdeon_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_toIdeon_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_toIdeon_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_toIdeon_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_toSeiseki_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_toSeiseki_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_toSeiseki_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_toSeiseki_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_toSeiseki2_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_toSeiseki2_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_4_toSeiseki2_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_4_toSeiseki2_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruA_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruA_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruA_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruA_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruB_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruB_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruB_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruB_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruC_F_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruC_F_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruC_F_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruC_F_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruH_I_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruH_I_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruH_I_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruH_I_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruN_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruN_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruN_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruN_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruO_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruO_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruO_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruO_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruR_U_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruR_U_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruR_U_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruR_U_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruW_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruW_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_2maruW_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_2maruW_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_Cellbak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_Cellbak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_Cellbak_null() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_Cellbak_null", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_dousi_Title() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_dousi_Title", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_fukusi_Title() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_fukusi_Title", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruA_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruA_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruA_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruA_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruASovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruASovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruB_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruB_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruB_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruB_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruC_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruC_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruC_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruC_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruD_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruD_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruD_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruD_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruE_F_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruE_F_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruE_F_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruE_F_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruG_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruG_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruG_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruG_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruH_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruH_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruH_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruH_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruI_L_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruI_L_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruI_L_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruI_L_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruK_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruK_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruM_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruM_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruM_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruM_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruO_P_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruO_P_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruO_P_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruO_P_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruR_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruR_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruR_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruR_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruS_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruS_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruS_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruS_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruT_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruT_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruT_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruT_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruU_W_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruU_W_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_maruU_W_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_maruU_W_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_menu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_menu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_meter_enpty() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_meter_enpty", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_meter_Full() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_meter_Full", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_title_dousiIdeomA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_title_dousiIdeomA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property _9_5_title_fukusiIdeomA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_5_title_fukusiIdeomA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property _7_1_5_maru3_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_1_5_maru3_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_1_6_maru1_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_1_6_maru1_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_1_6_maru1_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_1_6_maru1_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_1_6_maru2_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_1_6_maru2_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_1_6_maru2_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_1_6_maru2_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_1_6_maru3_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_1_6_maru3_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_1_6_maru3_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_1_6_maru3_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_1_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_1_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_3_visualcoch_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_3_visualcoch_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_3_visualcoch_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_3_visualcoch_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_1_popupvideo_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_1_popupvideo_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_2_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_2_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_2_popupvideo_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_2_popupvideo_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_2_popupvideo_return_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_2_popupvideo_return_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_2_popupvideo_return_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_2_popupvideo_return_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_Popup_PlayButton_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_Popup_PlayButton_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_Popup_PlayButton_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_Popup_PlayButton_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_Popup_PlayButton_Play() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_Popup_PlayButton_Play", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_4_Popup_PlayButton_Play_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_4_Popup_PlayButton_Play_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _7_7_syousyo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_7_7_syousyo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_compretMark_Green() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_compretMark_Green", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_compretMark_Gry() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_compretMark_Gry", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_compretMark_Ore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_compretMark_Ore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_douide_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_douide_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_douide_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_douide_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_fukuide_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_fukuide_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_fukuide_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_fukuide_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_kaiwa_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_kaiwa_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_kaiwa_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_kaiwa_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_oto_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_oto_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_oto_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_oto_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_seiseki_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_seiseki_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8_1_seiseki_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8_1_seiseki_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruA_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruA_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruA_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruA_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruB_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruB_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruB_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruB_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruC_F_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruC_F_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruC_F_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruC_F_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruH_I_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruH_I_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruH_I_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruH_I_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruN_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruN_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruN_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruN_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruO_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruO_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruO_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruO_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruR_U_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruR_U_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruR_U_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruR_U_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruW_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruW_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_2maruW_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_2maruW_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_list_1_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_list_1_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_list_1_ent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_list_1_ent", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_list_1_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_list_1_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_list_2_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_list_2_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_list_2_ent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_list_2_ent", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_list_2_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_list_2_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruA_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruA_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruA_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruA_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruASovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruASovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruB_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruB_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruB_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruB_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruC_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruC_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruC_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruC_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruD_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruD_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruD_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruD_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruE_F_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruE_F_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruE_F_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruE_F_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruG_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruG_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruG_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruG_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruH_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruH_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruH_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruH_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruI_L_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruI_L_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruI_L_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruI_L_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruK_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruK_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruK_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruK_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruM_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruM_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruM_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruM_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruO_P_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruO_P_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruO_P_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruO_P_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruR_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruR_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruR_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruR_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruS_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruS_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruS_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruS_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruT_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruT_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruT_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruT_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruU_W_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruU_W_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_maruU_W_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_maruU_W_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_seiseki_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_seiseki_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_1_seiseki_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_1_seiseki_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_bubun_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_bubun_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_bubun_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_bubun_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_ChakBox_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_ChakBox_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_ChakBox_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_ChakBox_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_gaid_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_gaid_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_gaid_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_gaid_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_maruA() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruA", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_maruB() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruB", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_maruC() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruC", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_maruC_F() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruC_F", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9_2_maruD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_9_2_maruD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

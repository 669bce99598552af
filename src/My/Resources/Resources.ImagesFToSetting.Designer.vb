Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property F_5_ContDown9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_5_ContDown9", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property F_5_Green_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_5_Green_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property F_5_GreenHana() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_5_GreenHana", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property F_5_pink_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_5_pink_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property F_5_Pinkhana() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_5_Pinkhana", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property F_5_yello_o() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_5_yello_o", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property F_5_YelloHana() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_5_YelloHana", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property F_6_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F_6_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property footer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("footer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Gaid_Cancel_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gaid_Cancel_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Gaid_Cancel_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gaid_Cancel_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property gaid_chakbox_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gaid_chakbox_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Gaid_chakbox_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gaid_chakbox_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property gaid_start_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("gaid_start_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Gaid_start_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gaid_start_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property graduation_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("graduation_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property graduation_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("graduation_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property guide_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("guide_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property guide_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("guide_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property header() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("header", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property home_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("home_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property home_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("home_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_bar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_bar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_mark1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_mark1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_mark2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_mark2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_mark3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_mark3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_san() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_san", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_shuuryou_disable() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_shuuryou_disable", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_shuuryou_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_shuuryou_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property learnhistory_shuuryou_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("learnhistory_shuuryou_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property login() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("login", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnDelete_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnDelete_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnDelete_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnDelete_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu1_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu1_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu1_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu1_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu2_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu2_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu2_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu2_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu3_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu3_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu3_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu3_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu4_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu4_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu4_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu4_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu5_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu5_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu5_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu5_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu6_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu6_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_btnMenu6_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_btnMenu6_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_footer() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_footer", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_header() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_header", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_icon1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_icon1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_icon2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_icon2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_icon3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_icon3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_icon4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_icon4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_icon5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_icon5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_list() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_list", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_orderAnswerd1_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_orderAnswerd1_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_orderAnswerd1_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_orderAnswerd1_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_orderAnswerd2_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_orderAnswerd2_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_orderAnswerd2_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_orderAnswerd2_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_orderMenu_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_orderMenu_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_orderMenu_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_orderMenu_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_orderNo_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_orderNo_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property myfolder_orderNo_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("myfolder_orderNo_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Nijyu_Maru() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Nijyu_Maru", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Nijyu_Maru_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Nijyu_Maru_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Nijyu_maru_Long() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Nijyu_maru_Long", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property Nijyu_maru_Long_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Nijyu_maru_Long_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popup_guid_bak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_guid_bak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popup_guid_cancel_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_guid_cancel_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popup_guid_cancel_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_guid_cancel_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popup_guid_jikai_chk() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_guid_jikai_chk", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popup_guid_jikai_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_guid_jikai_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popup_guid_start_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_guid_start_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popup_guid_start_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_guid_start_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popup_videoBak() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popup_videoBak", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property PopupGuid_menu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PopupGuid_menu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popUser_bg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popUser_bg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popUser_btnCancel_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popUser_btnCancel_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popUser_btnCancel_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popUser_btnCancel_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popUser_btnReg_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popUser_btnReg_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property popUser_btnReg_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("popUser_btnReg_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property ScloolBar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScloolBar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property ScloolBar_base() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScloolBar_base", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property ScloolBar_base_gry() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScloolBar_base_gry", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property ScloolBar_DW_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScloolBar_DW_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property ScloolBar_DW_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScloolBar_DW_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property ScloolBar_UP_def() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScloolBar_UP_def", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property ScloolBar_UP_ovr() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ScloolBar_UP_ovr", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_bar_max() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_bar_max", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_bar_min() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_bar_min", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnCancel_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnCancel_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnCancel_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnCancel_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnLearnHistory_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnLearnHistory_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnLearnHistory_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnLearnHistory_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnMyFolder_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnMyFolder_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnMyFolder_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnMyFolder_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnRegister_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnRegister_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnRegister_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnRegister_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnSample_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnSample_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnSample_on() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnSample_on", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Bitmap に類似した型 (System.Drawing.Bitmap など) のローカライズされたリソースを検索します。
        '''</summary>
        Friend ReadOnly Property setting_btnUser_off() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("setting_btnUser_off", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace

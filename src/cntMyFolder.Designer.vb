<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cntMyFolder
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        gCurWMP = Nothing
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOrderAnswered = New jalremex.ucImageButton()
        Me.btnOrderNo = New jalremex.ucImageButton()
        Me.btnOrderMenu = New jalremex.ucImageButton()
        Me.btnPanel1 = New jalremex.ucImageButton()
        Me.btnPanel2 = New jalremex.ucImageButton()
        Me.btnMenu6 = New jalremex.ucImageButton()
        Me.btnMenu5 = New jalremex.ucImageButton()
        Me.btnMenu4 = New jalremex.ucImageButton()
        Me.btnMenu3 = New jalremex.ucImageButton()
        Me.btnMenu2 = New jalremex.ucImageButton()
        Me.btnMenu1 = New jalremex.ucImageButton()
        Me.btnDelete6 = New jalremex.ucImageButton()
        Me.btnVoice6 = New jalremex.ucImageButton()
        Me.btnDelete5 = New jalremex.ucImageButton()
        Me.btnVoice5 = New jalremex.ucImageButton()
        Me.btnDelete4 = New jalremex.ucImageButton()
        Me.btnVoice4 = New jalremex.ucImageButton()
        Me.btnDelete3 = New jalremex.ucImageButton()
        Me.btnVoice3 = New jalremex.ucImageButton()
        Me.btnDelete2 = New jalremex.ucImageButton()
        Me.btnVoice2 = New jalremex.ucImageButton()
        Me.btnDelete1 = New jalremex.ucImageButton()
        Me.btnVoice1 = New jalremex.ucImageButton()
        Me.SuspendLayout()
        '
        'btnOrderAnswered
        '
        Me.btnOrderAnswered.BackColor = System.Drawing.Color.Transparent
        Me.btnOrderAnswered.BackgroundImage = My.Resources.Resources.myfolder_orderAnswerd1_off
        Me.btnOrderAnswered.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnOrderAnswered.disableImage = Nothing
        Me.btnOrderAnswered.Location = New System.Drawing.Point(153, 97)
        Me.btnOrderAnswered.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOrderAnswered.mouseOverImage = My.Resources.Resources.myfolder_orderAnswerd1_on
        Me.btnOrderAnswered.Name = "btnOrderAnswered"
        Me.btnOrderAnswered.offImage = My.Resources.Resources.myfolder_orderAnswerd1_off
        Me.btnOrderAnswered.onImage = Nothing
        Me.btnOrderAnswered.Size = New System.Drawing.Size(39, 15)
        Me.btnOrderAnswered.TabIndex = 22
        '
        'btnOrderNo
        '
        Me.btnOrderNo.BackColor = System.Drawing.Color.Transparent
        Me.btnOrderNo.BackgroundImage = My.Resources.Resources.myfolder_orderNo_off
        Me.btnOrderNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnOrderNo.disableImage = Nothing
        Me.btnOrderNo.Location = New System.Drawing.Point(109, 97)
        Me.btnOrderNo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOrderNo.mouseOverImage = My.Resources.Resources.myfolder_orderNo_on
        Me.btnOrderNo.Name = "btnOrderNo"
        Me.btnOrderNo.offImage = My.Resources.Resources.myfolder_orderNo_off
        Me.btnOrderNo.onImage = Nothing
        Me.btnOrderNo.Size = New System.Drawing.Size(39, 15)
        Me.btnOrderNo.TabIndex = 21
        '
        'btnOrderMenu
        '
        Me.btnOrderMenu.BackColor = System.Drawing.Color.Transparent
        Me.btnOrderMenu.BackgroundImage = My.Resources.Resources.myfolder_orderMenu_off
        Me.btnOrderMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnOrderMenu.disableImage = Nothing
        Me.btnOrderMenu.Location = New System.Drawing.Point(65, 97)
        Me.btnOrderMenu.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOrderMenu.mouseOverImage = My.Resources.Resources.myfolder_orderMenu_on
        Me.btnOrderMenu.Name = "btnOrderMenu"
        Me.btnOrderMenu.offImage = My.Resources.Resources.myfolder_orderMenu_off
        Me.btnOrderMenu.onImage = Nothing
        Me.btnOrderMenu.Size = New System.Drawing.Size(39, 15)
        Me.btnOrderMenu.TabIndex = 20
        '
        'btnPanel1
        '
        Me.btnPanel1.BackColor = System.Drawing.SystemColors.Control
        Me.btnPanel1.BackgroundImage = My.Resources.Resources.myfolder_header
        Me.btnPanel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnPanel1.disableImage = Nothing
        Me.btnPanel1.Location = New System.Drawing.Point(60, 77)
        Me.btnPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPanel1.mouseOverImage = Nothing
        Me.btnPanel1.Name = "btnPanel1"
        Me.btnPanel1.offImage = My.Resources.Resources.myfolder_header
        Me.btnPanel1.onImage = Nothing
        Me.btnPanel1.Size = New System.Drawing.Size(680, 39)
        Me.btnPanel1.TabIndex = 0
        '
        'btnPanel2
        '
        Me.btnPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.btnPanel2.BackgroundImage = My.Resources.Resources.myfolder_footer
        Me.btnPanel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnPanel2.disableImage = Nothing
        Me.btnPanel2.Location = New System.Drawing.Point(60, 385)
        Me.btnPanel2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnPanel2.mouseOverImage = Nothing
        Me.btnPanel2.Name = "btnPanel2"
        Me.btnPanel2.offImage = My.Resources.Resources.myfolder_footer
        Me.btnPanel2.onImage = Nothing
        Me.btnPanel2.Size = New System.Drawing.Size(680, 52)
        Me.btnPanel2.TabIndex = 1
        '
        'btnMenu6
        '
        Me.btnMenu6.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu6.BackgroundImage = My.Resources.Resources.myfolder_btnMenu6_off
        Me.btnMenu6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMenu6.disableImage = Nothing
        Me.btnMenu6.Location = New System.Drawing.Point(624, 470)
        Me.btnMenu6.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMenu6.mouseOverImage = My.Resources.Resources.myfolder_btnMenu6_on
        Me.btnMenu6.Name = "btnMenu6"
        Me.btnMenu6.offImage = My.Resources.Resources.myfolder_btnMenu6_off
        Me.btnMenu6.onImage = Nothing
        Me.btnMenu6.Size = New System.Drawing.Size(105, 32)
        Me.btnMenu6.TabIndex = 19
        '
        'btnMenu5
        '
        Me.btnMenu5.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu5.BackgroundImage = My.Resources.Resources.myfolder_btnMenu5_off
        Me.btnMenu5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMenu5.disableImage = Nothing
        Me.btnMenu5.Location = New System.Drawing.Point(514, 470)
        Me.btnMenu5.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMenu5.mouseOverImage = My.Resources.Resources.myfolder_btnMenu5_on
        Me.btnMenu5.Name = "btnMenu5"
        Me.btnMenu5.offImage = My.Resources.Resources.myfolder_btnMenu5_off
        Me.btnMenu5.onImage = Nothing
        Me.btnMenu5.Size = New System.Drawing.Size(105, 32)
        Me.btnMenu5.TabIndex = 18
        '
        'btnMenu4
        '
        Me.btnMenu4.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu4.BackgroundImage = My.Resources.Resources.myfolder_btnMenu4_off
        Me.btnMenu4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMenu4.disableImage = Nothing
        Me.btnMenu4.Location = New System.Drawing.Point(403, 470)
        Me.btnMenu4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMenu4.mouseOverImage = My.Resources.Resources.myfolder_btnMenu4_on
        Me.btnMenu4.Name = "btnMenu4"
        Me.btnMenu4.offImage = My.Resources.Resources.myfolder_btnMenu4_off
        Me.btnMenu4.onImage = Nothing
        Me.btnMenu4.Size = New System.Drawing.Size(105, 32)
        Me.btnMenu4.TabIndex = 17
        '
        'btnMenu3
        '
        Me.btnMenu3.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu3.BackgroundImage = My.Resources.Resources.myfolder_btnMenu3_off
        Me.btnMenu3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMenu3.disableImage = Nothing
        Me.btnMenu3.Location = New System.Drawing.Point(292, 470)
        Me.btnMenu3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMenu3.mouseOverImage = My.Resources.Resources.myfolder_btnMenu3_on
        Me.btnMenu3.Name = "btnMenu3"
        Me.btnMenu3.offImage = My.Resources.Resources.myfolder_btnMenu3_off
        Me.btnMenu3.onImage = Nothing
        Me.btnMenu3.Size = New System.Drawing.Size(105, 32)
        Me.btnMenu3.TabIndex = 16
        '
        'btnMenu2
        '
        Me.btnMenu2.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu2.BackgroundImage = My.Resources.Resources.myfolder_btnMenu2_off
        Me.btnMenu2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMenu2.disableImage = Nothing
        Me.btnMenu2.Location = New System.Drawing.Point(181, 470)
        Me.btnMenu2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMenu2.mouseOverImage = My.Resources.Resources.myfolder_btnMenu2_on
        Me.btnMenu2.Name = "btnMenu2"
        Me.btnMenu2.offImage = My.Resources.Resources.myfolder_btnMenu2_off
        Me.btnMenu2.onImage = Nothing
        Me.btnMenu2.Size = New System.Drawing.Size(105, 32)
        Me.btnMenu2.TabIndex = 15
        '
        'btnMenu1
        '
        Me.btnMenu1.BackColor = System.Drawing.Color.Transparent
        Me.btnMenu1.BackgroundImage = My.Resources.Resources.myfolder_btnMenu1_off
        Me.btnMenu1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMenu1.disableImage = Nothing
        Me.btnMenu1.Location = New System.Drawing.Point(68, 470)
        Me.btnMenu1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMenu1.mouseOverImage = My.Resources.Resources.myfolder_btnMenu1_on
        Me.btnMenu1.Name = "btnMenu1"
        Me.btnMenu1.offImage = My.Resources.Resources.myfolder_btnMenu1_off
        Me.btnMenu1.onImage = Nothing
        Me.btnMenu1.Size = New System.Drawing.Size(105, 32)
        Me.btnMenu1.TabIndex = 14
        '
        'btnDelete6
        '
        Me.btnDelete6.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete6.BackgroundImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete6.disableImage = Nothing
        Me.btnDelete6.Location = New System.Drawing.Point(686, 398)
        Me.btnDelete6.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete6.mouseOverImage = My.Resources.Resources.myfolder_btnDelete_on
        Me.btnDelete6.Name = "btnDelete6"
        Me.btnDelete6.offImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete6.onImage = Nothing
        Me.btnDelete6.Size = New System.Drawing.Size(31, 31)
        Me.btnDelete6.TabIndex = 13
        '
        'btnVoice6
        '
        Me.btnVoice6.BackColor = System.Drawing.Color.Transparent
        Me.btnVoice6.BackgroundImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnVoice6.disableImage = Nothing
        Me.btnVoice6.Location = New System.Drawing.Point(655, 398)
        Me.btnVoice6.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVoice6.mouseOverImage = My.Resources.Resources._3_5_voiceIcon_ovr
        Me.btnVoice6.Name = "btnVoice6"
        Me.btnVoice6.offImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice6.onImage = Nothing
        Me.btnVoice6.Size = New System.Drawing.Size(31, 31)
        Me.btnVoice6.TabIndex = 12
        '
        'btnDelete5
        '
        Me.btnDelete5.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete5.BackgroundImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete5.disableImage = Nothing
        Me.btnDelete5.Location = New System.Drawing.Point(686, 344)
        Me.btnDelete5.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete5.mouseOverImage = My.Resources.Resources.myfolder_btnDelete_on
        Me.btnDelete5.Name = "btnDelete5"
        Me.btnDelete5.offImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete5.onImage = Nothing
        Me.btnDelete5.Size = New System.Drawing.Size(31, 31)
        Me.btnDelete5.TabIndex = 11
        '
        'btnVoice5
        '
        Me.btnVoice5.BackColor = System.Drawing.Color.Transparent
        Me.btnVoice5.BackgroundImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnVoice5.disableImage = Nothing
        Me.btnVoice5.Location = New System.Drawing.Point(655, 344)
        Me.btnVoice5.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVoice5.mouseOverImage = My.Resources.Resources._3_5_voiceIcon_ovr
        Me.btnVoice5.Name = "btnVoice5"
        Me.btnVoice5.offImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice5.onImage = Nothing
        Me.btnVoice5.Size = New System.Drawing.Size(31, 31)
        Me.btnVoice5.TabIndex = 10
        '
        'btnDelete4
        '
        Me.btnDelete4.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete4.BackgroundImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete4.disableImage = Nothing
        Me.btnDelete4.Location = New System.Drawing.Point(686, 289)
        Me.btnDelete4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete4.mouseOverImage = My.Resources.Resources.myfolder_btnDelete_on
        Me.btnDelete4.Name = "btnDelete4"
        Me.btnDelete4.offImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete4.onImage = Nothing
        Me.btnDelete4.Size = New System.Drawing.Size(31, 31)
        Me.btnDelete4.TabIndex = 9
        '
        'btnVoice4
        '
        Me.btnVoice4.BackColor = System.Drawing.Color.Transparent
        Me.btnVoice4.BackgroundImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnVoice4.disableImage = Nothing
        Me.btnVoice4.Location = New System.Drawing.Point(655, 289)
        Me.btnVoice4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVoice4.mouseOverImage = My.Resources.Resources._3_5_voiceIcon_ovr
        Me.btnVoice4.Name = "btnVoice4"
        Me.btnVoice4.offImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice4.onImage = Nothing
        Me.btnVoice4.Size = New System.Drawing.Size(31, 31)
        Me.btnVoice4.TabIndex = 8
        '
        'btnDelete3
        '
        Me.btnDelete3.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete3.BackgroundImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete3.disableImage = Nothing
        Me.btnDelete3.Location = New System.Drawing.Point(686, 235)
        Me.btnDelete3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete3.mouseOverImage = My.Resources.Resources.myfolder_btnDelete_on
        Me.btnDelete3.Name = "btnDelete3"
        Me.btnDelete3.offImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete3.onImage = Nothing
        Me.btnDelete3.Size = New System.Drawing.Size(31, 31)
        Me.btnDelete3.TabIndex = 7
        '
        'btnVoice3
        '
        Me.btnVoice3.BackColor = System.Drawing.Color.Transparent
        Me.btnVoice3.BackgroundImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnVoice3.disableImage = Nothing
        Me.btnVoice3.Location = New System.Drawing.Point(655, 235)
        Me.btnVoice3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVoice3.mouseOverImage = My.Resources.Resources._3_5_voiceIcon_ovr
        Me.btnVoice3.Name = "btnVoice3"
        Me.btnVoice3.offImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice3.onImage = Nothing
        Me.btnVoice3.Size = New System.Drawing.Size(31, 31)
        Me.btnVoice3.TabIndex = 6
        '
        'btnDelete2
        '
        Me.btnDelete2.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete2.BackgroundImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete2.disableImage = Nothing
        Me.btnDelete2.Location = New System.Drawing.Point(686, 181)
        Me.btnDelete2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete2.mouseOverImage = My.Resources.Resources.myfolder_btnDelete_on
        Me.btnDelete2.Name = "btnDelete2"
        Me.btnDelete2.offImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete2.onImage = Nothing
        Me.btnDelete2.Size = New System.Drawing.Size(31, 31)
        Me.btnDelete2.TabIndex = 5
        '
        'btnVoice2
        '
        Me.btnVoice2.BackColor = System.Drawing.Color.Transparent
        Me.btnVoice2.BackgroundImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnVoice2.disableImage = Nothing
        Me.btnVoice2.Location = New System.Drawing.Point(655, 181)
        Me.btnVoice2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVoice2.mouseOverImage = My.Resources.Resources._3_5_voiceIcon_ovr
        Me.btnVoice2.Name = "btnVoice2"
        Me.btnVoice2.offImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice2.onImage = Nothing
        Me.btnVoice2.Size = New System.Drawing.Size(31, 31)
        Me.btnVoice2.TabIndex = 4
        '
        'btnDelete1
        '
        Me.btnDelete1.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete1.BackgroundImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete1.disableImage = Nothing
        Me.btnDelete1.Location = New System.Drawing.Point(686, 127)
        Me.btnDelete1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete1.mouseOverImage = My.Resources.Resources.myfolder_btnDelete_on
        Me.btnDelete1.Name = "btnDelete1"
        Me.btnDelete1.offImage = My.Resources.Resources.myfolder_btnDelete_off
        Me.btnDelete1.onImage = Nothing
        Me.btnDelete1.Size = New System.Drawing.Size(31, 31)
        Me.btnDelete1.TabIndex = 3
        '
        'btnVoice1
        '
        Me.btnVoice1.BackColor = System.Drawing.Color.Transparent
        Me.btnVoice1.BackgroundImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnVoice1.disableImage = Nothing
        Me.btnVoice1.Location = New System.Drawing.Point(655, 127)
        Me.btnVoice1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVoice1.mouseOverImage = My.Resources.Resources._3_5_voiceIcon_ovr
        Me.btnVoice1.Name = "btnVoice1"
        Me.btnVoice1.offImage = My.Resources.Resources._3_5_voiceIcon_def
        Me.btnVoice1.onImage = Nothing
        Me.btnVoice1.Size = New System.Drawing.Size(31, 31)
        Me.btnVoice1.TabIndex = 2
        '
        'cntMyFolder
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.myfolder
        Me.Controls.Add(Me.btnOrderAnswered)
        Me.Controls.Add(Me.btnOrderNo)
        Me.Controls.Add(Me.btnOrderMenu)
        Me.Controls.Add(Me.btnPanel1)
        Me.Controls.Add(Me.btnPanel2)
        Me.Controls.Add(Me.btnMenu6)
        Me.Controls.Add(Me.btnMenu5)
        Me.Controls.Add(Me.btnMenu4)
        Me.Controls.Add(Me.btnMenu3)
        Me.Controls.Add(Me.btnMenu2)
        Me.Controls.Add(Me.btnMenu1)
        Me.Controls.Add(Me.btnDelete6)
        Me.Controls.Add(Me.btnVoice6)
        Me.Controls.Add(Me.btnDelete5)
        Me.Controls.Add(Me.btnVoice5)
        Me.Controls.Add(Me.btnDelete4)
        Me.Controls.Add(Me.btnVoice4)
        Me.Controls.Add(Me.btnDelete3)
        Me.Controls.Add(Me.btnVoice3)
        Me.Controls.Add(Me.btnDelete2)
        Me.Controls.Add(Me.btnVoice2)
        Me.Controls.Add(Me.btnDelete1)
        Me.Controls.Add(Me.btnVoice1)
        Me.Name = "cntMyFolder"
        Me.Size = New System.Drawing.Size(800, 521)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnPanel1 As jalremex.ucImageButton
    Friend WithEvents btnPanel2 As jalremex.ucImageButton
    Friend WithEvents btnVoice1 As jalremex.ucImageButton
    Friend WithEvents btnDelete1 As jalremex.ucImageButton
    Friend WithEvents btnDelete2 As jalremex.ucImageButton
    Friend WithEvents btnVoice2 As jalremex.ucImageButton
    Friend WithEvents btnDelete3 As jalremex.ucImageButton
    Friend WithEvents btnVoice3 As jalremex.ucImageButton
    Friend WithEvents btnDelete4 As jalremex.ucImageButton
    Friend WithEvents btnVoice4 As jalremex.ucImageButton
    Friend WithEvents btnDelete5 As jalremex.ucImageButton
    Friend WithEvents btnVoice5 As jalremex.ucImageButton
    Friend WithEvents btnDelete6 As jalremex.ucImageButton
    Friend WithEvents btnVoice6 As jalremex.ucImageButton
    Friend WithEvents btnMenu1 As jalremex.ucImageButton
    Friend WithEvents btnMenu2 As jalremex.ucImageButton
    Friend WithEvents btnMenu3 As jalremex.ucImageButton
    Friend WithEvents btnMenu4 As jalremex.ucImageButton
    Friend WithEvents btnMenu5 As jalremex.ucImageButton
    Friend WithEvents btnMenu6 As jalremex.ucImageButton
    Friend WithEvents btnOrderMenu As jalremex.ucImageButton
    Friend WithEvents btnOrderNo As jalremex.ucImageButton
    Friend WithEvents btnOrderAnswered As jalremex.ucImageButton

End Class

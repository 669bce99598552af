<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUser
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStYear = New System.Windows.Forms.Label()
        Me.lblStMonth = New System.Windows.Forms.Label()
        Me.lblStDay = New System.Windows.Forms.Label()
        Me.cbEdYear = New System.Windows.Forms.ComboBox()
        Me.cbEdMonth = New System.Windows.Forms.ComboBox()
        Me.cbEdDay = New System.Windows.Forms.ComboBox()
        Me.tbNickName = New System.Windows.Forms.TextBox()
        Me.cbAddress = New System.Windows.Forms.ComboBox()
        Me.tbAge = New System.Windows.Forms.TextBox()
        Me.tbUser = New System.Windows.Forms.TextBox()
        Me.btnCancel = New jalremex.ucImageButton()
        Me.btnOk = New jalremex.ucImageButton()
        Me.SuspendLayout
        '
        'lblStYear
        '
        Me.lblStYear.BackColor = System.Drawing.Color.Transparent
        Me.lblStYear.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lblStYear.Location = New System.Drawing.Point(98, 87)
        Me.lblStYear.Name = "lblStYear"
        Me.lblStYear.Size = New System.Drawing.Size(60, 16)
        Me.lblStYear.TabIndex = 1
        Me.lblStYear.Text = "2010"
        Me.lblStYear.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStMonth
        '
        Me.lblStMonth.BackColor = System.Drawing.Color.Transparent
        Me.lblStMonth.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lblStMonth.Location = New System.Drawing.Point(178, 87)
        Me.lblStMonth.Name = "lblStMonth"
        Me.lblStMonth.Size = New System.Drawing.Size(40, 16)
        Me.lblStMonth.TabIndex = 2
        Me.lblStMonth.Text = "6"
        Me.lblStMonth.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblStDay
        '
        Me.lblStDay.BackColor = System.Drawing.Color.Transparent
        Me.lblStDay.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.lblStDay.Location = New System.Drawing.Point(242, 87)
        Me.lblStDay.Name = "lblStDay"
        Me.lblStDay.Size = New System.Drawing.Size(40, 16)
        Me.lblStDay.TabIndex = 3
        Me.lblStDay.Text = "17"
        Me.lblStDay.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbEdYear
        '
        Me.cbEdYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEdYear.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cbEdYear.FormattingEnabled = true
        Me.cbEdYear.Location = New System.Drawing.Point(88, 111)
        Me.cbEdYear.Name = "cbEdYear"
        Me.cbEdYear.Size = New System.Drawing.Size(64, 24)
        Me.cbEdYear.TabIndex = 4
        '
        'cbEdMonth
        '
        Me.cbEdMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEdMonth.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cbEdMonth.FormattingEnabled = true
        Me.cbEdMonth.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cbEdMonth.Location = New System.Drawing.Point(172, 111)
        Me.cbEdMonth.Name = "cbEdMonth"
        Me.cbEdMonth.Size = New System.Drawing.Size(44, 24)
        Me.cbEdMonth.TabIndex = 5
        '
        'cbEdDay
        '
        Me.cbEdDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbEdDay.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cbEdDay.FormattingEnabled = true
        Me.cbEdDay.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cbEdDay.Location = New System.Drawing.Point(236, 111)
        Me.cbEdDay.Name = "cbEdDay"
        Me.cbEdDay.Size = New System.Drawing.Size(44, 24)
        Me.cbEdDay.TabIndex = 6
        '
        'tbNickName
        '
        Me.tbNickName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbNickName.Location = New System.Drawing.Point(167, 196)
        Me.tbNickName.MaxLength = 12
        Me.tbNickName.Name = "tbNickName"
        Me.tbNickName.Size = New System.Drawing.Size(200, 23)
        Me.tbNickName.TabIndex = 7
        '
        'cbAddress
        '
        Me.cbAddress.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAddress.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.cbAddress.FormattingEnabled = true
        Me.cbAddress.Items.AddRange(New Object() {"北海道", "青森県", "岩手県", "宮城県", "秋田県", "山形県", "福島県", "茨城県", "栃木県", "群馬県", "埼玉県", "千葉県", "東京都", "神奈川県", "新潟県", "富山県", "石川県", "福井県", "山梨県", "長野県", "岐阜県", "静岡県", "愛知県", "三重県", "滋賀県", "京都府", "大阪府", "兵庫県", "奈良県", "和歌山県", "鳥取県", "島根県", "岡山県", "広島県", "山口県", "徳島県", "香川県", "愛媛県", "高知県", "福岡県", "佐賀県", "長崎県", "熊本県", "大分県", "宮崎県", "鹿児島県", "沖縄県"})
        Me.cbAddress.Location = New System.Drawing.Point(108, 228)
        Me.cbAddress.Name = "cbAddress"
        Me.cbAddress.Size = New System.Drawing.Size(100, 24)
        Me.cbAddress.TabIndex = 8
        '
        'tbAge
        '
        Me.tbAge.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbAge.Location = New System.Drawing.Point(280, 229)
        Me.tbAge.MaxLength = 3
        Me.tbAge.Name = "tbAge"
        Me.tbAge.Size = New System.Drawing.Size(32, 23)
        Me.tbAge.TabIndex = 9
        '
        'tbUser
        '
        Me.tbUser.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
        Me.tbUser.Location = New System.Drawing.Point(92, 48)
        Me.tbUser.MaxLength = 12
        Me.tbUser.Name = "tbUser"
        Me.tbUser.Size = New System.Drawing.Size(200, 23)
        Me.tbUser.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.BackgroundImage = My.Resources.Resources.popUser_btnCancel_off
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCancel.disableImage = Nothing
        Me.btnCancel.Location = New System.Drawing.Point(232, 272)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCancel.mouseOverImage = My.Resources.Resources.popUser_btnCancel_on
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.offImage = My.Resources.Resources.popUser_btnCancel_off
        Me.btnCancel.onImage = Nothing
        Me.btnCancel.Size = New System.Drawing.Size(91, 40)
        Me.btnCancel.TabIndex = 11
        '
        'btnOk
        '
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.BackgroundImage = My.Resources.Resources.popUser_btnReg_off
        Me.btnOk.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnOk.disableImage = Nothing
        Me.btnOk.Location = New System.Drawing.Point(65, 272)
        Me.btnOk.Margin = New System.Windows.Forms.Padding(0)
        Me.btnOk.mouseOverImage = My.Resources.Resources.popUser_btnReg_on
        Me.btnOk.Name = "btnOk"
        Me.btnOk.offImage = My.Resources.Resources.popUser_btnReg_off
        Me.btnOk.onImage = Nothing
        Me.btnOk.Size = New System.Drawing.Size(160, 40)
        Me.btnOk.TabIndex = 10
        '
        'frmUser
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.popUser_bg
        Me.ClientSize = New System.Drawing.Size(412, 352)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.tbUser)
        Me.Controls.Add(Me.tbAge)
        Me.Controls.Add(Me.cbAddress)
        Me.Controls.Add(Me.tbNickName)
        Me.Controls.Add(Me.cbEdDay)
        Me.Controls.Add(Me.cbEdMonth)
        Me.Controls.Add(Me.cbEdYear)
        Me.Controls.Add(Me.lblStDay)
        Me.Controls.Add(Me.lblStMonth)
        Me.Controls.Add(Me.lblStYear)
        Me.Controls.Add(Me.btnOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmUser"
        Me.Text = "frmUser"
        Me.TransparencyKey = System.Drawing.Color.Black
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents btnOk As jalremex.ucImageButton
    Friend WithEvents lblStYear As System.Windows.Forms.Label
    Friend WithEvents lblStMonth As System.Windows.Forms.Label
    Friend WithEvents lblStDay As System.Windows.Forms.Label
    Friend WithEvents cbEdYear As System.Windows.Forms.ComboBox
    Friend WithEvents cbEdMonth As System.Windows.Forms.ComboBox
    Friend WithEvents cbEdDay As System.Windows.Forms.ComboBox
    Friend WithEvents tbNickName As System.Windows.Forms.TextBox
    Friend WithEvents cbAddress As System.Windows.Forms.ComboBox
    Friend WithEvents tbAge As System.Windows.Forms.TextBox
    Friend WithEvents tbUser As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As jalremex.ucImageButton
End Class

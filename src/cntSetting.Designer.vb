<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cntSetting
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnMyFolder = New jalremex.ucImageButton
        Me.btnLearnHistory = New jalremex.ucImageButton
        Me.btnSample = New jalremex.ucImageButton
        Me.btnUser = New jalremex.ucImageButton
        Me.btnLogout = New jalremex.ucImageButton
        Me.SuspendLayout()
        '
        'btnMyFolder
        '
        Me.btnMyFolder.BackColor = System.Drawing.Color.Transparent
        Me.btnMyFolder.BackgroundImage = My.Resources.Resources.setting_btnMyFolder_off
        Me.btnMyFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMyFolder.disableImage = Nothing
        Me.btnMyFolder.Location = New System.Drawing.Point(426, 370)
        Me.btnMyFolder.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMyFolder.mouseOverImage = My.Resources.Resources.setting_btnMyFolder_on
        Me.btnMyFolder.Name = "btnMyFolder"
        Me.btnMyFolder.offImage = My.Resources.Resources.setting_btnMyFolder_off
        Me.btnMyFolder.onImage = Nothing
        Me.btnMyFolder.Size = New System.Drawing.Size(120, 28)
        Me.btnMyFolder.TabIndex = 5
        '
        'btnLearnHistory
        '
        Me.btnLearnHistory.BackColor = System.Drawing.Color.Transparent
        Me.btnLearnHistory.BackgroundImage = My.Resources.Resources.setting_btnLearnHistory_off
        Me.btnLearnHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLearnHistory.disableImage = Nothing
        Me.btnLearnHistory.Location = New System.Drawing.Point(258, 371)
        Me.btnLearnHistory.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLearnHistory.mouseOverImage = My.Resources.Resources.setting_btnLearnHistory_on
        Me.btnLearnHistory.Name = "btnLearnHistory"
        Me.btnLearnHistory.offImage = My.Resources.Resources.setting_btnLearnHistory_off
        Me.btnLearnHistory.onImage = Nothing
        Me.btnLearnHistory.Size = New System.Drawing.Size(120, 28)
        Me.btnLearnHistory.TabIndex = 4
        '
        'btnSample
        '
        Me.btnSample.BackColor = System.Drawing.Color.Transparent
        Me.btnSample.BackgroundImage = My.Resources.Resources.setting_btnSample_off
        Me.btnSample.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSample.disableImage = Nothing
        Me.btnSample.Location = New System.Drawing.Point(474, 271)
        Me.btnSample.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSample.mouseOverImage = My.Resources.Resources.setting_btnSample_on
        Me.btnSample.Name = "btnSample"
        Me.btnSample.offImage = My.Resources.Resources.setting_btnSample_off
        Me.btnSample.onImage = Nothing
        Me.btnSample.Size = New System.Drawing.Size(56, 21)
        Me.btnSample.TabIndex = 1
        '
        'btnUser
        '
        Me.btnUser.BackColor = System.Drawing.Color.Transparent
        Me.btnUser.BackgroundImage = My.Resources.Resources.setting_btnUser_off
        Me.btnUser.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnUser.disableImage = Nothing
        Me.btnUser.Location = New System.Drawing.Point(320, 172)
        Me.btnUser.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUser.mouseOverImage = My.Resources.Resources.setting_btnUser_on
        Me.btnUser.Name = "btnUser"
        Me.btnUser.offImage = My.Resources.Resources.setting_btnUser_off
        Me.btnUser.onImage = Nothing
        Me.btnUser.Size = New System.Drawing.Size(160, 40)
        Me.btnUser.TabIndex = 0
        '
        'btnLogout
        '
        Me.btnLogout.BackColor = System.Drawing.Color.Transparent
        Me.btnLogout.BackgroundImage = My.Resources.Resources.setting_switch_off
        Me.btnLogout.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLogout.disableImage = Nothing
        Me.btnLogout.Location = New System.Drawing.Point(440, 449)
        Me.btnLogout.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLogout.mouseOverImage = My.Resources.Resources.setting_switch_on
        Me.btnLogout.Name = "btnLogout"
        Me.btnLogout.offImage = My.Resources.Resources.setting_switch_off
        Me.btnLogout.onImage = Nothing
        Me.btnLogout.Size = New System.Drawing.Size(158, 30)
        Me.btnLogout.TabIndex = 6
        '
        'cntSetting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.setting
        Me.Controls.Add(Me.btnLogout)
        Me.Controls.Add(Me.btnMyFolder)
        Me.Controls.Add(Me.btnLearnHistory)
        Me.Controls.Add(Me.btnSample)
        Me.Controls.Add(Me.btnUser)
        Me.Name = "cntSetting"
        Me.Size = New System.Drawing.Size(800, 521)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnUser As jalremex.ucImageButton
    Friend WithEvents btnSample As jalremex.ucImageButton
    Friend WithEvents btnLearnHistory As jalremex.ucImageButton
    Friend WithEvents btnMyFolder As jalremex.ucImageButton
    Friend WithEvents btnLogout As jalremex.ucImageButton

End Class

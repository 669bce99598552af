<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class scrContentsBase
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
        Me.plContents = New System.Windows.Forms.Panel
        Me.plFooter = New jalremex.PanelEx
        Me.btnGraduation = New jalremex.ucImageButton
        Me.btnVolume = New jalremex.ucImageButton
        Me.btnHome = New jalremex.ucImageButton
        Me.btnGuide = New jalremex.ucImageButton
        Me.btnMyFolder = New jalremex.ucImageButton
        Me.btnSetting = New jalremex.ucImageButton
        Me.btnLearnHistory = New jalremex.ucImageButton
        Me.btnCalendar = New jalremex.ucImageButton
        Me.plHeader = New jalremex.PanelEx
        Me.pbDesc = New System.Windows.Forms.PictureBox
        Me.plFooter.SuspendLayout()
        Me.plHeader.SuspendLayout()
        CType(Me.pbDesc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'plContents
        '
        Me.plContents.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.plContents.Location = New System.Drawing.Point(0, 38)
        Me.plContents.Margin = New System.Windows.Forms.Padding(0)
        Me.plContents.Name = "plContents"
        Me.plContents.Size = New System.Drawing.Size(800, 521)
        Me.plContents.TabIndex = 0
        '
        'plFooter
        '
        Me.plFooter.BackgroundImage = My.Resources.Resources.footer
        Me.plFooter.Controls.Add(Me.btnGraduation)
        Me.plFooter.Controls.Add(Me.btnVolume)
        Me.plFooter.Controls.Add(Me.btnHome)
        Me.plFooter.Controls.Add(Me.btnGuide)
        Me.plFooter.Controls.Add(Me.btnMyFolder)
        Me.plFooter.Controls.Add(Me.btnSetting)
        Me.plFooter.Controls.Add(Me.btnLearnHistory)
        Me.plFooter.Controls.Add(Me.btnCalendar)
        Me.plFooter.Location = New System.Drawing.Point(0, 559)
        Me.plFooter.Name = "plFooter"
        Me.plFooter.Size = New System.Drawing.Size(800, 41)
        Me.plFooter.TabIndex = 6
        '
        'btnGraduation
        '
        Me.btnGraduation.BackColor = System.Drawing.Color.Transparent
        Me.btnGraduation.BackgroundImage = My.Resources.Resources.graduation_off
        Me.btnGraduation.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnGraduation.disableImage = Nothing
        Me.btnGraduation.Location = New System.Drawing.Point(382, 6)
        Me.btnGraduation.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGraduation.mouseOverImage = My.Resources.Resources.graduation_on
        Me.btnGraduation.Name = "btnGraduation"
        Me.btnGraduation.offImage = My.Resources.Resources.graduation_off
        Me.btnGraduation.onImage = Nothing
        Me.btnGraduation.Size = New System.Drawing.Size(110, 30)
        Me.btnGraduation.TabIndex = 11
        '
        'btnVolume
        '
        Me.btnVolume.BackColor = System.Drawing.Color.Transparent
        Me.btnVolume.BackgroundImage = My.Resources.Resources.volume_off
        Me.btnVolume.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnVolume.disableImage = Nothing
        Me.btnVolume.Location = New System.Drawing.Point(720, 6)
        Me.btnVolume.Margin = New System.Windows.Forms.Padding(0)
        Me.btnVolume.mouseOverImage = My.Resources.Resources.volume_on
        Me.btnVolume.Name = "btnVolume"
        Me.btnVolume.offImage = My.Resources.Resources.volume_off
        Me.btnVolume.onImage = Nothing
        Me.btnVolume.Size = New System.Drawing.Size(70, 30)
        Me.btnVolume.TabIndex = 10
        '
        'btnHome
        '
        Me.btnHome.BackColor = System.Drawing.Color.Transparent
        Me.btnHome.BackgroundImage = My.Resources.Resources.home_on
        Me.btnHome.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnHome.disableImage = Nothing
        Me.btnHome.Location = New System.Drawing.Point(2, 1)
        Me.btnHome.Margin = New System.Windows.Forms.Padding(0)
        Me.btnHome.mouseOverImage = My.Resources.Resources.home_off
        Me.btnHome.Name = "btnHome"
        Me.btnHome.offImage = My.Resources.Resources.home_on
        Me.btnHome.onImage = Nothing
        Me.btnHome.Size = New System.Drawing.Size(40, 40)
        Me.btnHome.TabIndex = 4
        '
        'btnGuide
        '
        Me.btnGuide.BackColor = System.Drawing.Color.Transparent
        Me.btnGuide.BackgroundImage = My.Resources.Resources.guide_off
        Me.btnGuide.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnGuide.disableImage = Nothing
        Me.btnGuide.Location = New System.Drawing.Point(648, 6)
        Me.btnGuide.Margin = New System.Windows.Forms.Padding(0)
        Me.btnGuide.mouseOverImage = My.Resources.Resources.guide_on
        Me.btnGuide.Name = "btnGuide"
        Me.btnGuide.offImage = My.Resources.Resources.guide_off
        Me.btnGuide.onImage = Nothing
        Me.btnGuide.Size = New System.Drawing.Size(70, 30)
        Me.btnGuide.TabIndex = 9
        Me.btnGuide.Visible = False
        '
        'btnMyFolder
        '
        Me.btnMyFolder.BackColor = System.Drawing.Color.Transparent
        Me.btnMyFolder.BackgroundImage = My.Resources.Resources.myfolder_off
        Me.btnMyFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMyFolder.disableImage = Nothing
        Me.btnMyFolder.Location = New System.Drawing.Point(46, 6)
        Me.btnMyFolder.Margin = New System.Windows.Forms.Padding(0)
        Me.btnMyFolder.mouseOverImage = My.Resources.Resources.myfolder_on
        Me.btnMyFolder.Name = "btnMyFolder"
        Me.btnMyFolder.offImage = My.Resources.Resources.myfolder_off
        Me.btnMyFolder.onImage = Nothing
        Me.btnMyFolder.Size = New System.Drawing.Size(110, 30)
        Me.btnMyFolder.TabIndex = 5
        '
        'btnSetting
        '
        Me.btnSetting.BackColor = System.Drawing.Color.Transparent
        Me.btnSetting.BackgroundImage = My.Resources.Resources.setting_off
        Me.btnSetting.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetting.disableImage = Nothing
        Me.btnSetting.Location = New System.Drawing.Point(576, 6)
        Me.btnSetting.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSetting.mouseOverImage = My.Resources.Resources.setting_on
        Me.btnSetting.Name = "btnSetting"
        Me.btnSetting.offImage = My.Resources.Resources.setting_off
        Me.btnSetting.onImage = Nothing
        Me.btnSetting.Size = New System.Drawing.Size(70, 30)
        Me.btnSetting.TabIndex = 8
        '
        'btnLearnHistory
        '
        Me.btnLearnHistory.BackColor = System.Drawing.Color.Transparent
        Me.btnLearnHistory.BackgroundImage = My.Resources.Resources.learnhistory_off
        Me.btnLearnHistory.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnLearnHistory.disableImage = Nothing
        Me.btnLearnHistory.Location = New System.Drawing.Point(158, 6)
        Me.btnLearnHistory.Margin = New System.Windows.Forms.Padding(0)
        Me.btnLearnHistory.mouseOverImage = My.Resources.Resources.learnhistory_on
        Me.btnLearnHistory.Name = "btnLearnHistory"
        Me.btnLearnHistory.offImage = My.Resources.Resources.learnhistory_off
        Me.btnLearnHistory.onImage = Nothing
        Me.btnLearnHistory.Size = New System.Drawing.Size(110, 30)
        Me.btnLearnHistory.TabIndex = 6
        '
        'btnCalendar
        '
        Me.btnCalendar.BackColor = System.Drawing.Color.Transparent
        Me.btnCalendar.BackgroundImage = My.Resources.Resources.calendar_off
        Me.btnCalendar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCalendar.disableImage = Nothing
        Me.btnCalendar.Location = New System.Drawing.Point(270, 6)
        Me.btnCalendar.Margin = New System.Windows.Forms.Padding(0)
        Me.btnCalendar.mouseOverImage = My.Resources.Resources.calendar_on
        Me.btnCalendar.Name = "btnCalendar"
        Me.btnCalendar.offImage = My.Resources.Resources.calendar_off
        Me.btnCalendar.onImage = Nothing
        Me.btnCalendar.Size = New System.Drawing.Size(110, 30)
        Me.btnCalendar.TabIndex = 7
        '
        'plHeader
        '
        Me.plHeader.BackgroundImage = My.Resources.Resources.header
        Me.plHeader.Controls.Add(Me.pbDesc)
        Me.plHeader.Location = New System.Drawing.Point(0, 0)
        Me.plHeader.Margin = New System.Windows.Forms.Padding(0)
        Me.plHeader.Name = "plHeader"
        Me.plHeader.Size = New System.Drawing.Size(800, 38)
        Me.plHeader.TabIndex = 5
        Me.plHeader.TabStop = True
        '
        'pbDesc
        '
        Me.pbDesc.BackColor = System.Drawing.Color.Transparent
        Me.pbDesc.Image = My.Resources.Resources.textDesc
        Me.pbDesc.Location = New System.Drawing.Point(430, 10)
        Me.pbDesc.Name = "pbDesc"
        Me.pbDesc.Size = New System.Drawing.Size(330, 21)
        Me.pbDesc.TabIndex = 0
        Me.pbDesc.TabStop = False
        '
        'scrContentsBase
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.plFooter)
        Me.Controls.Add(Me.plHeader)
        Me.Controls.Add(Me.plContents)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "scrContentsBase"
        Me.Size = New System.Drawing.Size(800, 600)
        Me.plFooter.ResumeLayout(False)
        Me.plHeader.ResumeLayout(False)
        CType(Me.pbDesc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents plContents As System.Windows.Forms.Panel
    Friend WithEvents btnHome As jalremex.ucImageButton
    Friend WithEvents btnMyFolder As jalremex.ucImageButton
    Friend WithEvents btnCalendar As jalremex.ucImageButton
    Friend WithEvents btnLearnHistory As jalremex.ucImageButton
    Friend WithEvents btnVolume As jalremex.ucImageButton
    Friend WithEvents btnGuide As jalremex.ucImageButton
    Friend WithEvents btnSetting As jalremex.ucImageButton
    Friend WithEvents plHeader As jalremex.PanelEx
    Friend WithEvents pbDesc As System.Windows.Forms.PictureBox
    Friend WithEvents plFooter As jalremex.PanelEx
    Friend WithEvents btnGraduation As jalremex.ucImageButton

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cntLearnHistory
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnTargetDate = New jalremex.ucImageButton
        Me.btnShuuryou7 = New jalremex.ucImageButton
        Me.btnShuuryou6 = New jalremex.ucImageButton
        Me.btnShuuryou5 = New jalremex.ucImageButton
        Me.btnShuuryou4 = New jalremex.ucImageButton
        Me.btnShuuryou3 = New jalremex.ucImageButton
        Me.btnShuuryou2 = New jalremex.ucImageButton
        Me.btnShuuryou1 = New jalremex.ucImageButton
        Me.SuspendLayout()
        '
        'btnTargetDate
        '
        Me.btnTargetDate.BackColor = System.Drawing.Color.Transparent
        Me.btnTargetDate.BackgroundImage = My.Resources.Resources.calendar_btnTargetDate_off
        Me.btnTargetDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnTargetDate.disableImage = Nothing
        Me.btnTargetDate.Location = New System.Drawing.Point(331, 86)
        Me.btnTargetDate.Margin = New System.Windows.Forms.Padding(0)
        Me.btnTargetDate.mouseOverImage = My.Resources.Resources.calendar_btnTargetDate_on
        Me.btnTargetDate.Name = "btnTargetDate"
        Me.btnTargetDate.offImage = My.Resources.Resources.calendar_btnTargetDate_off
        Me.btnTargetDate.onImage = Nothing
        Me.btnTargetDate.Size = New System.Drawing.Size(145, 39)
        Me.btnTargetDate.TabIndex = 15
        Me.btnTargetDate.Visible = False
        '
        'btnShuuryou7
        '
        Me.btnShuuryou7.BackColor = System.Drawing.Color.Transparent
        Me.btnShuuryou7.BackgroundImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnShuuryou7.disableImage = My.Resources.Resources.learnhistory_shuuryou_disable
        Me.btnShuuryou7.Enabled = False
        Me.btnShuuryou7.Location = New System.Drawing.Point(616, 427)
        Me.btnShuuryou7.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShuuryou7.mouseOverImage = My.Resources.Resources.learnhistory_shuuryou_on
        Me.btnShuuryou7.Name = "btnShuuryou7"
        Me.btnShuuryou7.offImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou7.onImage = Nothing
        Me.btnShuuryou7.Size = New System.Drawing.Size(48, 33)
        Me.btnShuuryou7.TabIndex = 14
        '
        'btnShuuryou6
        '
        Me.btnShuuryou6.BackColor = System.Drawing.Color.Transparent
        Me.btnShuuryou6.BackgroundImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnShuuryou6.disableImage = My.Resources.Resources.learnhistory_shuuryou_disable
        Me.btnShuuryou6.Enabled = False
        Me.btnShuuryou6.Location = New System.Drawing.Point(616, 389)
        Me.btnShuuryou6.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShuuryou6.mouseOverImage = My.Resources.Resources.learnhistory_shuuryou_on
        Me.btnShuuryou6.Name = "btnShuuryou6"
        Me.btnShuuryou6.offImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou6.onImage = Nothing
        Me.btnShuuryou6.Size = New System.Drawing.Size(48, 33)
        Me.btnShuuryou6.TabIndex = 13
        '
        'btnShuuryou5
        '
        Me.btnShuuryou5.BackColor = System.Drawing.Color.Transparent
        Me.btnShuuryou5.BackgroundImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnShuuryou5.disableImage = My.Resources.Resources.learnhistory_shuuryou_disable
        Me.btnShuuryou5.Enabled = False
        Me.btnShuuryou5.Location = New System.Drawing.Point(616, 350)
        Me.btnShuuryou5.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShuuryou5.mouseOverImage = My.Resources.Resources.learnhistory_shuuryou_on
        Me.btnShuuryou5.Name = "btnShuuryou5"
        Me.btnShuuryou5.offImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou5.onImage = Nothing
        Me.btnShuuryou5.Size = New System.Drawing.Size(48, 33)
        Me.btnShuuryou5.TabIndex = 12
        '
        'btnShuuryou4
        '
        Me.btnShuuryou4.BackColor = System.Drawing.Color.Transparent
        Me.btnShuuryou4.BackgroundImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnShuuryou4.disableImage = My.Resources.Resources.learnhistory_shuuryou_disable
        Me.btnShuuryou4.Enabled = False
        Me.btnShuuryou4.Location = New System.Drawing.Point(616, 290)
        Me.btnShuuryou4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShuuryou4.mouseOverImage = My.Resources.Resources.learnhistory_shuuryou_on
        Me.btnShuuryou4.Name = "btnShuuryou4"
        Me.btnShuuryou4.offImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou4.onImage = Nothing
        Me.btnShuuryou4.Size = New System.Drawing.Size(48, 33)
        Me.btnShuuryou4.TabIndex = 11
        '
        'btnShuuryou3
        '
        Me.btnShuuryou3.BackColor = System.Drawing.Color.Transparent
        Me.btnShuuryou3.BackgroundImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnShuuryou3.disableImage = My.Resources.Resources.learnhistory_shuuryou_disable
        Me.btnShuuryou3.Enabled = False
        Me.btnShuuryou3.Location = New System.Drawing.Point(616, 224)
        Me.btnShuuryou3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShuuryou3.mouseOverImage = My.Resources.Resources.learnhistory_shuuryou_on
        Me.btnShuuryou3.Name = "btnShuuryou3"
        Me.btnShuuryou3.offImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou3.onImage = Nothing
        Me.btnShuuryou3.Size = New System.Drawing.Size(48, 33)
        Me.btnShuuryou3.TabIndex = 10
        '
        'btnShuuryou2
        '
        Me.btnShuuryou2.BackColor = System.Drawing.Color.Transparent
        Me.btnShuuryou2.BackgroundImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnShuuryou2.disableImage = My.Resources.Resources.learnhistory_shuuryou_disable
        Me.btnShuuryou2.Enabled = False
        Me.btnShuuryou2.Location = New System.Drawing.Point(616, 186)
        Me.btnShuuryou2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShuuryou2.mouseOverImage = My.Resources.Resources.learnhistory_shuuryou_on
        Me.btnShuuryou2.Name = "btnShuuryou2"
        Me.btnShuuryou2.offImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou2.onImage = Nothing
        Me.btnShuuryou2.Size = New System.Drawing.Size(48, 33)
        Me.btnShuuryou2.TabIndex = 9
        '
        'btnShuuryou1
        '
        Me.btnShuuryou1.BackColor = System.Drawing.Color.Transparent
        Me.btnShuuryou1.BackgroundImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnShuuryou1.disableImage = My.Resources.Resources.learnhistory_shuuryou_disable
        Me.btnShuuryou1.Enabled = False
        Me.btnShuuryou1.Location = New System.Drawing.Point(616, 148)
        Me.btnShuuryou1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnShuuryou1.mouseOverImage = My.Resources.Resources.learnhistory_shuuryou_on
        Me.btnShuuryou1.Name = "btnShuuryou1"
        Me.btnShuuryou1.offImage = My.Resources.Resources.learnhistory_shuuryou_off
        Me.btnShuuryou1.onImage = Nothing
        Me.btnShuuryou1.Size = New System.Drawing.Size(48, 33)
        Me.btnShuuryou1.TabIndex = 8
        '
        'cntLearnHistory
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.Resources.learnhistory
        Me.Controls.Add(Me.btnTargetDate)
        Me.Controls.Add(Me.btnShuuryou7)
        Me.Controls.Add(Me.btnShuuryou6)
        Me.Controls.Add(Me.btnShuuryou5)
        Me.Controls.Add(Me.btnShuuryou4)
        Me.Controls.Add(Me.btnShuuryou3)
        Me.Controls.Add(Me.btnShuuryou2)
        Me.Controls.Add(Me.btnShuuryou1)
        Me.Name = "cntLearnHistory"
        Me.Size = New System.Drawing.Size(800, 521)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnShuuryou1 As jalremex.ucImageButton
    Friend WithEvents btnShuuryou2 As jalremex.ucImageButton
    Friend WithEvents btnShuuryou3 As jalremex.ucImageButton
    Friend WithEvents btnShuuryou4 As jalremex.ucImageButton
    Friend WithEvents btnShuuryou5 As jalremex.ucImageButton
    Friend WithEvents btnShuuryou6 As jalremex.ucImageButton
    Friend WithEvents btnShuuryou7 As jalremex.ucImageButton
    Friend WithEvents btnTargetDate As jalremex.ucImageButton

End Class

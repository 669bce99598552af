<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cntLogin
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblName4 = New jalremex.LabelEx
        Me.lblName3 = New jalremex.LabelEx
        Me.lblName2 = New jalremex.LabelEx
        Me.lblName1 = New jalremex.LabelEx
        Me.btnDelete4 = New jalremex.ucImageButton
        Me.btnSetting4 = New jalremex.ucImageButton
        Me.btnDelete3 = New jalremex.ucImageButton
        Me.btnSetting3 = New jalremex.ucImageButton
        Me.btnDelete2 = New jalremex.ucImageButton
        Me.btnSetting2 = New jalremex.ucImageButton
        Me.btnDelete1 = New jalremex.ucImageButton
        Me.btnSetting1 = New jalremex.ucImageButton
        Me.btnName4 = New jalremex.ucImageButton
        Me.btnName3 = New jalremex.ucImageButton
        Me.btnName2 = New jalremex.ucImageButton
        Me.btnName1 = New jalremex.ucImageButton
        Me.SuspendLayout()
        '
        'lblName4
        '
        Me.lblName4.BackColor = System.Drawing.Color.Transparent
        Me.lblName4.Enabled = False
        Me.lblName4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName4.Location = New System.Drawing.Point(142, 401)
        Me.lblName4.Name = "lblName4"
        Me.lblName4.Size = New System.Drawing.Size(362, 44)
        Me.lblName4.TabIndex = 19
        Me.lblName4.Text = "お願いします。"
        Me.lblName4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblName3
        '
        Me.lblName3.BackColor = System.Drawing.Color.Transparent
        Me.lblName3.Enabled = False
        Me.lblName3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName3.Location = New System.Drawing.Point(142, 331)
        Me.lblName3.Name = "lblName3"
        Me.lblName3.Size = New System.Drawing.Size(362, 44)
        Me.lblName3.TabIndex = 18
        Me.lblName3.Text = "名前は全角、12文字で"
        Me.lblName3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblName2
        '
        Me.lblName2.BackColor = System.Drawing.Color.Transparent
        Me.lblName2.Enabled = False
        Me.lblName2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName2.Location = New System.Drawing.Point(142, 259)
        Me.lblName2.Name = "lblName2"
        Me.lblName2.Size = New System.Drawing.Size(362, 44)
        Me.lblName2.TabIndex = 17
        Me.lblName2.Text = "あいうえおかきくけこさしす"
        Me.lblName2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblName1
        '
        Me.lblName1.BackColor = System.Drawing.Color.Transparent
        Me.lblName1.Enabled = False
        Me.lblName1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName1.Location = New System.Drawing.Point(142, 191)
        Me.lblName1.Name = "lblName1"
        Me.lblName1.Size = New System.Drawing.Size(362, 44)
        Me.lblName1.TabIndex = 16
        Me.lblName1.Text = "山田　太郎"
        Me.lblName1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDelete4
        '
        Me.btnDelete4.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete4.BackgroundImage = My.Resources.delete_off
        Me.btnDelete4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete4.disableImage = My.Resources.delete_disable
        Me.btnDelete4.Location = New System.Drawing.Point(592, 408)
        Me.btnDelete4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete4.mouseOverImage = My.Resources.delete_on
        Me.btnDelete4.Name = "btnDelete4"
        Me.btnDelete4.offImage = My.Resources.delete_off
        Me.btnDelete4.onImage = Nothing
        Me.btnDelete4.Size = New System.Drawing.Size(70, 30)
        Me.btnDelete4.TabIndex = 11
        '
        'btnSetting4
        '
        Me.btnSetting4.BackColor = System.Drawing.Color.Transparent
        Me.btnSetting4.BackgroundImage = My.Resources.setting_off
        Me.btnSetting4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetting4.disableImage = My.Resources.setting_disable
        Me.btnSetting4.Location = New System.Drawing.Point(519, 408)
        Me.btnSetting4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSetting4.mouseOverImage = My.Resources.setting_on
        Me.btnSetting4.Name = "btnSetting4"
        Me.btnSetting4.offImage = My.Resources.setting_off
        Me.btnSetting4.onImage = Nothing
        Me.btnSetting4.Size = New System.Drawing.Size(70, 30)
        Me.btnSetting4.TabIndex = 10
        '
        'btnDelete3
        '
        Me.btnDelete3.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete3.BackgroundImage = My.Resources.delete_off
        Me.btnDelete3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete3.disableImage = My.Resources.delete_disable
        Me.btnDelete3.Location = New System.Drawing.Point(592, 338)
        Me.btnDelete3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete3.mouseOverImage = My.Resources.delete_on
        Me.btnDelete3.Name = "btnDelete3"
        Me.btnDelete3.offImage = My.Resources.delete_off
        Me.btnDelete3.onImage = Nothing
        Me.btnDelete3.Size = New System.Drawing.Size(70, 30)
        Me.btnDelete3.TabIndex = 9
        '
        'btnSetting3
        '
        Me.btnSetting3.BackColor = System.Drawing.Color.Transparent
        Me.btnSetting3.BackgroundImage = My.Resources.setting_off
        Me.btnSetting3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetting3.disableImage = My.Resources.setting_disable
        Me.btnSetting3.Location = New System.Drawing.Point(519, 338)
        Me.btnSetting3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSetting3.mouseOverImage = My.Resources.setting_on
        Me.btnSetting3.Name = "btnSetting3"
        Me.btnSetting3.offImage = My.Resources.setting_off
        Me.btnSetting3.onImage = Nothing
        Me.btnSetting3.Size = New System.Drawing.Size(70, 30)
        Me.btnSetting3.TabIndex = 8
        '
        'btnDelete2
        '
        Me.btnDelete2.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete2.BackgroundImage = My.Resources.delete_off
        Me.btnDelete2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete2.disableImage = My.Resources.delete_disable
        Me.btnDelete2.Location = New System.Drawing.Point(592, 266)
        Me.btnDelete2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete2.mouseOverImage = My.Resources.delete_on
        Me.btnDelete2.Name = "btnDelete2"
        Me.btnDelete2.offImage = My.Resources.delete_off
        Me.btnDelete2.onImage = Nothing
        Me.btnDelete2.Size = New System.Drawing.Size(70, 30)
        Me.btnDelete2.TabIndex = 7
        '
        'btnSetting2
        '
        Me.btnSetting2.BackColor = System.Drawing.Color.Transparent
        Me.btnSetting2.BackgroundImage = My.Resources.setting_off
        Me.btnSetting2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetting2.disableImage = My.Resources.setting_disable
        Me.btnSetting2.Location = New System.Drawing.Point(519, 266)
        Me.btnSetting2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSetting2.mouseOverImage = My.Resources.setting_on
        Me.btnSetting2.Name = "btnSetting2"
        Me.btnSetting2.offImage = My.Resources.setting_off
        Me.btnSetting2.onImage = Nothing
        Me.btnSetting2.Size = New System.Drawing.Size(70, 30)
        Me.btnSetting2.TabIndex = 6
        '
        'btnDelete1
        '
        Me.btnDelete1.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete1.BackgroundImage = My.Resources.delete_off
        Me.btnDelete1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDelete1.disableImage = My.Resources.delete_disable
        Me.btnDelete1.Location = New System.Drawing.Point(592, 198)
        Me.btnDelete1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDelete1.mouseOverImage = My.Resources.delete_on
        Me.btnDelete1.Name = "btnDelete1"
        Me.btnDelete1.offImage = My.Resources.delete_off
        Me.btnDelete1.onImage = Nothing
        Me.btnDelete1.Size = New System.Drawing.Size(70, 30)
        Me.btnDelete1.TabIndex = 5
        '
        'btnSetting1
        '
        Me.btnSetting1.BackColor = System.Drawing.Color.Transparent
        Me.btnSetting1.BackgroundImage = My.Resources.setting_off
        Me.btnSetting1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnSetting1.disableImage = My.Resources.setting_disable
        Me.btnSetting1.Location = New System.Drawing.Point(519, 198)
        Me.btnSetting1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSetting1.mouseOverImage = My.Resources.setting_on
        Me.btnSetting1.Name = "btnSetting1"
        Me.btnSetting1.offImage = My.Resources.setting_off
        Me.btnSetting1.onImage = Nothing
        Me.btnSetting1.Size = New System.Drawing.Size(70, 30)
        Me.btnSetting1.TabIndex = 4
        '
        'btnName4
        '
        Me.btnName4.BackColor = System.Drawing.Color.Transparent
        Me.btnName4.BackgroundImage = My.Resources.btnName_off
        Me.btnName4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnName4.disableImage = Nothing
        Me.btnName4.Location = New System.Drawing.Point(138, 396)
        Me.btnName4.Margin = New System.Windows.Forms.Padding(0)
        Me.btnName4.mouseOverImage = My.Resources.btnName_on
        Me.btnName4.Name = "btnName4"
        Me.btnName4.offImage = My.Resources.btnName_off
        Me.btnName4.onImage = Nothing
        Me.btnName4.Size = New System.Drawing.Size(374, 58)
        Me.btnName4.TabIndex = 3
        '
        'btnName3
        '
        Me.btnName3.BackColor = System.Drawing.Color.Transparent
        Me.btnName3.BackgroundImage = My.Resources.btnName_off
        Me.btnName3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnName3.disableImage = Nothing
        Me.btnName3.Location = New System.Drawing.Point(138, 326)
        Me.btnName3.Margin = New System.Windows.Forms.Padding(0)
        Me.btnName3.mouseOverImage = My.Resources.btnName_on
        Me.btnName3.Name = "btnName3"
        Me.btnName3.offImage = My.Resources.btnName_off
        Me.btnName3.onImage = Nothing
        Me.btnName3.Size = New System.Drawing.Size(374, 58)
        Me.btnName3.TabIndex = 2
        '
        'btnName2
        '
        Me.btnName2.BackColor = System.Drawing.Color.Transparent
        Me.btnName2.BackgroundImage = My.Resources.btnName_off
        Me.btnName2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnName2.disableImage = Nothing
        Me.btnName2.Location = New System.Drawing.Point(138, 254)
        Me.btnName2.Margin = New System.Windows.Forms.Padding(0)
        Me.btnName2.mouseOverImage = My.Resources.btnName_on
        Me.btnName2.Name = "btnName2"
        Me.btnName2.offImage = My.Resources.btnName_off
        Me.btnName2.onImage = Nothing
        Me.btnName2.Size = New System.Drawing.Size(374, 58)
        Me.btnName2.TabIndex = 1
        '
        'btnName1
        '
        Me.btnName1.BackColor = System.Drawing.Color.Transparent
        Me.btnName1.BackgroundImage = My.Resources.btnName_off
        Me.btnName1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnName1.disableImage = Nothing
        Me.btnName1.Location = New System.Drawing.Point(138, 186)
        Me.btnName1.Margin = New System.Windows.Forms.Padding(0)
        Me.btnName1.mouseOverImage = My.Resources.btnName_on
        Me.btnName1.Name = "btnName1"
        Me.btnName1.offImage = My.Resources.btnName_off
        Me.btnName1.onImage = Nothing
        Me.btnName1.Size = New System.Drawing.Size(374, 58)
        Me.btnName1.TabIndex = 0
        '
        'cntLogin
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImage = My.Resources.login
        Me.Controls.Add(Me.lblName4)
        Me.Controls.Add(Me.lblName3)
        Me.Controls.Add(Me.lblName2)
        Me.Controls.Add(Me.lblName1)
        Me.Controls.Add(Me.btnDelete4)
        Me.Controls.Add(Me.btnSetting4)
        Me.Controls.Add(Me.btnDelete3)
        Me.Controls.Add(Me.btnSetting3)
        Me.Controls.Add(Me.btnDelete2)
        Me.Controls.Add(Me.btnSetting2)
        Me.Controls.Add(Me.btnDelete1)
        Me.Controls.Add(Me.btnSetting1)
        Me.Controls.Add(Me.btnName4)
        Me.Controls.Add(Me.btnName3)
        Me.Controls.Add(Me.btnName2)
        Me.Controls.Add(Me.btnName1)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "cntLogin"
        Me.Size = New System.Drawing.Size(800, 521)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnName1 As jalremex.ucImageButton
    Friend WithEvents btnName2 As jalremex.ucImageButton
    Friend WithEvents btnName3 As jalremex.ucImageButton
    Friend WithEvents btnName4 As jalremex.ucImageButton
    Friend WithEvents btnSetting1 As jalremex.ucImageButton
    Friend WithEvents btnDelete1 As jalremex.ucImageButton
    Friend WithEvents btnDelete2 As jalremex.ucImageButton
    Friend WithEvents btnSetting2 As jalremex.ucImageButton
    Friend WithEvents btnDelete3 As jalremex.ucImageButton
    Friend WithEvents btnSetting3 As jalremex.ucImageButton
    Friend WithEvents btnDelete4 As jalremex.ucImageButton
    Friend WithEvents btnSetting4 As jalremex.ucImageButton
    Friend WithEvents lblName1 As jalremex.LabelEx
    Friend WithEvents lblName2 As jalremex.LabelEx
    Friend WithEvents lblName3 As jalremex.LabelEx
    Friend WithEvents lblName4 As jalremex.LabelEx
End Class

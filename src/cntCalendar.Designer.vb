<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cntCalendar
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
                Me.btnTargetDate = New ucImageButton()
                Me.btnNextMonth = New ucImageButton()
                Me.btnPrevMonth = New ucImageButton()
                Me.SuspendLayout()
                '
                'btnTargetDate
                '
                Me.btnTargetDate.BackColor = System.Drawing.Color.Transparent
                Me.btnTargetDate.BackgroundImage = My.Resources.calendar_btnTargetDate_off
                Me.btnTargetDate.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
                Me.btnTargetDate.disableImage = Nothing
            Me.btnTargetDate.Location = New System.Drawing.Point(cntCalendar.cGraduationX, cntCalendar.cGraduationY)
            Me.btnTargetDate.Margin = New System.Windows.Forms.Padding(0)
                Me.btnTargetDate.mouseOverImage = My.Resources.calendar_btnTargetDate_on
                Me.btnTargetDate.Name = "btnTargetDate"
                Me.btnTargetDate.offImage = My.Resources.calendar_btnTargetDate_off
                Me.btnTargetDate.onImage = Nothing
                Me.btnTargetDate.Size = New System.Drawing.Size(145, 39)
                Me.btnTargetDate.TabIndex = 2
                Me.btnTargetDate.Visible = False
                '
                'btnNextMonth
                '
                Me.btnNextMonth.BackColor = System.Drawing.Color.Transparent
                Me.btnNextMonth.BackgroundImage = My.Resources.calendar_btnNext_off
                Me.btnNextMonth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
                Me.btnNextMonth.disableImage = Nothing
                Me.btnNextMonth.Location = New System.Drawing.Point(565, 154)
                Me.btnNextMonth.Margin = New System.Windows.Forms.Padding(0)
                Me.btnNextMonth.mouseOverImage = My.Resources.calendar_btnNext_on
                Me.btnNextMonth.Name = "btnNextMonth"
                Me.btnNextMonth.offImage = My.Resources.calendar_btnNext_off
                Me.btnNextMonth.onImage = Nothing
                Me.btnNextMonth.Size = New System.Drawing.Size(28, 29)
                Me.btnNextMonth.TabIndex = 1
                '
                'btnPrevMonth
                '
                Me.btnPrevMonth.BackColor = System.Drawing.Color.Transparent
                Me.btnPrevMonth.BackgroundImage = My.Resources.calendar_btnPrev_off
                Me.btnPrevMonth.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
                Me.btnPrevMonth.disableImage = Nothing
                Me.btnPrevMonth.Location = New System.Drawing.Point(209, 154)
                Me.btnPrevMonth.Margin = New System.Windows.Forms.Padding(0)
                Me.btnPrevMonth.mouseOverImage = My.Resources.calendar_btnPrev_on
                Me.btnPrevMonth.Name = "btnPrevMonth"
                Me.btnPrevMonth.offImage = My.Resources.calendar_btnPrev_off
                Me.btnPrevMonth.onImage = Nothing
                Me.btnPrevMonth.Size = New System.Drawing.Size(28, 29)
                Me.btnPrevMonth.TabIndex = 0
                '
                'cntCalendar
                '
                Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
                Me.BackgroundImage = My.Resources.calendar
                Me.Controls.Add(Me.btnTargetDate)
                Me.Controls.Add(Me.btnNextMonth)
                Me.Controls.Add(Me.btnPrevMonth)
                Me.Name = "cntCalendar"
                Me.Size = New System.Drawing.Size(800, 521)
                Me.ResumeLayout(False)

            End Sub

            Friend WithEvents btnPrevMonth As ucImageButton
            Friend WithEvents btnNextMonth As ucImageButton
            Friend WithEvents btnTargetDate As ucImageButton
        End Class

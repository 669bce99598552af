' Draws a button from up to four images chosen by mouse state, over a copy of the parent's
' background so that it blends in. The mouse handlers track two bits in _status, pressed and
' hovered, pick the matching image, record it in _imgStatus and assign it to BackgroundImage,
' which triggers a repaint. OnPaintBackground paints the parent's image or colour under the
' control. OnPaint draws the image named by _imgStatus, or the disabled image while Enabled is
' False. When the target image is Nothing, the MouseDown, MouseMove and MouseLeave handlers change
' neither bits nor image.
Imports System.Drawing.Drawing2D

Public Class ucImageButton

#Region "コントロールの定義"

    ''' <summary>
    ''' Bit flags combined in _status; both set gives 3, which means a press made while the cursor
    ''' is over the button.
    ''' </summary>
    Public Enum bitStatus
        Down = 1 ' 0001
        MouseOver = 2 ' 0010
    End Enum

    ''' <summary>
    ''' Stored in _imgStatus; its default of 0 is stOff, so a fresh button draws the off image.
    ''' </summary>
    Public Enum tagImgStatus
        stOff               ' OFFイメージ
        stOn                ' ONイメージ
        stMouseOver         ' MouseOverイメージ
    End Enum

#End Region

#Region "プロパティの定義"

    '[OffImage]-----------------------------------------------------------------
    '  説明  : OFF時表示イメージ
    '  引数  :
    '  戻値  : _offImage
    '---------------------------------------------------------------------------
    Protected _offImage As Image
    Public Property offImage() As Image
        Get
            Return _offImage
        End Get
        Set(ByVal value As Image)
            _offImage = value
        End Set
    End Property

    '[OnImage]------------------------------------------------------------------
    '  説明  : ON時Image
    '  引数  :
    '  戻値  : _onImage
    '---------------------------------------------------------------------------
    Protected _onImage As Image
    Public Property onImage() As Image
        Get
            Return _onImage
        End Get
        Set(ByVal value As Image)
            _onImage = value
        End Set
    End Property

    '[MouseOverImage]-----------------------------------------------------------
    '  説明  : MouseOver時表示イメージ
    '  引数  :
    '  戻値  : _mouseOverImage
    '---------------------------------------------------------------------------
    Protected _mouseOverImage As Image
    Public Property mouseOverImage() As Image
        Get
            Return _mouseOverImage
        End Get
        Set(ByVal value As Image)
            _mouseOverImage = value
        End Set
    End Property

    '[DisableImage]-------------------------------------------------------------
    '  説明  : 無効時表示イメージ
    '---------------------------------------------------------------------------
    Protected _disableImage As Image
    Public Property disableImage() As Image
        Get
            Return _disableImage
        End Get
        Set(ByVal value As Image)
            _disableImage = value
        End Set
    End Property

#End Region

#Region "変数の定義"

    Protected bParentBGDraw As Boolean  ' 親BG再描画
    ''' <summary>
    ''' _status holds bitStatus flags and _imgStatus holds a tagImgStatus value. The handlers
    ''' reassign the image only when _imgStatus differs, so repeated mouse moves cause no repaints.
    ''' </summary>
    Protected _status As Integer        ' 各種状態
    Protected _imgStatus As Integer     ' 画像状態

#End Region

#Region "関数の定義"

    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' 親コントローラのBGを先に描画する
        If Me.DesignMode Then
            ' デザインモードの時は、デフォルトの描画を行う
            MyBase.OnPaintBackground(e)
        Else
            ' Outside design mode the base background, including BackgroundImage, is never drawn;
            ' only the parent's pixels go under the image.
            bParentBGDraw = False
            ' 背景イメージが有効な場合
            If Not Parent.BackgroundImage Is Nothing Then
                Dim destRect As New Rectangle(0, 0, Me.Size.Width, Me.Size.Height)
                ' The source rectangle is the control's own bounds in parent coordinates. For
                ' example, a 100x50 button at (40,30) copies parent image pixels 40-139 by 30-79,
                ' which lines up only while the parent draws its image unscaled from its top-left
                ' corner.
                Dim srcRect As New Rectangle(Me.Location.X, Me.Location.Y, Me.Size.Width, Me.Size.Height)
                e.Graphics.DrawImage(Me.Parent.BackgroundImage, destRect, srcRect, GraphicsUnit.Pixel)
            Else
                ' 背景イメージが無効な場合
                ' 親コントロールの背景色で塗りつぶす
                Using bgBrush As New System.Drawing.SolidBrush(Parent.BackColor)
                    e.Graphics.FillRectangle(bgBrush, 0, 0, Me.Size.Width, Me.Size.Height)
                End Using
            End If
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim img As Image

        ' イメージタイプの決定
        '   無効
        '   ON
        '   MouseOver
        '   OFF
        If Me.Enabled Then
            ' An unexpected _imgStatus returns before MyBase.OnPaint, so Paint subscribers are not
            ' called for that frame.
            Select Case _imgStatus
                Case tagImgStatus.stOff
                    img = _offImage
                Case tagImgStatus.stOn
                    img = _onImage
                Case tagImgStatus.stMouseOver
                    img = _mouseOverImage
                Case Else
                    Exit Sub
            End Select
        Else
            ' The disabled state overrides _imgStatus, which the handlers leave untouched while
            ' disabled, so re-enabling shows the image from before.
            img = _disableImage
        End If

        If Not img Is Nothing Then
            ' Drawn at the image's own size from the top-left, not stretched to fit the control.
            e.Graphics.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height))
        End If

        MyBase.OnPaint(e)
    End Sub

    ' コントロールロード
    Private Sub ucImageButton_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Double-buffered user painting avoids flicker between the background copy and the image
        ' drawn on top of it.
        Me.SetStyle( _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.UserPaint Or _
            ControlStyles.OptimizedDoubleBuffer, _
            True _
        )
    End Sub

    ''' <summary>
    ''' Without an on image the Down bit is never set, so MouseMove keeps switching to the hover
    ''' image during a press.
    ''' </summary>
    Private Sub ucImageButton_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown
        ' 無効の場合
        If Not Me.Enabled Then
            Exit Sub
        End If

        ' ONImageがあればそれを優先する
        If Not _onImage Is Nothing Then
            ' 以下フラグセット
            ' ON
            _status = _status Or bitStatus.Down
            If _imgStatus <> tagImgStatus.stOn Then
                Me.BackgroundImage = _onImage
                _imgStatus = tagImgStatus.stOn
                bParentBGDraw = True
            End If
        End If
    End Sub

    Private Sub ucImageButton_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseUp
        Dim st As Integer

        ' 無効の場合
        If Not Me.Enabled Then
            Exit Sub
        End If

        ' クリックなし
        _status = _status And (Not bitStatus.Down)

        ' マウスオーバー確認
        st = _status And bitStatus.MouseOver
        ' Down has just been cleared. Being hovered with no hover image, or not being hovered,
        ' both fall back to the off image; without an off image the current image stays.
        If st = 0 Then
            ' マウスオーバーされていない場合、OFFイメージセット
            If Not _offImage Is Nothing Then
                If _imgStatus <> tagImgStatus.stOff Then
                    Me.BackgroundImage = _offImage
                    _imgStatus = tagImgStatus.stOff
                    bParentBGDraw = True
                End If
            End If
        Else
            ' マウスオーバーされている場合、マウスオーバーイメージの確認
            If Not _mouseOverImage Is Nothing Then
                ' マウスオーバーイメージが有効な場合、セット
                If _imgStatus <> tagImgStatus.stMouseOver Then
                    Me.BackgroundImage = _mouseOverImage
                    _imgStatus = tagImgStatus.stMouseOver
                    bParentBGDraw = True
                End If
            Else
                ' 無効な場合、OFFイメージセット
                If Not _offImage Is Nothing Then
                    If _imgStatus <> tagImgStatus.stOff Then
                        Me.BackgroundImage = _offImage
                        _imgStatus = tagImgStatus.stOff
                        bParentBGDraw = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A pressed button keeps mouse capture, so moves outside the control arrive here with
    ''' out-of-range coordinates. Dragging inside while pressed keeps the on image.
    ''' </summary>
    Private Sub ucImageButton_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseMove
        ' 無効の場合
        If Not Me.Enabled Then
            Exit Sub
        End If

        ' イメージ決定
        ' コントロール内にカーソルが有る場合
        If e.X >= 0 And e.X < Me.Width And e.Y >= 0 And e.Y < Me.Height Then
            ' MouseOverImageの確認
            If Not _mouseOverImage Is Nothing Then
                _status = _status Or bitStatus.MouseOver
                ' While Down is set the hover bit is still recorded, so MouseUp can pick the hover
                ' image if the release happens inside.
                If _imgStatus <> tagImgStatus.stMouseOver And (_status And bitStatus.Down) = 0 Then
                    Me.BackgroundImage = _mouseOverImage
                    _imgStatus = tagImgStatus.stMouseOver ' MouseOver
                    bParentBGDraw = True
                End If
            End If
        Else
            ' コントロール内にカーソルがない場合
            If Not _offImage Is Nothing Then
                ' Leaving the bounds under capture shows the off image even while pressed. Moving
                ' back in keeps it off until release, because Down blocks the hover switch.
                _status = _status And (Not bitStatus.MouseOver)
                If _imgStatus <> tagImgStatus.stOff Then
                    Me.BackgroundImage = _offImage
                    _imgStatus = tagImgStatus.stOff
                    bParentBGDraw = True
                End If
            End If
        End If
    End Sub

    Private Sub ucImageButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.MouseLeave
        ' 無効の場合
        If Not Me.Enabled Then
            Exit Sub
        End If

        ' OFFイメージセット
        If Not _offImage Is Nothing Then
            ' フラグセットの時のみ
            _status = _status And (Not bitStatus.MouseOver)
            ' Without an off image neither the hover bit nor the image changes, so the button
            ' keeps its hover image after the cursor leaves.
            If _imgStatus <> tagImgStatus.stOff Then
                Me.BackgroundImage = _offImage
                _imgStatus = tagImgStatus.stOff ' Off
                bParentBGDraw = True
            End If
        End If
    End Sub

#End Region

End Class

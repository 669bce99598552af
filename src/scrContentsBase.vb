''' <summary>
''' Hosts one swappable content panel in plContents, a header with three image tabs in plHeader, a
''' row of footer buttons and a volume popup. setContents disposes the current panel and builds the
''' one for the requested ContentsType. The header keeps the tab state in tabSelect, tabActive,
''' tabOn and tabMouse: plHeader_Paint draws from tabActive, the mouse handlers update these fields,
''' and a click on a tab opens the Traning content through Module1.SetContents. The footer buttons
''' also go through Module1.SetContents and play a sound, and most mouse presses on this screen hide
''' the volume popup.
''' </summary>
Public Class scrContentsBase

    Public Enum ContentsType
        Login
        Menu
        Traning
        MyFolder
        LearnHistory
        Calendar
        Setting
        Guide
        Graduation
        Debug
    End Enum

    Public Enum FooterType
        Login
        Start
    End Enum

    Public Const cJpFontName = "ＭＳ Ｐゴシック"
    Public Const cEnFontName = "Times New Roman"

    ''' <summary>
    ''' cHeaderHeight is also the lower edge of the tab hit area in getTab.
    ''' </summary>
    Public Const cHeaderHeight = 38
    Public Const cFooterHeight = 41

    Public Const cMenuX = 12
    Public Const cMenuY = 7

    Public Shared Sub PaintMenu(ByVal e As PaintEventArgs, ByVal menu As String)
        ' PointToPixel converts the 9 point size, so the font is built with GraphicsUnit.Pixel to
        ' keep that pixel value from being scaled again.
        Dim menuFont As New Font(cJpFontName, PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim brush As New SolidBrush(Color.FromArgb(&HFF404040))
        Dim format As New System.Drawing.StringFormat()
        format.Alignment = StringAlignment.Near
        ' The text is clipped to a 600 by 12 box whose top-left corner is (cMenuX, cMenuY), so a
        ' long menu string is cut off rather than wrapped past the header.
        Dim rect As New RectangleF(cMenuX, cMenuY, 600, 12)
        e.Graphics.DrawString(menu, menuFont, brush, rect, format)
        format.Dispose()
        brush.Dispose()
        menuFont.Dispose()
    End Sub

    ''' <summary>
    ''' curPanel is the only control this class places in plContents, and curPanelType records which
    ''' ContentsType built it.
    ''' </summary>
    Public curPanel As UserControl
    Public curPanelType As ContentsType
    '''' <summary>
    '''' コンテンツエリアにパネルを表示する。
    '''' </summary>
    Public Sub setContents(ByVal type As ContentsType, Optional ByVal param As String = "")
        '同じパネルなら表示しない。
        If type = curPanelType And Not curPanel Is Nothing Then
            ' The same content type is not rebuilt, so param is ignored here: a second call for
            ' Traning with a different param leaves the existing panel unchanged.
            Exit Sub
        End If
        '削除
        If curPanel IsNot Nothing Then
            ' The old panel is removed and disposed before the new one is created, so at most one
            ' content panel exists at a time.
            plContents.Controls.Remove(curPanel)
            curPanel.Dispose()
            curPanel = Nothing
        End If
        'パネル設定
        curPanelType = type
        ' curPanelType is already updated at this point; a type with no Case leaves curPanel as
        ' Nothing, and the next call is then never skipped.
        Select Case type
            Case ContentsType.Login
                curPanel = New cntLogin
            Case ContentsType.Menu
                curPanel = New cntMenu
            Case ContentsType.Traning
                curPanel = New cntTraning(param)
            Case ContentsType.MyFolder
                curPanel = New cntMyFolder
            Case ContentsType.LearnHistory
                curPanel = New cntLearnHistory
            Case ContentsType.Calendar
                curPanel = New cntCalendar
            Case ContentsType.Setting
                curPanel = New cntSetting
            Case ContentsType.Guide
                curPanel = New cntGuide
            Case ContentsType.Graduation
                curPanel = New cntGraduation
            Case ContentsType.Debug
                curPanel = New cntDebug()
        End Select
        'パネル描画
        If Not curPanel Is Nothing Then
            ' Every panel gets a fixed size of 800 by 521 before it is added, regardless of its
            ' own designed size.
            curPanel.Width = 800
            curPanel.Height = 521
            plContents.Controls.Add(curPanel)
            ' The new panel takes the focus that the old one held, so its keys reach it.
            curPanel.Focus()
        End If
    End Sub

    '***********************************
    '*
    '*  タブ  
    '*
    '***********************************
    Private Const tabStartX = 389
    Private Const tabStartY = 7
    Private Const tabAddX = 117
    Private Const tabAllWidth = 366
    Private Const tabAllHeight = 31

    ''' <summary>
    ''' With MaxNum = 3 each array has four slots, 0 to 3; only Kiso (0), Visual (1) and Katsuyou
    ''' (2) are filled, and slot 3 stays Nothing.
    ''' </summary>
    Private tabImageOff(TabType.MaxNum) As Image
    Private tabImageOn(TabType.MaxNum) As Image
    Private tabImageMouseOver(TabType.MaxNum) As Image


    ''' <summary>
    ''' None (-1) marks no tab, and MaxNum doubles as the count of real tabs in getTab's loop.
    ''' </summary>
    Public Enum TabType
        None = -1
        Kiso
        Visual
        Katsuyou
        MaxNum
    End Enum


    ''' <summary>
    ''' tabSelect is the chosen tab, tabActive is the one drawn highlighted (the hovered tab, if
    ''' any), tabOn is the tab under the last mouse press, and tabMouse is the tab under the
    ''' pointer.
    ''' </summary>
    Protected tabVisible As Boolean
    Protected tabSelect As TabType
    Protected tabActive As TabType
    Protected tabOn As TabType
    Protected tabMouse As TabType = TabType.None

    '<summary>
    '初期設定
    '<summary>
    Private Sub scrContentsBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tabImageOff(TabType.Kiso) = My.Resources.tabKiso_off
        tabImageOff(TabType.Visual) = My.Resources.tabVisual_off
        tabImageOff(TabType.Katsuyou) = My.Resources.tabKatsuyou_off

        tabImageOn(TabType.Kiso) = My.Resources.tabKiso_on
        tabImageOn(TabType.Visual) = My.Resources.tabVisual_on
        tabImageOn(TabType.Katsuyou) = My.Resources.tabKatsuyou_on

        ' The hover images reuse the "on" resources.
        tabImageMouseOver(TabType.Kiso) = My.Resources.tabKiso_on
        tabImageMouseOver(TabType.Visual) = My.Resources.tabVisual_on
        tabImageMouseOver(TabType.Katsuyou) = My.Resources.tabKatsuyou_on


        tabVisible = False
        tabSelect = TabType.Kiso
        tabActive = TabType.Kiso

        ' The three flags are distinct bits, so Xor combines them exactly as Or would and all
        ' three styles are turned on.
        Me.SetStyle(ControlStyles.UserPaint Xor ControlStyles.AllPaintingInWmPaint Xor ControlStyles.OptimizedDoubleBuffer, True)
    End Sub

    '<summary>
    '選択中のタブ設定
    '<summary>
    '<param name="tab">選択中のタブ</param>
    Public Sub setSelectTab(ByVal tab As TabType)
        tabSelect = tab

        ' While the pointer is over a tab, the hover highlight is kept; tabActive catches up
        ' through resetTab once the pointer moves off the tabs.
        If (tabMouse = TabType.None) Then
            tabActive = tabSelect
        End If

        invalidateTab()
    End Sub

    '<summary>
    'タブの表示設定
    '<summary>
    '<param name="bVisible">表示するか</param>
    Public Sub setTabVisible(ByVal bVisible As Boolean, Optional ByVal tab As TabType = TabType.None)

        tabVisible = bVisible
        If (bVisible) Then


            ' Showing the tabs sets the selection and the highlight together and swaps pbDesc out;
            ' hiding them brings pbDesc back.
            tabSelect = tab
            tabActive = tab
            pbDesc.Visible = False
        Else
            pbDesc.Visible = True
        End If
        invalidateTab()

    End Sub

    '<summary>
    'タブ表示取得
    '<summary>
    '<returns>表示中の時、カレントタブ</returns>
    Public Function getTabVisible() As TabType
        ' Returns None whenever the tabs are hidden, even though tabSelect keeps its last value.
        If (tabVisible) Then
            Return tabSelect
        Else
            Return TabType.None
        End If
    End Function


    '<summary>
    '座標の指すタブ取得
    '<summary>
    '<param name="x">マウス座標x</param>
    '<param name="y">マウス座標y</param>
    '<returns>取得できたならタブ、なければTabType.Noneを返す</returns>
    Private Function getTab(ByVal x As Integer, ByVal y As Integer)

        ' Hit areas start 10 pixels right of where the tabs are drawn: tab i covers x from 399 +
        ' 117*i to 516 + 117*i.
        Dim startX As Integer = tabStartX + 10

        For i As Integer = 0 To TabType.MaxNum - 1
            ' The bounds are inclusive, so a shared edge belongs to the earlier tab. For example,
            ' x = 516 hits Kiso, while x = 520 fails the first tab and falls in Visual's range of
            ' 516 to 633. Vertically only y from 8 to 37 counts.
            If (x >= startX And x <= startX + tabAddX And y > tabStartY And y < cHeaderHeight) Then
                Return CType(i, TabType)
            End If

            startX += tabAddX
        Next

        Return TabType.None
    End Function

    '<summary>
    '描画更新
    '<summary>
    Private Sub invalidateTab()
        ' The region 389 to 755 wide and 7 to 38 high covers all three tab images (3 × 117 = 351
        ' px), so a tab change repaints only that strip.
        plHeader.Invalidate(New Rectangle(tabStartX, tabStartY, tabAllWidth, tabAllHeight))
    End Sub


    '<summary>
    '描画更新
    '<summary>
    Private Sub resetTab()
        ' Repaints only when the highlight actually differs from the selection.
        If (tabActive <> tabSelect) Then
            tabActive = tabSelect
            invalidateTab()
        End If
    End Sub


    '<summary>
    'パネル描画
    '<summary>
    '<param name="sender">発生元コントロール</param>
    '<param name="e">イベント引数</param>
    Private Sub plHeader_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles plHeader.Paint

        If (Not tabVisible) Then
            Exit Sub
        End If

        ' Paint can run before Load has filled the image arrays; this check skips drawing in that
        ' case.
        If (tabImageOff(0) Is Nothing) Then
            Exit Sub
        End If

        Dim startX As Integer = tabAddX
        ' Inactive tabs are drawn right to left, and the active one is drawn last so it sits on
        ' top of its neighbours. Tab i is placed at 389 + 117*i, so Katsuyou starts at 623.
        For i As Integer = TabType.Katsuyou To TabType.Kiso Step -1
            If (i <> tabActive) Then
                e.Graphics.DrawImage(tabImageOff(i), tabStartX + (i * startX), tabStartY, tabImageOff(i).Width, tabImageOff(i).Height)
            End If
        Next

        ' The "on" image is drawn with the size of the matching "off" image.
        e.Graphics.DrawImage(tabImageOn(tabActive), tabStartX + (tabActive * startX), tabStartY, tabImageOff(tabActive).Width, tabImageOff(tabActive).Height)

    End Sub

    Private Sub plHeader_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles plHeader.MouseDown
        Dim tab As TabType

        ' A press outside the tabs clears tabOn, and MouseUp acts only when the release lands on
        ' the same tab as the press.
        If (tabVisible) Then
            tab = getTab(e.X, e.Y)
            If (tab <> TabType.None) Then
                tabOn = tab
            Else
                tabOn = TabType.None
            End If
        End If
        HiddenVolume()
    End Sub


    Private Sub plHeader_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles plHeader.MouseUp
        Dim tab As TabType

        If (Not tabVisible) Then
            Exit Sub
        End If

        tab = getTab(e.X, e.Y)
        If (tab <> TabType.None And tab = tabOn) Then
            tabSelect = tabOn
            Select Case (tabSelect)
                Case TabType.Kiso
                    ' If Traning content is already showing, only the shared mode value on
                    ' cntTraning changes, so the panel is not rebuilt, which setContents would
                    ' skip anyway. Only the other branch plays the click sound.
                    If gScrType = ScreenType.ContentsBase And gCntType = ContentsType.Traning Then
                        cntTraning.TraModeInstance = "21"
                    Else
                        Module1.SetContents(ContentsType.Traning, "21")
                        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
                    End If
                Case TabType.Visual
                    If gScrType = ScreenType.ContentsBase And gCntType = ContentsType.Traning Then
                        cntTraning.TraModeInstance = "71"
                    Else
                        Module1.SetContents(ContentsType.Traning, "71")
                        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
                    End If
                Case TabType.Katsuyou
                    If gScrType = ScreenType.ContentsBase And gCntType = ContentsType.Traning Then
                        cntTraning.TraModeInstance = "81"
                    Else
                        Module1.SetContents(ContentsType.Traning, "81")
                        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
                    End If
            End Select
        End If


    End Sub

    Private Sub plHeader_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles plHeader.MouseMove
        Dim tab As TabType

        If (Not tabVisible) Then
            ' tabMouse is tracked even while the tabs are hidden, so setSelectTab knows whether
            ' the pointer is over the tab area.
            tabMouse = getTab(e.X, e.Y)
            Exit Sub
        End If

        tab = getTab(e.X, e.Y)
        tabMouse = tab
        ' Hovering moves the highlight to the tab under the pointer; leaving the tab area returns
        ' it to the selected tab through resetTab.
        If (tab <> TabType.None) Then
            If (tab <> tabActive) Then
                tabActive = tab
                invalidateTab()
            End If
        Else
            resetTab()
        End If
    End Sub

    Private Sub plHeader_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles plHeader.MouseLeave
        ' Clearing tabMouse first lets later setSelectTab calls update the highlight right away.
        tabMouse = TabType.None
        resetTab()
    End Sub

    Public Sub SetFooter(ByVal type As FooterType)
        Select Case type
            Case FooterType.Login
                btnHome.Visible = False
                btnMyFolder.Visible = False
                btnLearnHistory.Visible = False
                btnCalendar.Visible = False
                btnGraduation.Visible = False
                btnSetting.Visible = False
                btnGuide.Visible = False
            Case FooterType.Start
                btnHome.Visible = True
                btnMyFolder.Visible = True
                btnLearnHistory.Visible = True
                btnCalendar.Visible = True
                ' In Start mode every footer button is shown except the graduation button, which
                ' appears only when gUserDBUtil.IsGraduation() is true. btnVolume is left as it is
                ' in both modes.
                If gUserDBUtil.IsGraduation() Then
                    btnGraduation.Visible = True
                Else
                    btnGraduation.Visible = False
                End If

                btnSetting.Visible = True
                btnGuide.Visible = True
        End Select
    End Sub


    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' The test needs Ctrl alone: with Ctrl+Shift the value differs from Keys.Control, so that
        ' press goes to the Menu instead of logging out.
        If (Control.ModifierKeys = Keys.Control) Then
            Logout()
            Module1.SetContents(ContentsType.Login, "")
        Else
            Module1.SetContents(ContentsType.Menu, "")
        End If

        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnMyFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMyFolder.Click
        Module1.SetContents(ContentsType.MyFolder, "")

        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnLearnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLearnHistory.Click
        Module1.SetContents(ContentsType.LearnHistory, "")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnCalendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalendar.Click
        Module1.SetContents(ContentsType.Calendar, "")
        ' The calendar button uses its own sound, while the other buttons share the click sound.
        PlaySound(".\kiTR\8SE\3cal-harp.wav", SoundBuffer.Se1, False, -1)
    End Sub
    Private Sub btnGraduation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGraduation.Click
        Module1.SetContents(ContentsType.Graduation, "")
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetting.Click
        Module1.SetContents(ContentsType.Setting, "")

        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnGuide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGuide.Click
        Module1.SetContents(ContentsType.Guide, "")

        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    ''' <summary>
    ''' The popup is created on the first volume click and then reused; HiddenVolume only hides it
    ''' and never disposes it.
    ''' </summary>
    Dim pVolume As frmVolume = Nothing
    Private Sub btnVolume_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVolume.Click
        ' When the popup reports bCallControl as True, a click only resets that flag and neither
        ' shows nor creates the popup.
        If (pVolume Is Nothing OrElse pVolume.bCallControl = False) Then
            If (pVolume Is Nothing) Then
                pVolume = New frmVolume()
                pVolume.callControlName = "btnVolume"
                ' As a non-top-level form, the popup is hosted as a child control of this screen,
                ' and BringToFront keeps it above the panels.
                pVolume.TopLevel = False
                Me.Controls.Add(pVolume)
                pVolume.BringToFront()
                pVolume.Show()
                plHeader.Focus()
            Else
                pVolume.SetVisible(True)
            End If
            pVolume.Focus()
        Else
            pVolume.bCallControl = False
        End If

        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub


    Public Sub HiddenVolume()
        If (Not pVolume Is Nothing) Then
            ' Called on mouse presses in the header, footer and pbDesc, so clicking elsewhere on
            ' the screen closes the popup.
            pVolume.Visible = False
        End If
    End Sub

    Private Sub plFooter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles plFooter.MouseDown
        HiddenVolume()
    End Sub

    Private Sub pbDesc_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbDesc.MouseDown
        HiddenVolume()
    End Sub

End Class

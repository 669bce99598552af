' Routes mouse input for this training control according to the string mode code in TraMode.
' MouseUp hit-tests the four-button menus of modes "21" and "81", plays a click sound, stores the
' new mode and TraCategoryInt, and calls the matching ModeSet routine. Any other mode is passed to
' a per-section handler chosen by the first character of the code. The move, down and wheel
' handlers follow the same dispatch: hover bitmaps are swapped and repainted, presses are held
' back while the media player is busy, and the wheel scrolls list screens. All of them read the
' pointer position from the shared pos field, so pos must be updated before any handler is
' dispatched.
Imports System.Data.SQLite
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Stores the release point in pos before anything else, because the section handlers called
    ''' below read pos rather than the event arguments.
    ''' </summary>
    Private Sub cntTraning_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        pos.X = e.X
        pos.Y = e.Y
        ' These drag flags are cleared before the early exits below, so a scroll-bar, slider or
        ' volume drag ends on any release, even one that is otherwise ignored.
        TraReverOn = False
        TraSclBarOn = False
        Tra342VolmON = False
        ' A release is ignored while the result timer is running or while the TraDspWait countdown
        ' is above zero, so a screen change cannot interrupt either one.
        If TraMaruBatuTimer.Enabled = True Then
            Exit Sub
        End If
        If TraDspWait > 0 Then
            Exit Sub
        End If
        ' Modes "21" and "81" are the two top menus and are hit-tested here; every other code
        ' falls to Case Else and is routed by its first character.
        Select Case TraMode
            Case "21"
                Select Case pos.X
                    ' Only the X span of rect 0 is tested, so the four buttons are expected to
                    ' share one column and differ only in Y. VB ranges include both ends, so X +
                    ' Width also counts as a hit. When several Y ranges overlap, the first
                    ' matching Case wins.
                    Case Tra21menuRect(0).X To (Tra21menuRect(0).X + Tra21menuRect(0).Width)
                        Select Case pos.Y
                            Case Tra21menuRect(0).Y To (Tra21menuRect(0).Y + Tra21menuRect(0).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMode = "31"
                                ' Each menu choice resets TraCategoryInt to 1 before its ModeSet
                                ' routine runs, so the new screen always opens on its first
                                ' category.
                                TraCategoryInt = 1
                                Call ModeSet31()
                            Case Tra21menuRect(1).Y To (Tra21menuRect(1).Y + Tra21menuRect(1).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMode = "41"
                                TraCategoryInt = 1
                                Call ModeSet41()
                            Case Tra21menuRect(2).Y To (Tra21menuRect(2).Y + Tra21menuRect(2).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMode = "51"
                                TraCategoryInt = 1
                                Call ModeSet51()
                            Case Tra21menuRect(3).Y To (Tra21menuRect(3).Y + Tra21menuRect(3).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMode = "62"
                                TraCategoryInt = 1
                                Call ModeSet62()
                        End Select
                End Select
            Case "81"
                Select Case pos.X
                    Case Tra21menuRect(0).X To (Tra21menuRect(0).X + Tra21menuRect(0).Width)
                        Select Case pos.Y
                            Case Tra21menuRect(0).Y To (Tra21menuRect(0).Y + Tra21menuRect(0).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' In this menu, the first two buttons lead to modes "911" and
                                ' "912", which differ only in the category (1 or 2) that is passed
                                ' on through TraCategoryInt.
                                TraMode = "911"
                                TraCategoryInt = 1
                                Call ModeSet911()
                            Case Tra21menuRect(1).Y To (Tra21menuRect(1).Y + Tra21menuRect(1).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMode = "912"
                                TraCategoryInt = 2
                                Call ModeSet912()
                            Case Tra21menuRect(2).Y To (Tra21menuRect(2).Y + Tra21menuRect(2).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 1
                                TraMode = "A1"
                                Call ModeSetA1()
                            Case Tra21menuRect(3).Y To (Tra21menuRect(3).Y + Tra21menuRect(3).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 1
                                TraMode = "B1"
                                Call ModeSetB1()
                        End Select
                    ' This is the second column of score buttons. Because Select Case takes the
                    ' first match, an X that also falls in the menu column is handled as a menu
                    ' click.
                    Case Tra81seisekiRect(0).X To (Tra81seisekiRect(0).X + Tra81seisekiRect(0).Width)
                        Select Case pos.Y
                            Case Tra81seisekiRect(0).Y To (Tra81seisekiRect(0).Y + Tra81seisekiRect(0).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 1
                                TraMode = "95"
                                Call ModeSet95()
                            ' Buttons 0 and 1 both open mode "95" and differ only in
                            ' TraCategoryInt (1 or 2), so ModeSet95 must read that field to know
                            ' which category to show.
                            Case Tra81seisekiRect(1).Y To (Tra81seisekiRect(1).Y + Tra81seisekiRect(1).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 2
                                TraMode = "95"
                                Call ModeSet95()
                            Case Tra81seisekiRect(2).Y To (Tra81seisekiRect(2).Y + Tra81seisekiRect(2).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 1
                                TraMode = "A5"
                                Call ModeSetA5()
                            Case Tra81seisekiRect(3).Y To (Tra81seisekiRect(3).Y + Tra81seisekiRect(3).Height)
                                Call PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 1
                                TraMode = "B5"
                                Call ModeSetB5()
                        End Select
                End Select
            Case Else
                ' Dispatches on the first character only, so for example "342" and "35" both go to
                ' the "3" handler. A code starting with any character not listed here, such as
                ' "22", gets no action.
                Select Case Mid(TraMode, 1, 1)
                    Case "3"
                        Call inSwichTra30_MouseUP()
                    Case "4"
                        Call inSwichTra40_MouseUP()
                    Case "5"
                        Call inSwichTra50_MouseUP()
                    Case "6"
                        Call inSwichTra60_MouseUP()
                    Case "7"
                        Call inSwichTra70_MouseUP()
                    Case "9"
                        Call inSwichTra90_MouseUP()
                    Case "A"
                        Call inSwichTraA0_MouseUP()
                    Case "B"
                        Call inSwichTraB0_MouseUP()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Resets every menu bitmap to its default image, then replaces the one under pos with its
    ''' hover image and invalidates so the paint code shows the change. The same inclusive,
    ''' first-match hit test as the release handler is used, so hover and click agree on which
    ''' button is meant.
    ''' </summary>
    Private Sub inSwichTra20_MouseMove()
        Dim i As Integer
        Select Case TraMode
            Case "21"
                Tra21menuBmp(0) = My.Resources._2_1_boin_def
                Tra21menuBmp(1) = My.Resources._2_1_siin_def
                Tra21menuBmp(2) = My.Resources._2_1_fukusyu_def
                Tra21menuBmp(3) = My.Resources._2_1_bangai_def
                ' Only three mark bitmaps are reset here, and the fourth button has no mark image
                ' set in either state.
                Tra21menuMarkBMP(0) = My.Resources._2_1_boin_def_conp
                Tra21menuMarkBMP(1) = My.Resources._2_1_siin_def_conp
                Tra21menuMarkBMP(2) = My.Resources._2_1_fukusyu_def_conp
                Select Case pos.X
                    Case Tra21menuRect(0).X To (Tra21menuRect(0).X + Tra21menuRect(0).Width)
                        Select Case pos.Y
                            Case Tra21menuRect(0).Y To (Tra21menuRect(0).Y + Tra21menuRect(0).Height)
                                Tra21menuBmp(0) = My.Resources._2_1_boin_ovr
                                Tra21menuMarkBMP(0) = My.Resources._2_1_boin_ovr_conp
                            Case Tra21menuRect(1).Y To (Tra21menuRect(1).Y + Tra21menuRect(1).Height)
                                Tra21menuBmp(1) = My.Resources._2_1_siin_ovr
                                Tra21menuMarkBMP(1) = My.Resources._2_1_siin_ovr_conp
                            Case Tra21menuRect(2).Y To (Tra21menuRect(2).Y + Tra21menuRect(2).Height)
                                Tra21menuBmp(2) = My.Resources._2_1_fukusyu_ovr
                                Tra21menuMarkBMP(2) = My.Resources._2_1_fukusyu_ovr_conp
                            Case Tra21menuRect(3).Y To (Tra21menuRect(3).Y + Tra21menuRect(3).Height)
                                Tra21menuBmp(3) = My.Resources._2_1_bangai_ovr
                        End Select
                End Select
                Me.Invalidate()
            ' Menu "81" reuses the Tra21menuRect rectangles and the Tra21menuBmp slots with its
            ' own images, so both menus share one layout.
            Case "81"
                Tra21menuBmp(0) = My.Resources._8_1_douide_def
                Tra21menuBmp(1) = My.Resources._8_1_fukuide_def
                Tra21menuBmp(2) = My.Resources._8_1_oto_def
                Tra21menuBmp(3) = My.Resources._8_1_kaiwa_def
                ' All four score buttons share one default and one hover image, so only the slot
                ' under the pointer changes.
                For i = 0 To 3
                    Tra81seisekiBmp(i) = My.Resources._8_1_seiseki_def
                Next
                Select Case pos.X
                    Case Tra21menuRect(0).X To (Tra21menuRect(0).X + Tra21menuRect(0).Width)
                        Select Case pos.Y
                            Case Tra21menuRect(0).Y To (Tra21menuRect(0).Y + Tra21menuRect(0).Height)
                                Tra21menuBmp(0) = My.Resources._8_1_douide_ovr
                                Tra21menuMarkBMP(0) = My.Resources._2_1_boin_ovr_conp
                            Case Tra21menuRect(1).Y To (Tra21menuRect(1).Y + Tra21menuRect(1).Height)
                                Tra21menuBmp(1) = My.Resources._8_1_fukuide_ovr
                                Tra21menuMarkBMP(1) = My.Resources._2_1_siin_ovr_conp
                            Case Tra21menuRect(2).Y To (Tra21menuRect(2).Y + Tra21menuRect(2).Height)
                                Tra21menuBmp(2) = My.Resources._8_1_oto_ovr
                                Tra21menuMarkBMP(2) = My.Resources._2_1_fukusyu_ovr_conp
                            Case Tra21menuRect(3).Y To (Tra21menuRect(3).Y + Tra21menuRect(3).Height)
                                Tra21menuBmp(3) = My.Resources._8_1_kaiwa_ovr
                        End Select
                    Case Tra81seisekiRect(0).X To (Tra81seisekiRect(0).X + Tra81seisekiRect(0).Width)
                        Select Case pos.Y
                            Case Tra81seisekiRect(0).Y To (Tra81seisekiRect(0).Y + Tra81seisekiRect(0).Height)
                                Tra81seisekiBmp(0) = My.Resources._8_1_seiseki_ovr
                            Case Tra81seisekiRect(1).Y To (Tra81seisekiRect(1).Y + Tra81seisekiRect(1).Height)
                                Tra81seisekiBmp(1) = My.Resources._8_1_seiseki_ovr
                            Case Tra81seisekiRect(2).Y To (Tra81seisekiRect(2).Y + Tra81seisekiRect(2).Height)
                                Tra81seisekiBmp(2) = My.Resources._8_1_seiseki_ovr
                            Case Tra81seisekiRect(3).Y To (Tra81seisekiRect(3).Y + Tra81seisekiRect(3).Height)
                                Tra81seisekiBmp(3) = My.Resources._8_1_seiseki_ovr
                        End Select
                End Select
                Me.Invalidate()
            Case Else
                ' Other modes are passed to the section's own move handler by first character, as
                ' in the release handler.
                Select Case Mid(TraMode, 1, 1)
                    Case "3"
                        Call inSwichTra30_MouseMove()
                    Case "4"
                        Call inSwichTra40_MouseMove()
                    Case "5"
                        Call inSwichTra50_MouseMove()
                    Case "6"
                        Call inSwichTra60_MouseMove()
                    Case "7"
                        Call inSwichTra70_MouseMove()
                    Case "9"
                        Call inSwichTra90_MouseMove()
                    Case "A"
                        Call inSwichTraA0_MouseMove()
                    Case "B"
                        Call inSwichTraB0_MouseMove()
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Stores the press point in pos for the section handlers and then routes by the exact mode
    ''' code rather than by its first character.
    ''' </summary>
    Private Sub cntTraning_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        pos.X = e.X
        pos.Y = e.Y
        ' While the scroll bar is being dragged, the original press Y in TraScrInpos is kept
        ' rather than overwritten, so the drag keeps measuring from its start.
        If TraSclBarOn = False Then
            TraScrInpos.Y = e.Y
        End If
        Select Case TraMode
            ' In these playback-related modes a press is dropped while the media player is
            ' transitioning, ready or playing, so the handler only runs in the player's other
            ' states.
            Case "341", "35"
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Exit Sub
                End If
                Call inSwichTra30_MouseDown()
            ' Mode "342" goes straight to the handler with no player check, as do "442", "542",
            ' "642" and "742" below.
            Case "342"
                Call inSwichTra30_MouseDown()
            Case "441", "45"
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Exit Sub
                End If
                Call inSwichTra40_MouseDown()
            Case "442"
                Call inSwichTra40_MouseDown()
            Case "541", "55"
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Exit Sub
                End If
                Call inSwichTra50_MouseDown()
            Case "542"
                Call inSwichTra50_MouseDown()
            Case "641", "65"
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Exit Sub
                End If
                Call inSwichTra60_MouseDown()
            Case "642"
                Call inSwichTra60_MouseDown()
            Case "742"
                Call inSwichTra70_MouseDown()
            ' Five mode codes in section 9 share the player-state check and the single section 9
            ' handler.
            Case "93", "931", "932", "94", "96"
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Exit Sub
                End If
                Call inSwichTra90_MouseDown()
            Case "A3", "A4", "A6"
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Exit Sub
                End If
                Call inSwichTraA0_MouseDown()
            Case "B3", "B4", "B6"
                If AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsTransitioning Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsReady Then
                    Exit Sub
                ElseIf AxWindowsMediaPlayer1.playState = WMPLib.WMPPlayState.wmppsPlaying Then
                    Exit Sub
                End If
                Call inSwichTraB0_MouseDown()
        End Select
    End Sub
    ''' <summary>
    ''' Scrolls a list screen by whole rows: the wheel delta is turned into a count of notches, the
    ''' scroll-bar thumb moves in proportion, and the list offset in TraSclBarPos moves one cell
    ''' height per notch. Both values are clamped to their ranges.
    ''' </summary>
    Private Sub cntTraning_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim counter As Integer
        Dim SclBasY2 As Integer
        Dim SclBasY1 As Integer
        Dim srcPage As Integer
        Select Case TraMode
            ' Only these list screens respond to the wheel. Any other mode ignores it.
            Case "35", "45", "55", "65", "96", "A6", "B6"
                ' SclBasY2 is the highest Y the thumb may reach and SclBasY1 is the lowest, taken
                ' from the base rectangles and the thumb height.
                SclBasY2 = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
                SclBasY1 = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(0).Height - TraSclBarBaseRect(2).Height - TraSclBarRect.Height
                ' srcPage is the number of cells visible at once: 6 for the "x5" screens and 5 for
                ' "96", "A6" and "B6".
                Select Case TraMode
                    Case "35", "45", "55", "65"
                        srcPage = 6
                    Case Else
                        srcPage = 5
                End Select
                ' Scrolling happens only when Tra33syutudaiMax exceeds the visible count. This
                ' also keeps the divisor (Tra33syutudaiMax - srcPage) above zero.
                If srcPage < Tra33syutudaiMax Then
                    If e.Delta > 0 Then
                        ' One notch is a delta of 120, so a delta of 240 gives 2. The thumb then
                        ' moves up by the track length divided by the number of hidden rows. For
                        ' example, with SclBasY1 = 400, SclBasY2 = 100, Tra33syutudaiMax = 16 and
                        ' srcPage = 6, that is 300 / 10 = 30 pixels per notch.
                        counter = e.Delta / 120
                        '*********************************
                        TraSclBarRect.Y = TraSclBarRect.Y - (SclBasY1 - SclBasY2) / (Tra33syutudaiMax - srcPage) * counter
                        ' Clamps the thumb at the top of its track so repeated upward notches
                        ' cannot push it past SclBasY2.
                        If TraSclBarRect.Y <= TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height Then
                            TraSclBarRect.Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
                        End If
                        '******************************************inScrBar
                        TraSclBarPos.Y = TraSclBarPos.Y + TraSclCellBMP.Height * counter
                        ' Moving up shifts the list down by one cell height per notch. The offset
                        ' is capped at TraSclFormRect.Y, so the first row cannot move below the
                        ' top of the list area.
                        If TraSclBarPos.Y >= TraSclFormRect.Y Then
                            TraSclBarPos.Y = TraSclFormRect.Y
                        End If
                    ElseIf e.Delta < 0 Then
                        ' A negative delta is divided by -120 so that the notch count stays
                        ' positive. The thumb then moves down by the same per-row step.
                        counter = e.Delta / -120
                        '*********************************
                        TraSclBarRect.Y = TraSclBarRect.Y + (SclBasY1 - SclBasY2) / (Tra33syutudaiMax - srcPage) * counter
                        ' Clamps the thumb at the bottom of its track, the same limit computed as
                        ' SclBasY1.
                        If TraSclBarRect.Y >= TraSclBarBaseRect(0).Y + TraSclBarBaseRect(0).Height - TraSclBarBaseRect(2).Height - TraSclBarRect.Height Then
                            TraSclBarRect.Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(0).Height - TraSclBarBaseRect(2).Height - TraSclBarRect.Height
                        End If
                        '***********************************
                        TraSclBarPos.Y = TraSclBarPos.Y - TraSclCellBMP.Height * counter
                        ' The list offset can move up by at most TraSclFormRect.Height minus the
                        ' height of srcPage cells. For example, with Y = 50, Height = 600, a
                        ' 60-pixel cell and srcPage = 6, the lowest allowed offset is 50 - (600 -
                        ' 360) = -190.
                        If TraSclBarPos.Y < TraSclFormRect.Y - (TraSclFormRect.Height - TraSclCellBMP.Height * srcPage) Then
                            TraSclBarPos.Y = TraSclFormRect.Y - (TraSclFormRect.Height - TraSclCellBMP.Height * srcPage)
                        End If
                    End If
                End If
        End Select
    End Sub
End Class

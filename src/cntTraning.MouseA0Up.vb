' Handles one mouse-up on the training control by testing the stored point pos against hit
' rectangles for the current screen, which is chosen by the string TraMode ("A1" to "A7"). A hit
' usually plays the click sound and updates shared fields such as TraCategoryInt, TraMaruNoInt,
' Tra33qcnt and the answer marks in TraSeiHiBox. It then sets the next TraMode and calls the
' matching ModeSetXX routine before a redraw. In A4, both the end-of-set path and the results path
' copy the current category, circle number, question count, voice path and marks into the WK
' fields before calling CompreteHanteiA0, and the A5 next-question button copies them back, so the
' two sides must stay paired. The Windows Media Player control replays question audio, and
' gUserDB.AddMyFolder stores chosen questions in the user database.
Option Explicit On
Imports WMPLib
Imports System.Runtime.InteropServices
Imports System.Data.SQLite

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Dispatches one mouse-up by TraMode. The A1 branch always returns at its end. The A2 test
    ''' stands alone, while A3 to A7 form one ElseIf chain, so a click that moves A2 to A3 is then
    ''' tested against the A3 areas with the same point. Many paths leave through Exit Sub and so
    ''' skip the Invalidate at the end of their branch.
    ''' </summary>
    Private Sub inSwichTraA0_MouseUP()

        ' Loop index for the slot clears and copies over indexes 0 to 300 in the A3 and A4
        ' branches; the other loops use their own i.
        Dim a As Integer

        ' Category list screen: a click in the list column picks one of eight items, and a click
        ' in the sub area confirms the choice and moves to A2.
        If TraMode = "A1" Then

            Dim gx As Integer
            gx = pos.X

            '難易度分類選択
            If gx >= Tra31ListRect(3).X And gx <= Tra31ListRect(3).X + Tra31ListRect(3).Width Then

                ' The column test above uses the X and width of rectangle 3 for all eight items,
                ' so every item is taken to lie in that one column. Each item is then picked by
                ' its own Y band, and the first band that matches wins.
                Dim gy As Integer
                gy = pos.Y
                '簡単
                If gy >= Tra31ListRect(1).Y And gy <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then


                    ' Each branch first resets slots 1 to 8 to their default images and then puts
                    ' the selected image in the chosen slot, so only the clicked item shows its
                    ' selected image among slots 1 to 8.
                    Tra31ListBmp(1) = My.Resources.A_1_list_1_def
                    Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                    Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                    Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                    Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                    Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                    Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                    Tra31ListBmp(8) = My.Resources.A_1_list_8_def


                    ' Slot 0 gets the chosen item's default image, and rectangle 0 takes that
                    ' image's width. For example, choosing item 1 sets Tra31ListRect(0).Width to
                    ' the width of A_1_list_1_def. Tra31subStr(0) gets that category's explanation
                    ' text.
                    Tra31ListBmp(1) = My.Resources.A_1_list_1_ent
                    Tra31ListBmp(0) = My.Resources.A_1_list_1_def

                    Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                    Tra31subStr(0) = My.Resources.TraKaisetuKajyu1

                    ' Branch n sets TraCategoryInt to n before ModeSetA1 runs, so list items 1 to
                    ' 8 map to categories 1 to 8.
                    TraCategoryInt = 1
                    Call ModeSetA1()

                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                ElseIf gy >= Tra31ListRect(2).Y And gy <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then
                    Tra31ListBmp(1) = My.Resources.A_1_list_1_def
                    Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                    Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                    Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                    Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                    Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                    Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                    Tra31ListBmp(8) = My.Resources.A_1_list_8_def

                    Tra31ListBmp(2) = My.Resources.A_1_list_2_ent
                    Tra31ListBmp(0) = My.Resources.A_1_list_2_def

                    Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                    Tra31subStr(0) = My.Resources.TraKaisetuKajyu2

                    TraCategoryInt = 2
                    Call ModeSetA1()
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                ElseIf gy >= Tra31ListRect(3).Y And gy <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then
                    Tra31ListBmp(1) = My.Resources.A_1_list_1_def
                    Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                    Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                    Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                    Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                    Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                    Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                    Tra31ListBmp(8) = My.Resources.A_1_list_8_def

                    Tra31ListBmp(3) = My.Resources.A_1_list_3_ent
                    Tra31ListBmp(0) = My.Resources.A_1_list_3_def

                    Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                    Tra31subStr(0) = My.Resources.TraKaisetuKajyu3

                    TraCategoryInt = 3
                    Call ModeSetA1()
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                ElseIf gy >= Tra31ListRect(4).Y And gy <= Tra31ListRect(4).Y + Tra31ListRect(4).Height Then

                    Tra31ListBmp(1) = My.Resources.A_1_list_1_def
                    Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                    Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                    Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                    Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                    Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                    Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                    Tra31ListBmp(8) = My.Resources.A_1_list_8_def


                    Tra31ListBmp(4) = My.Resources.A_1_list_4_ent
                    Tra31ListBmp(0) = My.Resources.A_1_list_4_def

                    Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                    Tra31subStr(0) = My.Resources.TraKaisetuKajyu4

                    TraCategoryInt = 4
                    Call ModeSetA1()
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                ElseIf gy >= Tra31ListRect(5).Y And gy <= Tra31ListRect(5).Y + Tra31ListRect(5).Height Then


                    Tra31ListBmp(1) = My.Resources.A_1_list_1_def
                    Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                    Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                    Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                    Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                    Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                    Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                    Tra31ListBmp(8) = My.Resources.A_1_list_8_def

                    Tra31ListBmp(5) = My.Resources.A_1_list_5_ent
                    Tra31ListBmp(0) = My.Resources.A_1_list_5_def

                    Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                    Tra31subStr(0) = My.Resources.TraKaisetuKajyu5

                    TraCategoryInt = 5
                    Call ModeSetA1()
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                ElseIf gy >= Tra31ListRect(6).Y And gy <= Tra31ListRect(6).Y + Tra31ListRect(6).Height Then

                    Tra31ListBmp(1) = My.Resources.A_1_list_1_def
                    Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                    Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                    Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                    Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                    Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                    Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                    Tra31ListBmp(8) = My.Resources.A_1_list_8_def

                    Tra31ListBmp(6) = My.Resources.A_1_list_6_ent
                    Tra31ListBmp(0) = My.Resources.A_1_list_6_def

                    Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                    Tra31subStr(0) = My.Resources.TraKaisetuKajyu6

                    TraCategoryInt = 6
                    Call ModeSetA1()
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                ElseIf gy >= Tra31ListRect(7).Y And gy <= Tra31ListRect(7).Y + Tra31ListRect(7).Height Then

                    Tra31ListBmp(1) = My.Resources.A_1_list_1_def
                    Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                    Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                    Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                    Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                    Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                    Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                    Tra31ListBmp(8) = My.Resources.A_1_list_8_def

                    Tra31ListBmp(7) = My.Resources.A_1_list_7_ent
                    Tra31ListBmp(0) = My.Resources.A_1_list_7_def

                    Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                    Tra31subStr(0) = My.Resources.TraKaisetuKajyu7

                    TraCategoryInt = 7

                    Call ModeSetA1()
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                ElseIf gy >= Tra31ListRect(8).Y And gy <= Tra31ListRect(8).Y + Tra31ListRect(8).Height Then


                    Tra31ListBmp(1) = My.Resources.A_1_list_1_def
                    Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                    Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                    Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                    Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                    Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                    Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                    Tra31ListBmp(8) = My.Resources.A_1_list_8_def

                    Tra31ListBmp(8) = My.Resources.A_1_list_8_ent
                    Tra31ListBmp(0) = My.Resources.A_1_list_8_def

                    Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                    Tra31subStr(0) = My.Resources.TraKaisetuKajyu8

                    ' Item 8 is the last category. The next-question paths in A3 and A4 cap
                    ' TraCategoryInt at 8 and never move past it.
                    TraCategoryInt = 8

                    Call ModeSetA1()

                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                End If


            ElseIf gx >= Tra31subRect(0).X And gx <= Tra31subRect(0).X + Tra31subRect(0).Width Then

                ' The confirm area is reached only when the X test on the list column fails,
                ' because the two X tests form an If/ElseIf pair.
                Dim gy As Integer
                gy = pos.Y

                If gy >= Tra31subRect(0).Y And gy <= Tra31subRect(0).Y + Tra31subRect(0).Height Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                    '○番号更新↓
                    TraMaruNoInt = TraCategoryInt

                    ' The circle number starts equal to the chosen category, so category 3 gives
                    ' TraMaruNoInt 3. Both values advance together when a set is finished from A3
                    ' or A4. stDate is stamped with the current time on each entry to A2 and A3.
                    TraMode = "A2"
                    Call ModeSetA2()
                    stDate = DateTime.Now
                End If

            End If

            ' Any click in A1, whether it hit a button or not, redraws and returns, so no later
            ' mode block sees this point.
            Me.Invalidate()
            Return
        End If


        '音声説明スクリーン　x4
        If TraMode = "A2" Then


            ' Audio explanation screen. The start-comment button, the two start buttons and the
            ' shuffle box are each tested on their own. The start buttons switch to A3 without
            ' returning, so the A3 block further down checks the same point again.
            Dim gy As Integer
            gy = pos.Y()
            Dim gx As Integer
            'スタートコメント(Traning)
            If gy >= Tra322StartRect.Y And gy <= Tra322StartRect.Y + Tra322StartRect.Height Then

                gx = pos.X

                If gx >= Tra322StartRect.X And gx <= Tra322StartRect.X + Tra322StartRect.Width Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                    ' Only this path sets TraGuidDspSWInstance to True before the guide popup
                    ' opens. The popup event is kept in hPopupEvent, and the handler returns
                    ' without a redraw.
                    TraGuidDspSWInstance = True
                    TraModeInstance = "A2" '前のモードをポップアップで使用するため


                    Dim hChild As frmGuide
                    hChild = PopupScreen(PopupType.Guide, "")
                    hPopupEvent = popupEventInstance
                    Exit Sub

                End If

            End If

            ' Both start buttons share the Y band of Tra32StartMRect, and the X test then picks
            ' StartM (Tra93ZenbunSW False) or StartF (True). The flag is set before the guide
            ' check and before DBA3set runs.
            If gy >= Tra32StartMRect.Y And gy <= Tra32StartMRect.Y + Tra32StartMRect.Height Then

                gx = pos.X

                If gx >= Tra32StartMRect.X And gx <= Tra32StartMRect.X + Tra32StartMRect.Width Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                    Tra93ZenbunSW = False

                    TraModeInstance = "A2" '前のモードをポップアップで使用するため

                    ' While TraGuidChkSWInstance is False, a start press shows the guide popup and
                    ' returns instead of starting, so the screen stays on A2 with Tra93ZenbunSW
                    ' already set for the next press.
                    If TraGuidChkSWInstance = False Then

                        Dim hChild As frmGuide
                        hChild = PopupScreen(PopupType.Guide, "")
                        hPopupEvent = popupEventInstance
                        Exit Sub

                    End If
                    ' DBA3set runs before ModeSetA3. The wait cursor is shown across both calls
                    ' and restored afterwards.
                    Cursor.Current = Cursors.WaitCursor


                    TraMode = "A3"
                    Call DBA3set()
                    Call ModeSetA3()

                    Cursor.Current = Cursors.Default

                    stDate = DateTime.Now

                ElseIf gx >= Tra32StartFRect.X And gx <= Tra32StartFRect.X + Tra32StartFRect.Width Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                    Tra93ZenbunSW = True

                    TraModeInstance = "A2" '前のモードをポップアップで使用するため

                    If TraGuidChkSWInstance = False Then

                        Dim hChild As frmGuide
                        hChild = PopupScreen(PopupType.Guide, "")
                        hPopupEvent = popupEventInstance
                        Exit Sub

                    End If

                    Cursor.Current = Cursors.WaitCursor
                    TraMode = "A3"
                    Call DBA3set()
                    Call ModeSetA3()
                    Cursor.Current = Cursors.Default
                    stDate = DateTime.Now

                End If

            End If

            'シャッフルチェックbox
            If gy >= TraNaviRect.Y And gy <= TraNaviRect.Y + TraNaviRect.Height Then

                ' Flips Tra92RndChakSW and swaps the checkbox bitmap to match, so False becomes
                ' True with the on image and True becomes False with the off image. This is the
                ' only redraw in the A2 block.
                gx = pos.X()

                If gx >= TraNaviRect.X And gx <= TraNaviRect.X + TraNaviRect.Width Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    Select Case Tra92RndChakSW
                        Case False
                            Tra92RndChakSW = True
                            TraNaviBMP = My.Resources._9_2_ChakBox_on
                        Case True
                            Tra92RndChakSW = False
                            TraNaviBMP = My.Resources._9_2_ChakBox_off
                    End Select
                    Me.Invalidate()
                End If

            End If

        End If


        '文字抜きスクリーン
        If TraMode = "A3" Then
            ' Fill-in screen. Each key box is tested first by its Y band and then by its X range
            ' offset by Tra93ZeroRect.X, because box X values are relative to that origin while
            ' box Y values are absolute.
            Dim gx, gy As Integer


            ' The loop has no Exit For, so if boxes overlap, the last hit wins. A hit on a box
            ' whose text is a single space, or whose answer is "_", ends the whole handler, not
            ' just the loop.
            For i = 0 To TraiKeyMax

                gy = pos.Y

                If gy >= Tra93BoxRect(i).Y And gy <= Tra93BoxRect(i).Y + Tra93BoxRect(i).Height Then

                    gx = pos.X

                    If gx >= Tra93ZeroRect.X + Tra93BoxRect(i).X And gx <= Tra93ZeroRect.X + Tra93BoxRect(i).X + Tra93BoxRect(i).Width Then

                        If Tra93BoxStr(i) = " " Then Exit Sub

                        If TraABoxStr(i) = "_" Then Exit Sub

                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                        ' TraiKeyPos becomes the index of the clicked box, in the range 0 to
                        ' TraiKeyMax.
                        TraiKeyPos = i


                        Me.Invalidate()

                    End If


                End If
            Next

            '**********************探究　音声再生
            Dim gy2 As Integer

            'Replay
            gy2 = pos.Y
            ' Replay is refused while the player reports playState 9, 10 or 3, or while
            ' TraMaruBatuTimer is enabled. These early returns leave the current playback and
            ' timer as they are.
            If gy2 >= Tra33ReplayRect.Y And gy2 <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then

                Dim gx2 As Integer
                gx2 = pos.X()

                If gx2 >= Tra33ReplayRect.X And gx2 <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then


                    If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub

                    If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub

                    If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub

                    '正解丸バッチタイマースタート中なら処理させない
                    If TraMaruBatuTimer.Enabled = True Then Exit Sub

                    ' TraVoiceTmp holds the current question's audio path. The A4 end paths save
                    ' this same value into TraVoiceWKStr.
                    AxWindowsMediaPlayer1.URL = TraVoiceTmp


                    ' 最後の問題再生後2度再生するとタイマーが11秒で停止するので　下記追加
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    AxWindowsMediaPlayer1.Ctlcontrols.stop()

                    TraPichcont()

                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0 '明示的に0秒に移動

                    ' Every replay sets gCurWMPMaxVolume to 100 and passes it to frmVolume, so the
                    ' shared value and the player volume match. The wait cursor set just after is
                    ' not reset anywhere in this method.
                    gCurWMPMaxVolume = 100
                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                    Cursor.Current = Cursors.WaitCursor
                    AxWindowsMediaPlayer1.Ctlcontrols.play()

                End If

            End If

            Dim gx1 As Integer = pos.X
            ' The unit-name, hint-toggle and explanation areas all sit inside the X band of
            ' Tra33QRect(1). Rectangle 2 and the explanation area are tested only inside that
            ' band.
            If gx1 >= Tra33QRect(1).X And gx1 <= Tra33QRect(1).X + Tra33QRect(1).Width Then

                gy = pos.Y
                '単元名ボタン
                If gy >= Tra33QRect(1).Y And gy <= Tra33QRect(1).Y + Tra33QRect(1).Height Then

                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                    ' TraHintSW(TraHintCnt) is set before the count moves, so each press marks the
                    ' next slot. With TraQuestCnt 3, presses give counts 1, 2 and 3, and the count
                    ' then stays at 3. Later presses keep setting TraHintSW(3), so the array needs
                    ' an index equal to TraQuestCnt.
                    If TraHintSW(TraHintCnt) = False Then
                        TraHintSW(TraHintCnt) = True
                    End If


                    TraHintCnt = TraHintCnt + 1

                    '回数制限
                    If TraHintCnt >= TraQuestCnt Then
                        TraHintCnt = TraQuestCnt
                    End If

                    Me.Invalidate()

                ElseIf gy >= Tra33QRect(2).Y And gy <= Tra33QRect(2).Y + Tra33QRect(2).Height Then

                    ' Each press here flips Tra93HintSW(1). The explanation area below only ever
                    ' sets Tra93HintSW(2) to True, and nothing in this method clears it.
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                    'トグルボタン化への修正
                    Select Case Tra93HintSW(1)
                        Case False
                            Tra93HintSW(1) = True
                        Case True
                            Tra93HintSW(1) = False
                    End Select
                    Me.Invalidate()

                Else

                    ' The explanation area is tested only when Y misses both Tra33QRect rows and X
                    ' is still inside the rectangle-1 band.
                    If gy >= TraA3kaisetuRect.Y And gy <= TraA3kaisetuRect.Y + TraA3kaisetuRect.Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        Tra93HintSW(2) = True

                        Tra93HintSW(2) = True

                    End If

                End If
            End If


            '次の問題へ
            Dim gy1 As Integer = pos.Y

            ' Back and next share the Y band of Tra35ReTryRect. The next button is tested only
            ' when X misses the back button.
            If gy1 >= Tra35ReTryRect.Y And gy1 <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then

                gx1 = pos.X()


                'もどる
                If gx1 >= Tra35ReTryRect.X And gx1 <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then

                    ' Back works only while Debug2SW is True. At question 0 the count is clamped
                    ' back to 0 and nothing else happens. Otherwise audio and Timer1 stop, and
                    ' ModeSetA3 runs for the lower Tra33qcnt.
                    If Debug2SW = False Then Exit Sub

                    Tra33qcnt = Tra33qcnt - 1

                    Select Case Tra33qcnt

                        Case Is < 0
                            Tra33qcnt = 0
                        Case Else

                            PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)


                            AxWindowsMediaPlayer1.Ctlcontrols.stop()
                            Timer1.Enabled = False

                            TraMode = "A3"
                            Call ModeSetA3()
                    End Select

                Else



                    'すすむ
                    If gx1 >= Tra35NextTryRect.X And gx1 <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then

                        ' Stops the Se2 buffer before the count moves, whether or not the set ends
                        ' on this press.
                        StopSound(SoundBuffer.Se2)

                        Tra33qcnt = Tra33qcnt + 1

                        Select Case Tra33qcnt
                            ' Passing the last index ends the set. For example, with
                            ' Tra33syutudaiMax 10, qcnt 9 becomes 10, is clamped to 9, and then
                            ' category 3 moves to 4 with qcnt reset to 0. At category 8,
                            ' TraA4endSW is set and the handler returns with qcnt clamped, without
                            ' a sound or a redraw.
                            Case Is > Tra33syutudaiMax - 1
                                Tra33qcnt = Tra33syutudaiMax - 1


                                'カテゴリーMaxの処理
                                If TraCategoryInt = 8 Then

                                    TraA4endSW = True
                                    Exit Sub

                                Else

                                    TraA4endSW = False

                                End If


                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                                TraMode = "A3"
                                TraCategoryInt = TraCategoryInt + 1
                                Tra33qcnt = 0

                                'カテゴリーMaxの処理
                                If TraCategoryInt >= 8 Then TraCategoryInt = 8


                                '丸番号を＋１
                                TraMaruNoInt = TraMaruNoInt + 1

                                ' Both counters are capped at 8, so they stop rising at the last
                                ' category.
                                If TraMaruNoInt >= 8 Then TraMaruNoInt = 8

                                ' Clears answer marks 0 to 300 before DBA3set loads the next
                                ' category, so the new set starts with no marks.
                                For a = 0 To 300
                                    TraSeiHiBox(a) = ""
                                Next

                                'DB入替
                                Call DBA3set()

                                Call ModeSetA3()
                                Exit Sub
                            Case Else
                                ' Still within the set: audio and Timer1 stop, the mode stays A3,
                                ' and ModeSetA3 runs for the new Tra33qcnt.
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Timer1.Enabled = False
                                TraMode = "A3"
                                Call ModeSetA3()

                        End Select
                    End If

                End If

            End If

            '*****************************************************************************
            '
            '丸ばつ　指導画面　　解説画面
            '
            '******************************************************************************
        ElseIf TraMode = "A4" Then


            '********************* Replay

            Dim gy2 As Integer
            ' Result screen. Replay here works like the A3 replay: the same refusals, the same
            ' play/stop sequence, volume 100 and the wait cursor.
            gy2 = pos.Y


            If gy2 >= Tra33ReplayRect.Y And gy2 <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then

                Dim gx2 As Integer
                gx2 = pos.X()

                If gx2 >= Tra33ReplayRect.X And gx2 <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then


                    If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub

                    If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub

                    If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub

                    '正解丸バッチタイマースタート中なら処理させない
                    If TraMaruBatuTimer.Enabled = True Then Exit Sub

                    AxWindowsMediaPlayer1.URL = TraVoiceTmp

                    '最後の問題再生後2度再生するとタイマーが11秒で停止するので　下記追加
                    AxWindowsMediaPlayer1.Ctlcontrols.play()
                    AxWindowsMediaPlayer1.Ctlcontrols.stop()

                    TraPichcont()

                    AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0 '明示的に0秒に移動

                    gCurWMPMaxVolume = 100
                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                    Cursor.Current = Cursors.WaitCursor
                    AxWindowsMediaPlayer1.Ctlcontrols.play()

                End If

            End If


            Dim gx As Integer
            gx = pos.X
            ' Rectangle 1 returns to A3 without changing Tra33qcnt. Rectangle 2 adds the current
            ' question to the user's folder.
            If gx >= Tra33QRect(1).X And gx <= Tra33QRect(1).X + Tra33QRect(1).Width Then

                Dim gy As Integer
                gy = pos.Y

                '単元名ボタン
                If gy >= Tra33QRect(1).Y And gy <= Tra33QRect(1).Y + Tra33QRect(1).Height Then

                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                    TraMode = "A3"
                    Call ModeSetA3()

                ElseIf gy >= Tra33QRect(2).Y And gy <= Tra33QRect(2).Y + Tra33QRect(2).Height Then

                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)

                    'myフォルダに登録
                    Dim folderItem As New userDB.structMyFolder()
                    With folderItem
                        .studyItemGroup = 4
                        .studyItemDetail = 0
                        ' Both IDs come from column 13 of the current question row, sub-fields 1
                        ' and 4. CInt throws InvalidCastException if either one is not numeric.
                        .itemNo = CInt(TraDB2str(Tra33qcnt, 13, 1))    '登録
                        .no = CInt(TraDB2str(Tra33qcnt, 13, 4))
                    End With


                    ' The value returned by AddMyFolder picks the message: 1 means added, 2 means
                    ' already present, and any other value means failure. Each message names the
                    ' question by TraDB2str column 1.
                    Dim ret = gUserDB.AddMyFolder(folderItem)

                    Select Case ret
                        Case 1
                            MsgBox(TraDB2str(Tra33qcnt, 1, 0) & vbCrLf & "をマイフォルダに登録しました", , TraDialogTitle)
                        Case 2
                            MsgBox(TraDB2str(Tra33qcnt, 1, 0) & vbCrLf & "はすでに登録されています", , TraDialogTitle)
                        Case Else
                            MsgBox(TraDB2str(Tra33qcnt, 1, 0) & vbCrLf & "の登録に失敗しました", , TraDialogTitle)
                    End Select
                End If
            End If


            Dim gy1 As Integer
            gy1 = pos.Y

            Dim gx1 As Integer
            'もどる
            If gy1 >= Tra35ReTryRect.Y And gy1 <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then

                gx1 = pos.X()

                If gx1 >= Tra35ReTryRect.X And gx1 <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then

                    ' Follows the same back rule as A3: it needs Debug2SW, clamps at 0 without a
                    ' sound, and otherwise stops audio and Timer1 and re-enters A3.
                    If Debug2SW = False Then Exit Sub

                    Tra33qcnt = Tra33qcnt - 1

                    Select Case Tra33qcnt

                        Case Is < 0
                            Tra33qcnt = 0
                        Case Else
                            PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                            AxWindowsMediaPlayer1.Ctlcontrols.stop()

                            Timer1.Enabled = False

                            TraMode = "A3"
                            Call ModeSetA3()


                    End Select

                ElseIf gx1 >= Tra35NextTryRect.X And gx1 <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                    ' Unlike A3, the click sound plays before the range check, and the end of the
                    ' set goes to the completion step instead of the next category.
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    Tra33qcnt = Tra33qcnt + 1

                    Select Case Tra33qcnt

                        Case Is > Tra33syutudaiMax - 1

                            Tra33qcnt = Tra33syutudaiMax - 1


                            '完了シーンへ

                            TraCategryWk = TraCategoryInt
                            ' Takes a snapshot of the current set in the WK fields: category,
                            ' circle number, question count, voice path and marks 0 to 300. The A5
                            ' next-question button restores exactly these fields.
                            TraMaruNoWK = TraMaruNoInt
                            TraSyutudaiMaxWK = Tra33syutudaiMax
                            TraVoiceWKStr = TraVoiceTmp

                            For a = 0 To 300
                                TraSeihiBoxWK(a) = TraSeiHiBox(a)
                            Next

                            ' This path sets TraA5playSW to False. The results button below sets
                            ' it to True, and A5 offers its next-question button only when it is
                            ' True.
                            TraA5playSW = False

                            'A0の処理を呼ぶ
                            CompreteHanteiA0()
                            Exit Sub

                        Case Else

                            AxWindowsMediaPlayer1.Ctlcontrols.stop()
                            Timer1.Enabled = False

                            TraMode = "A3"
                            Call ModeSetA3()


                    End Select

                End If

            End If

            gx = pos.X
            '再挑戦ボタン用iDoman
            If gx >= Tra93ReIdeomRect.X And gx <= Tra93ReIdeomRect.X + Tra93ReIdeomRect.Width Then

                ' The retry, next and results buttons share the X band of Tra93ReIdeomRect.
                ' wait(150) runs before the Y test. The Exit Sub at the end of this block means
                ' any click in this band ends the handler, even when no button is hit.
                wait(150)

                Dim gy As Integer
                gy = pos.Y

                If gy >= Tra93ReIdeomRect.Y And gy <= Tra93ReIdeomRect.Y + Tra93ReIdeomRect.Height Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    'もう一度、再挑戦(1)
                    Tra33qcnt = 0
                    ' Retry resets Tra33qcnt to 0 and goes back to A1 for a new choice.
                    ' TraCategoryInt and TraMaruNoInt keep their values.
                    TraMode = "A1"
                    Call ModeSetA1()
                ElseIf gy >= Tra93NextQRect.Y And gy <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                    ' This button plays 1click.wav first. Only at the last question, and with
                    ' TraA4endSW False, does it also play 1click1.wav and advance to the next
                    ' category like the A3 path, clearing the marks and reloading with DBA3set. In
                    ' every other case the press only plays the first sound.
                    PlaySound(SEWavFolderStr & "1click.wav", SoundBuffer.Se1)

                    If Tra33syutudaiMax - 1 <= Tra33qcnt Then
                        If TraA4endSW = False Then
                            PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                            TraMode = "A3"
                            TraCategoryInt = TraCategoryInt + 1
                            Tra33qcnt = 0
                            'カテゴリーMaxの処理
                            If TraCategoryInt >= 8 Then TraCategoryInt = 8
                            '丸番号を＋１
                            TraMaruNoInt = TraMaruNoInt + 1
                            If TraMaruNoInt >= 8 Then TraMaruNoInt = 8
                            For i = 0 To 300
                                TraSeiHiBox(i) = ""
                            Next
                            'DB入替
                            Call DBA3set()
                            Call ModeSetA3()
                        End If
                    End If
                ElseIf gy >= Tra93seisekiRect.Y And gy <= Tra93seisekiRect.Y + Tra93seisekiRect.Height Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    '成績画面へ

                    TraCategryWk = TraCategoryInt
                    TraMaruNoWK = TraMaruNoInt
                    TraSyutudaiMaxWK = Tra33syutudaiMax
                    TraVoiceWKStr = TraVoiceTmp

                    For i = 0 To 300
                        TraSeihiBoxWK(i) = TraSeiHiBox(i)
                    Next

                    ' The results path takes the same snapshot as the end-of-set path but sets
                    ' TraA5playSW to True, so A5 can return to this set.
                    TraA5playSW = True

                    'A0の処理を呼ぶ
                    CompreteHanteiA0()
                    Exit Sub
                End If
                Exit Sub
            End If


        ElseIf TraMode = "A5" Then

            ' When A5 was reached through the results button, the next-question button restores
            ' the WK snapshot and reopens A3 on the saved set. Tra33qcnt is not part of the
            ' snapshot and keeps its current value.
            If TraA5playSW = True Then
                Dim gx1 As Integer
                Dim gy1 As Integer

                '次の問題へ完了時
                gy1 = pos.Y
                If gy1 >= Tra93NextQRect.Y And gy1 <= Tra93NextQRect.Y + Tra93NextQRect.Height Then

                    gx1 = pos.X()

                    If gx1 >= Tra93NextQRect.X And gx1 <= Tra93NextQRect.X + Tra93NextQRect.Width Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMode = "A3"

                        '’復元処理　ワーク値をカレント値に
                        TraCategoryInt = TraCategryWk
                        TraMaruNoInt = TraMaruNoWK
                        Tra33syutudaiMax = TraSyutudaiMaxWK
                        TraVoiceTmp = TraVoiceWKStr

                        For i = 0 To 300
                            TraSeiHiBox(i) = TraSeihiBoxWK(i)
                        Next
                        Call ModeSetA3()
                        Exit Sub
                    End If
                End If
            End If

            Dim gx As Integer
            gx = pos.X
            ' The menu and select buttons share the X band of Tra95ToMenuRect. Both call
            ' CheckCongratulations and reset Tra33qcnt; menu goes to mode 81 and select goes to
            ' A1. Neither returns, so the grid loop below still tests the same point.
            If gx >= Tra95ToMenuRect.X And gx <= Tra95ToMenuRect.X + Tra95ToMenuRect.Width Then

                wait(150)


                Dim gy As Integer
                gy = pos.Y

                If gy >= Tra95ToMenuRect.Y And gy <= Tra95ToMenuRect.Y + Tra95ToMenuRect.Height Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    CheckCongratulations()
                    TraMode = "81"
                    Tra33qcnt = 0
                    Call ModeSet81()

                ElseIf gy >= Tra95ToSelectRect.Y And gy <= Tra95ToSelectRect.Y + Tra95ToSelectRect.Height Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    CheckCongratulations()
                    Tra33qcnt = 0
                    TraMode = "A1"
                    Call ModeSetA1()
                End If
            End If

            ' Results grid with three columns, each picked by the X range of its row-0 cell, and
            ' five rows, each picked by its cell's Y band. Cell (c, r) opens A6 with TraMaruNoInt
            ' = r * 3 + c + 1, so (1, 3) gives 11 and (2, 2) gives 9. Cells (1, 3), (1, 4), (2, 2)
            ' and (2, 3) act only when TraCategoryInt is 1.
            For i = 0 To 4
                Dim gy As Integer
                gy = pos.Y
                gx = pos.X

                If gx >= Tra95subRect(0, 0).X And gx <= Tra95subRect(0, 0).X + Tra95subRect(0, 0).Width Then

                    If gy >= Tra95subRect(0, 0).Y And gy <= Tra95subRect(0, 0).Y + Tra95subRect(0, 0).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 1
                        TraMode = "A6"
                        Call ModeSetA6()
                        Exit Sub

                    ElseIf gy >= Tra95subRect(0, 1).Y And gy <= Tra95subRect(0, 1).Y + Tra95subRect(0, 1).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 4
                        TraMode = "A6"
                        Call ModeSetA6()

                        Exit Sub
                    ElseIf gy >= Tra95subRect(0, 2).Y And gy <= Tra95subRect(0, 2).Y + Tra95subRect(0, 2).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 7
                        TraMode = "A6"
                        Call ModeSetA6()

                        Exit Sub
                    ElseIf gy >= Tra95subRect(0, 3).Y And gy <= Tra95subRect(0, 3).Y + Tra95subRect(0, 3).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 10
                        TraMode = "A6"
                        Call ModeSetA6()

                        Exit Sub
                    ElseIf gy >= Tra95subRect(0, 4).Y And gy <= Tra95subRect(0, 4).Y + Tra95subRect(0, 4).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 13
                        TraMode = "A6"
                        Call ModeSetA6()

                        Exit Sub
                    End If
                ElseIf gx >= Tra95subRect(1, 0).X And gx <= Tra95subRect(1, 0).X + Tra95subRect(1, 0).Width Then
                    If gy >= Tra95subRect(1, 0).Y And gy <= Tra95subRect(1, 0).Y + Tra95subRect(1, 0).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 2
                        TraMode = "A6"
                        Call ModeSetA6()
                        Exit Sub
                    ElseIf gy >= Tra95subRect(1, 1).Y And gy <= Tra95subRect(1, 1).Y + Tra95subRect(1, 1).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 5
                        TraMode = "A6"
                        Call ModeSetA6()
                        Exit Sub
                    ElseIf gy >= Tra95subRect(1, 2).Y And gy <= Tra95subRect(1, 2).Y + Tra95subRect(1, 2).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 8
                        TraMode = "A6"
                        Call ModeSetA6()
                        Exit Sub
                    ElseIf gy >= Tra95subRect(1, 3).Y And gy <= Tra95subRect(1, 3).Y + Tra95subRect(1, 3).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        If TraCategoryInt = 1 Then
                            TraMaruNoInt = 11
                            TraMode = "A6"
                            Call ModeSetA6()
                            Exit Sub
                        End If
                    ElseIf gy >= Tra95subRect(1, 4).Y And gy <= Tra95subRect(1, 4).Y + Tra95subRect(1, 4).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        If TraCategoryInt = 1 Then
                            TraMaruNoInt = 14
                            TraMode = "A6"
                            Call ModeSetA6()
                            Exit Sub
                        End If
                    End If
                ElseIf gx >= Tra95subRect(2, 0).X And gx <= Tra95subRect(2, 0).X + Tra95subRect(2, 0).Width Then
                    If gy >= Tra95subRect(2, 0).Y And gy <= Tra95subRect(2, 0).Y + Tra95subRect(2, 0).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 3
                        TraMode = "A6"
                        Call ModeSetA6()
                        Exit Sub
                    ElseIf gy >= Tra95subRect(2, 1).Y And gy <= Tra95subRect(2, 1).Y + Tra95subRect(2, 1).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        TraMaruNoInt = 6
                        TraMode = "A6"
                        Call ModeSetA6()

                        Exit Sub
                    ElseIf gy >= Tra95subRect(2, 2).Y And gy <= Tra95subRect(2, 2).Y + Tra95subRect(2, 2).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        If TraCategoryInt = 1 Then
                            TraMaruNoInt = 9
                            TraMode = "A6"
                            Call ModeSetA6()
                            Exit Sub
                        End If
                    ElseIf gy >= Tra95subRect(2, 3).Y And gy <= Tra95subRect(2, 3).Y + Tra95subRect(2, 3).Height Then
                        PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                        If TraCategoryInt = 1 Then
                            TraMaruNoInt = 12
                            TraMode = "A6"
                            Call ModeSetA6()
                            Exit Sub
                        End If
                    End If
                End If

            Next

            ' Reached when no grid cell returned; redraws the A5 screen.
            Me.Invalidate()

        ElseIf TraMode = "A6" Then

            '次の問題へ
            Dim gx, gy As Integer
            ' Answer list screen. The next button goes back to A5 through CheckCongratulations and
            ' ModeSetA5. The menu and select buttons reset Tra33qcnt and leave for 81 or A1. Each
            ' of these returns at once.
            gy = pos.Y
            If gy >= Tra35NextTryRect.Y And gy <= Tra35NextTryRect.Y + Tra35NextTryRect.Height Then

                gx = pos.X

                If gx >= Tra35NextTryRect.X And gx <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    CheckCongratulations()
                    TraMode = "A5"
                    Call ModeSetA5()
                    Exit Sub

                End If
            End If

            Dim gx2, gy2 As Integer

            gx2 = pos.X
            If gx2 >= Tra95ToMenuRect.X And gx2 <= Tra95ToMenuRect.X + Tra95ToMenuRect.Width Then

                gy2 = pos.Y
                If gy2 >= Tra95ToMenuRect.Y And gy2 <= Tra95ToMenuRect.Y + Tra95ToMenuRect.Height Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    Tra33qcnt = 0
                    CheckCongratulations()
                    TraMode = "81"
                    Call ModeSet81()
                    Exit Sub
                ElseIf gy2 >= Tra95ToSelectRect.Y And gy2 <= Tra95ToSelectRect.Y + Tra95ToSelectRect.Height Then
                    PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)
                    Tra33qcnt = 0
                    CheckCongratulations()
                    TraMode = "A1"
                    Call ModeSetA1()
                    Exit Sub
                End If
            End If

            ' Only rows whose mark is ○ or × are hit-tested. For such a row, a Y outside
            ' TraSclFormRect.Y to TraSclFormRect.Y + 270 ends the handler at once, skipping the
            ' scroll handling and the redraw below.
            For i = 0 To Tra33syutudaiMax - 1

                Select Case TraSeiHiBox(i)

                    '****************************文き丸バツボタン処理
                    Case "○", "×"

                        'スクロールバーがポップアップを出せられる箇所にあるかどうかのその場所のチェック　ここだけは先頭に持ってきてチェック

                        gy = pos.Y
                        If gy < TraSclFormRect.Y Then Exit Sub
                        If gy > TraSclFormRect.Y + 270 Then Exit Sub

                        'voiceアイコンの処理↓
                        gx = pos.X

                        '丸とバツの処理

                        If gy >= Tra35VoiceIconRect(i).Y + TraSclBarPos.Y And gy <= Tra35VoiceIconRect(i).Y + Tra35VoiceIconRect(i).Height + TraSclBarPos.Y Then

                            ' Icon Y values are shifted by TraSclBarPos.Y to follow the scrolled
                            ' list, while X values are used unchanged. The voice and folder icons
                            ' share the voice icon's Y band and are told apart by X alone.
                            If gx >= Tra35VoiceIconRect(i).X And gx <= Tra35VoiceIconRect(i).X + Tra35VoiceIconRect(i).Width Then

                                '再生中はもう一度押しても鳴らさない
                                If AxWindowsMediaPlayer1.playState = 9 Then Exit Sub

                                If AxWindowsMediaPlayer1.playState = 10 Then Exit Sub

                                If AxWindowsMediaPlayer1.playState = 3 Then Exit Sub

                                ' Plays row i's audio from TraDB2str(i, 0, 0) with the same
                                ' play/stop, position reset and volume steps as the replay
                                ' buttons, then sets TraDspWait to 14 and returns.
                                AxWindowsMediaPlayer1.URL = TraDB2str(i, 0, 0)

                                AxWindowsMediaPlayer1.Ctlcontrols.play()
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                TraPichcont()
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0 '明示的に0秒に移動


                                gCurWMPMaxVolume = 100
                                frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                Cursor.Current = Cursors.WaitCursor

                                AxWindowsMediaPlayer1.Ctlcontrols.play()

                                '再生ウェイトの定数セット
                                TraDspWait = 14

                                Exit Sub

                            ElseIf gx >= Tra35MyFolderIconRect(i).X And gx <= Tra35MyFolderIconRect(i).X + Tra35MyFolderIconRect(i).Width Then

                                PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1)


                                ' Registers row i, not Tra33qcnt, using the same group 4, detail 0
                                ' and column 13 sub-fields as the A4 folder button.
                                Dim folderItem As New userDB.structMyFolder()
                                With folderItem
                                    .studyItemGroup = 4
                                    .studyItemDetail = 0
                                    .itemNo = CInt(TraDB2str(i, 13, 1))    '登録
                                    .no = CInt(TraDB2str(i, 13, 4))
                                End With

                                Dim ret = gUserDB.AddMyFolder(folderItem)

                                Select Case ret
                                    Case 1
                                        MsgBox(TraDB2str(i, 1, 0) & vbCrLf & "をマイフォルダに登録しました", , TraDialogTitle)
                                    Case 2
                                        MsgBox(TraDB2str(i, 1, 0) & vbCrLf & "はすでに登録されています", , TraDialogTitle)
                                    Case Else
                                        MsgBox(TraDB2str(i, 1, 0) & vbCrLf & "の登録に失敗しました", , TraDialogTitle)
                                End Select

                            End If
                        End If
                End Select

            Next 'For文

            ' Scroll handling runs only when there are more than five questions. After
            ' TraScrollBerUpDownObj, TraSclBarOn and TraReverOn are cleared on every mouse-up that
            ' gets this far.
            If Tra33syutudaiMax > 5 Then

                TraScrollBerUpDownObj()

                TraSclBarOn = False
                TraReverOn = False
            End If

            '再描画
            Me.Invalidate()

        ElseIf TraMode = "A7" Then


            ' Screen with the results button. A press clears TraRirekiRootSW and then either goes
            ' back with ChangePrevScreen when TraCompretSW is False, or runs ALLComp_Hantei and
            ' clears TraCompretSW, so a second press while A7 is still shown takes the
            ' ChangePrevScreen path.
            Dim gx As Integer
            Dim gy As Integer = pos.Y
            If gy >= Tra37seisekiRect.Y And gy <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then

                gx = pos.X()

                If gx >= Tra37seisekiRect.X And gx <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then


                    TraRirekiRootSW = False ' 履歴から来ていたフラグをリセット 

                    If TraCompretSW = False Then

                        ChangePrevScreen()
                        Exit Sub
                    End If

                    Call ALLComp_Hantei()
                    TraCompretSW = False

                End If
            End If

            '再描画
            Me.Invalidate()
        End If

    End Sub


End Class

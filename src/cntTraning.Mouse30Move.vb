' Repaints the chapter 3 training screens as the mouse moves, so that buttons and list entries
' show their hover image. The method takes no arguments and reads the shared field pos as the
' cursor position. TraMode picks the screen. Each branch first puts its buttons back to their
' default bitmaps and then swaps in the "_ovr" bitmap for whichever element contains pos. In modes
' 341, 342 and 35 a held lever, seek knob, volume knob or scroll bar also follows the cursor. Most
' branches finish with Me.Invalidate so that the paint code redraws from the bitmap fields.
Option Strict Off
Option Explicit On

Imports WMPLib
Imports System.Data.SQLite

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '3章イベント移動
    Private Sub inSwichTra30_MouseMove()

        ' TraMode is matched as a string. Any mode not listed here falls through with no image
        ' change and no repaint.
        Select Case TraMode
            'マウスカーソル変更
            '3-1
            Case "31"
                ' All five list entries are reset on every move, so an entry the cursor has just
                ' left loses its hover image.
                Tra31ListBmp(1) = My.Resources._3_1_list_1_def
                Tra31ListBmp(2) = My.Resources._3_1_list_2_def
                Tra31ListBmp(3) = My.Resources._3_1_list_3_def
                Tra31ListBmp(4) = My.Resources._3_1_list_4_def
                Tra31ListBmp(5) = My.Resources._3_1_list_5_def

                ' The entry for the current category gets the "_ent" image as its resting state,
                ' and a hover set below then replaces it.
                Select Case TraCategoryInt
                    Case 1
                        Tra31ListBmp(1) = My.Resources._3_1_list_1_ent
                    Case 2
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_ent
                    Case 3
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_ent
                    Case 4
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_ent
                    Case 5
                        Tra31ListBmp(5) = My.Resources._3_1_list_5_ent
                    ' A category outside 1 to 5 marks the first entry, so one entry is always
                    ' shown as current.
                    Case Else
                        Tra31ListBmp(1) = My.Resources._3_1_list_1_ent
                End Select

                ' Indices 0 to 2 and 3 to 5 are two columns of the same three buttons, so each
                ' image appears twice.
                Tra31subBMP(0) = My.Resources._3_1_daybtn1_def
                Tra31subBMP(1) = My.Resources._3_1_daybtn2_def
                Tra31subBMP(2) = My.Resources._3_1_daybtn3_def
                Tra31subBMP(3) = My.Resources._3_1_daybtn1_def
                Tra31subBMP(4) = My.Resources._3_1_daybtn2_def
                Tra31subBMP(5) = My.Resources._3_1_daybtn3_def

                'チェック1
                Tra31subMarkBMP(0) = My.Resources._3_1_daybtn1_def_conp
                Tra31subMarkBMP(1) = My.Resources._3_1_daybtn2_def_conp
                Tra31subMarkBMP(2) = My.Resources._3_1_daybtn3_def_conp
                Tra31subMarkBMP(3) = My.Resources._3_1_daybtn1_def_conp
                Tra31subMarkBMP(4) = My.Resources._3_1_daybtn2_def_conp
                Tra31subMarkBMP(5) = My.Resources._3_1_daybtn3_def_conp

                ' Category 5 swaps only the first button of each column (indices 0 and 3) to the
                ' other image set, and it blocks hover on the remaining buttons below.
                If TraCategoryInt = 5 Then
                    Tra31subBMP(0) = My.Resources._3_1_Fukubtn1_def
                    Tra31subBMP(3) = My.Resources._3_1_Fukubtn1_def
                End If

                'リストメニュー
                If pos.X >= Tra31ListRect(2).X And pos.X <= Tra31ListRect(2).X + Tra31ListRect(2).Width Then
                    'マウスオーバー時。
                    If pos.Y >= Tra31ListRect(1).Y And pos.Y <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then
                        ' The outer X test uses row 2's rectangle for all five rows, so the rows
                        ' must share one X and Width. Each test is inclusive on both edges, so a
                        ' point on a shared border goes to the earlier row in this ElseIf chain.
                        Tra31ListBmp(1) = My.Resources._3_1_list_1_ovr
                    ElseIf pos.Y >= Tra31ListRect(2).Y And pos.Y <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then
                        Tra31ListBmp(2) = My.Resources._3_1_list_2_ovr
                    ElseIf pos.Y >= Tra31ListRect(3).Y And pos.Y <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then
                        Tra31ListBmp(3) = My.Resources._3_1_list_3_ovr
                    ElseIf pos.Y >= Tra31ListRect(4).Y And pos.Y <= Tra31ListRect(4).Y + Tra31ListRect(4).Height Then
                        Tra31ListBmp(4) = My.Resources._3_1_list_4_ovr
                    ElseIf pos.Y >= Tra31ListRect(5).Y And pos.Y <= Tra31ListRect(5).Y + Tra31ListRect(5).Height Then
                        Tra31ListBmp(5) = My.Resources._3_1_list_5_ovr
                    End If
                ElseIf pos.X >= Tra31subRect(1).X And pos.X <= Tra31subRect(1).X + Tra31subRect(1).Width Then
                    ' In the first column, rectangles 1 to 3 map to bitmap indices 0 to 2, one
                    ' lower than the rectangle index. The hovered button's mark image changes
                    ' along with its face.
                    If pos.Y >= Tra31subRect(1).Y And pos.Y <= Tra31subRect(1).Y + Tra31subRect(1).Height Then
                        If TraCategoryInt = 5 Then
                            Tra31subBMP(0) = My.Resources._3_1_Fukubtn1_ovr
                        Else
                            Tra31subBMP(0) = My.Resources._3_1_daybtn1_ovr
                        End If
                        Tra31subMarkBMP(0) = My.Resources._3_1_daybtn1_ovr_conp
                    ElseIf pos.Y >= Tra31subRect(2).Y And pos.Y <= Tra31subRect(2).Y + Tra31subRect(2).Height Then
                        If TraCategoryInt = 5 Then
                            ' In category 5 this returns before Me.Invalidate, so the defaults set
                            ' above are not repainted on this move.
                            Exit Sub
                        Else
                            Tra31subBMP(1) = My.Resources._3_1_daybtn2_ovr
                            Tra31subMarkBMP(1) = My.Resources._3_1_daybtn1_ovr_conp
                        End If
                    ElseIf pos.Y >= Tra31subRect(3).Y And pos.Y <= Tra31subRect(3).Y + Tra31subRect(3).Height Then
                        If TraCategoryInt = 5 Then
                            Exit Sub
                        Else
                            Tra31subBMP(2) = My.Resources._3_1_daybtn3_ovr
                            Tra31subMarkBMP(2) = My.Resources._3_1_daybtn1_ovr_conp
                        End If
                    End If
                ElseIf pos.X >= Tra31subRect(4).X And pos.X <= Tra31subRect(4).X + Tra31subRect(4).Width Then
                    ' In the second column, rectangles 4 to 6 map to bitmap indices 3 to 5, and
                    ' the same category 5 rules apply as in the first column.
                    If pos.Y >= Tra31subRect(4).Y And pos.Y <= Tra31subRect(4).Y + Tra31subRect(4).Height Then
                        If TraCategoryInt = 5 Then
                            Tra31subBMP(3) = My.Resources._3_1_Fukubtn1_ovr
                        Else
                            Tra31subBMP(3) = My.Resources._3_1_daybtn1_ovr
                        End If
                        Tra31subMarkBMP(3) = My.Resources._3_1_daybtn1_ovr_conp
                    ElseIf pos.Y >= Tra31subRect(5).Y And pos.Y <= Tra31subRect(5).Y + Tra31subRect(5).Height Then
                        If TraCategoryInt = 5 Then
                            Exit Sub
                        Else
                            Tra31subBMP(4) = My.Resources._3_1_daybtn2_ovr
                            Tra31subMarkBMP(4) = My.Resources._3_1_daybtn1_ovr_conp
                        End If
                    ElseIf pos.Y >= Tra31subRect(6).Y And pos.Y <= Tra31subRect(6).Y + Tra31subRect(6).Height Then
                        If TraCategoryInt = 5 Then
                            Exit Sub
                        Else
                            Tra31subBMP(5) = My.Resources._3_1_daybtn3_ovr
                            Tra31subMarkBMP(5) = My.Resources._3_1_daybtn1_ovr_conp
                        End If
                    End If
                End If

                ' Repaint happens once per move, after every bitmap choice above is final.
                Me.Invalidate()

            Case "32"
                ' Category 5 shows a single start button. Other categories show two buttons side
                ' by side.
                If TraCategoryInt = 5 Then
                    Tra322StartBMP = My.Resources._3_2_2_start_def
                    If pos.Y >= Tra322StartRect.Y And pos.Y <= Tra322StartRect.Y + Tra322StartRect.Height Then
                        If pos.X >= Tra322StartRect.X And pos.X <= Tra322StartRect.X + Tra322StartRect.Width Then
                            Tra322StartBMP = My.Resources._3_2_2_start_ovr
                        End If
                    End If
                Else
                    Tra32StartMBMP = My.Resources._3_2_dansei_def
                    Tra32StartFBMP = My.Resources._3_2_jyosei_def
                    ' Both buttons are assumed to lie in the same row, because only the first
                    ' rectangle's Y range is tested before the X tests choose between them.
                    If pos.Y >= Tra32StartMRect.Y And pos.Y <= Tra32StartMRect.Y + Tra32StartMRect.Height Then
                        If pos.X >= Tra32StartMRect.X And pos.X <= Tra32StartMRect.X + Tra32StartMRect.Width Then
                            Tra32StartMBMP = My.Resources._3_2_dansei_ovr
                        ElseIf pos.X >= Tra32StartFRect.X And pos.X <= Tra32StartFRect.X + Tra32StartFRect.Width Then
                            Tra32StartFBMP = My.Resources._3_2_jyosei_ovr
                        End If
                    End If
                End If

                Me.Invalidate()

            Case "33"
                ' While playback is running or the result timer is enabled, the method returns
                ' before any reset or repaint, so the images stay frozen during those phases.
                If TraPlaySW = True Then Exit Sub
                If TraMaruBatuTimer.Enabled = True Then Exit Sub

                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def

                Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def

                ' The three answer buttons share the row of Tra33QRect(0), and X alone picks which
                ' one is hovered. The replay button is checked only when the cursor is outside
                ' that row.
                If pos.Y >= Tra33QRect(0).Y And pos.Y <= Tra33QRect(0).Y + Tra33QRect(0).Height Then
                    If pos.X >= Tra33QRect(0).X And pos.X <= Tra33QRect(0).X + Tra33QRect(0).Width Then
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_ovr
                    ElseIf pos.X >= Tra33QRect(1).X And pos.X <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_ovr
                    ElseIf pos.X >= Tra33QRect(2).X And pos.X <= Tra33QRect(2).X + Tra33QRect(2).Width Then
                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_ovr
                    End If
                ElseIf pos.Y >= Tra33ReplayRect.Y And pos.Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    If pos.X >= Tra33ReplayRect.X And pos.X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                    End If
                End If

                Me.Invalidate()

            Case "34"
                ' A single button: reset to default, then raised to hover if pos lies inside its
                ' rectangle.
                Tra34VoiceCochBMP = My.Resources._3_4_voicecoch_def

                'voicecoch
                If pos.Y >= Tra34VoiceCochRect.Y And pos.Y <= Tra34VoiceCochRect.Y + Tra34VoiceCochRect.Height Then
                    If pos.X >= Tra34VoiceCochRect.X And pos.X <= Tra34VoiceCochRect.X + Tra34VoiceCochRect.Width Then
                        Tra34VoiceCochBMP = My.Resources._3_4_voicecoch_ovr
                    End If
                End If

                Me.Invalidate()

            Case "341"
                Dim i, d As Integer

                ' Three male and three female play buttons are reset together.
                For i = 0 To 2
                    Tra341playMBMP(i) = My.Resources._3_4_1_playM_def
                    Tra341playFBMP(i) = My.Resources._3_4_1_playF_def
                Next

                Tra34visualcochBMP = My.Resources._3_4_visualcoch_def

                'ボタンカーソル設定
                If pos.Y >= Tra341playMRect(0).Y And pos.Y <= Tra341playMRect(0).Y + Tra341playMRect(0).Height Then
                    ' All six buttons sit in the row of Tra341playMRect(0) and are told apart by X
                    ' in left-to-right order, alternating male and female.
                    If pos.X >= Tra341playMRect(0).X And pos.X <= Tra341playMRect(0).X + Tra341playMRect(0).Width Then
                        Tra341playMBMP(0) = My.Resources._3_4_1_playM_ovr
                    ElseIf pos.X >= Tra341playFRect(0).X And pos.X <= Tra341playFRect(0).X + Tra341playFRect(0).Width Then
                        Tra341playFBMP(0) = My.Resources._3_4_1_playF_ovr
                    ElseIf pos.X >= Tra341playMRect(1).X And pos.X <= Tra341playMRect(1).X + Tra341playMRect(1).Width Then
                        Tra341playMBMP(1) = My.Resources._3_4_1_playM_ovr
                    ElseIf pos.X >= Tra341playFRect(1).X And pos.X <= Tra341playFRect(1).X + Tra341playFRect(1).Width Then
                        Tra341playFBMP(1) = My.Resources._3_4_1_playF_ovr
                    ElseIf pos.X >= Tra341playMRect(2).X And pos.X <= Tra341playMRect(2).X + Tra341playMRect(2).Width Then
                        Tra341playMBMP(2) = My.Resources._3_4_1_playM_ovr
                    ElseIf pos.X >= Tra341playFRect(2).X And pos.X <= Tra341playFRect(2).X + Tra341playFRect(2).Width Then
                        Tra341playFBMP(2) = My.Resources._3_4_1_playF_ovr
                    End If
                ElseIf pos.Y >= Tra34visualcochRect.Y And pos.Y <= Tra34visualcochRect.Y + Tra34visualcochRect.Height Then
                    If pos.X >= Tra34visualcochRect.X And pos.X <= Tra34visualcochRect.X + Tra34visualcochRect.Width Then
                        Tra34visualcochBMP = My.Resources._3_4_visualcoch_ovr
                    End If
                End If

                If TraReverOn = True Then       'リバー

                    'x座標
                    Tra341ReverRect.X = pos.X - (Tra341ReverRect.Width / 2)

                    ' The lever's left edge was just centred on the cursor. d is that left edge
                    ' measured from the middle of the control, and dividing by 2.5 scales it to
                    ' the track value. Example: with Me.Width 800, a lever 20 wide and the cursor
                    ' at 430, X = 420, d = 20 and TraTrackValue = 8.
                    d = Tra341ReverRect.X - (Me.Width / 2)
                    TraTrackValue = d / 2.5

                    ' The left stop is 96 pixels left of centre, adjusted by half the lever width.
                    ' At that stop the value is pinned to -40 instead of the scaled d. With a
                    ' width of 20, the unclamped value there would be -42.4.
                    If Tra341ReverRect.X < (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2)
                        TraTrackValue = -40
                    End If

                    ' The right stop mirrors the left one at 96 pixels right of centre, and the
                    ' value is pinned to 40.
                    If Tra341ReverRect.X > (Me.Width / 2) + (96 - (Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = (Me.Width / 2) + (96 - (Tra341ReverRect.Width / 2))
                        TraTrackValue = 40
                    End If

                    ' TraPichcont is called only after both clamps, so the lever position and
                    ' TraTrackValue are final by the time it runs.
                    TraPichcont()

                End If

                Me.Invalidate()

            Case "342" '再生中

                'ビデオシークバー
                If Tra342PlogON = True Then
                    ' The knob's left edge follows the cursor directly, without centring, unlike
                    ' the lever above.
                    TraVideoPlogBtnRect.X = pos.X

                    ' The two clamps keep the knob's X between the track's left end and its right
                    ' end, each shifted left by half the knob width. Example: a track at 100 that
                    ' is 200 wide with a 10-wide knob gives X from 95 to 295.
                    If TraVideoPlogBtnRect.X < TraVideoPlogRect.X - (TraVideoPlogBtnRect.Width / 2) Then
                        TraVideoPlogBtnRect.X = TraVideoPlogRect.X - (TraVideoPlogBtnRect.Width / 2)
                    End If
                    If TraVideoPlogBtnRect.X > TraVideoPlogRect.X + TraVideoPlogRect.Width - (TraVideoPlogBtnRect.Width / 2) Then
                        TraVideoPlogBtnRect.X = TraVideoPlogRect.X + TraVideoPlogRect.Width - (TraVideoPlogBtnRect.Width / 2)
                    End If

                    ' A duration of zero means no length is known, so the position is left
                    ' unchanged.
                    If AxWindowsMediaPlayer1.currentMedia.duration > 0 Then
                        ' KnobSeconds turns the clamped knob position into a playback position.
                        TraPlogValue = KnobSeconds()
                    End If

                    Me.Invalidate()

                End If


                'ビデオボリューム
                If Tra342VolmON = True Then
                    ' The volume knob uses the same clamping scheme as the seek knob, on its own
                    ' track.
                    TraVideoVolmBtnRect.X = pos.X
                    Dim v As Double

                    If TraVideoVolmBtnRect.X < TraVideoVolmRect.X - (TraVideoVolmBtnRect.Width / 2) Then
                        TraVideoVolmBtnRect.X = TraVideoVolmRect.X - (TraVideoVolmBtnRect.Width / 2)
                    End If
                    If TraVideoVolmBtnRect.X > TraVideoVolmRect.X + TraVideoVolmRect.Width - (TraVideoVolmBtnRect.Width / 2) Then
                        TraVideoVolmBtnRect.X = TraVideoVolmRect.X + TraVideoVolmRect.Width - (TraVideoVolmBtnRect.Width / 2)
                    End If

                    ' The offset passed in is measured from 5 pixels left of the track start, so a
                    ' knob at its leftmost clamp passes 5 minus half the knob width.
                    v = GetVoiceValueV(TraVideoVolmBtnRect.X - (TraVideoVolmRect.X + -5))

                    ' GetVoiceValueV can return values outside 0 to 100, so the result is bounded
                    ' before it reaches the player.
                    If v > 100 Then
                        v = 100
                    ElseIf v < 0 Then
                        v = 0
                    End If

                    ' The bounded volume is stored in the shared gCurWMPMaxVolume before being
                    ' pushed to the player through frmVolume.
                    gCurWMPMaxVolume = v
                    frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                    Me.Invalidate()

                End If

                ' The return and play buttons are reset on every move, whether or not a knob is
                ' being dragged.
                Tra342ReturnBmp = My.Resources._3_4_2_return_def

                '再生ボタン画像更新
                Dim j As Integer
                For j = 0 To 2
                    Tra342PlayBmp(j) = My.Resources._3_4_2_PlayButton_def
                Next

                ' While playing, the button at Tra342PlayCnt keeps the playing image.
                ' Tra342PlayCnt must be 0 to 2 here, or the array index fails.
                If Tra342PlaySW = True Then
                    Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                End If

                '再生ボタン
                If pos.X >= Tra342PlayRect(0).X And pos.X <= Tra342PlayRect(0).X + Tra342PlayRect(0).Width Then
                    If pos.Y >= Tra342PlayRect(0).Y And pos.Y <= Tra342PlayRect(0).Y + Tra342PlayRect(0).Height Then
                        Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_ovr
                        ' Hovering the playing button keeps its playing image. Hovering a
                        ' different button switches the playing one to its "Play_def" image
                        ' instead.
                        If Tra342PlaySW = True Then
                            If Tra342PlayCnt = 0 Then
                                Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                            Else
                                Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                            End If
                        End If
                    ElseIf pos.Y >= Tra342PlayRect(1).Y And pos.Y <= Tra342PlayRect(1).Y + Tra342PlayRect(1).Height Then
                        Tra342PlayBmp(1) = My.Resources._3_4_2_PlayButton_ovr
                        If Tra342PlaySW = True Then
                            If Tra342PlayCnt = 1 Then
                                Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                            Else
                                Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                            End If
                        End If
                    ElseIf pos.Y >= Tra342PlayRect(2).Y And pos.Y <= Tra342PlayRect(2).Y + Tra342PlayRect(2).Height Then
                        ' When Tra33qTaku is 2 the third button gets no hover, and the method
                        ' returns before the repaint.
                        If Tra33qTaku = 2 Then Exit Sub
                        Tra342PlayBmp(2) = My.Resources._3_4_2_PlayButton_ovr
                        If Tra342PlaySW = True Then
                            If Tra342PlayCnt = 2 Then
                                Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play
                            Else
                                Tra342PlayBmp(Tra342PlayCnt) = My.Resources._3_4_2_PlayButton_Play_def
                            End If
                        End If
                    End If

                    'もどる
                ElseIf pos.X >= Tra342ReturnRect.X And pos.X <= Tra342ReturnRect.X + Tra342ReturnRect.Width Then
                    If pos.Y >= Tra342ReturnRect.Y And pos.Y <= Tra342ReturnRect.Y + Tra342ReturnRect.Height Then
                        Tra342ReturnBmp = My.Resources._3_4_2_return_ovr
                    End If
                End If

                Me.Invalidate()

            Case "35"

                Dim i As Integer

                ' Every image in the result screen is reset before hit-testing. Category 5 uses
                ' the "otherTry" image for the next-try button.
                Tra35ReTryBmp = My.Resources._3_5_retry_def
                Tra35NextTryBmp = My.Resources._3_5_nexttry_def
                Tra35toBoinmenuBmp = My.Resources._3_5_toboinmenu_def
                Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_def

                If TraCategoryInt = 5 Then
                    Tra35NextTryBmp = My.Resources._3_5_otherTry_def
                Else
                    Tra35NextTryBmp = My.Resources._3_5_nexttry_def
                End If

                'リスト
                For i = 0 To 9
                    ' Only the first 10 rows are reset here, while the hover loop below runs to
                    ' Tra33syutudaiMax - 1. In category 5 the folder icons rest in their grey
                    ' image.
                    Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
                    Tra35VideoIconBmp(i) = My.Resources._3_5_videoIcon_def
                    If TraCategoryInt = 5 Then
                        Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_gry
                    Else
                        Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
                    End If
                Next

                'retry/nexttry
                If pos.Y >= Tra35ReTryRect.Y And pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                    If pos.X >= Tra35ReTryRect.X And pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                        Tra35ReTryBmp = My.Resources._3_5_retry_ovr
                    ElseIf pos.X >= Tra35NextTryRect.X And pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        Tra35NextTryBmp = My.Resources._3_5_nexttry_ovr
                        If TraCategoryInt = 5 Then
                            Tra35NextTryBmp = My.Resources._3_5_otherTry_ovr
                        Else
                            Tra35NextTryBmp = My.Resources._3_5_nexttry_ovr
                        End If
                    End If
                End If

                'toBoinmenu/toKisomenu
                If pos.X >= Tra35toKisomenuRect.X And pos.X <= Tra35toKisomenuRect.X + Tra35toKisomenuRect.Width Then
                    If pos.Y >= Tra35toKisomenuRect.Y And pos.Y <= Tra35toKisomenuRect.Y + Tra35toKisomenuRect.Height Then
                        Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_ovr
                    ElseIf pos.Y >= Tra35toBoinmenuRect.Y And pos.Y <= Tra35toBoinmenuRect.Y + Tra35toBoinmenuRect.Height Then
                        Tra35toBoinmenuBmp = My.Resources._3_5_toboinmenu_ovr
                    End If
                End If

                'リスト
                For i = 0 To Tra33syutudaiMax - 1
                    ' Row rectangles are stored without scrolling, so the scroll offset
                    ' TraSclBarPos.Y is added to their Y range only. X is not offset.
                    If pos.Y >= Tra35VoiceIconRect(i).Y + TraSclBarPos.Y And pos.Y <= Tra35VoiceIconRect(i).Y + Tra35VoiceIconRect(i).Height + TraSclBarPos.Y Then
                        If pos.X >= Tra35VoiceIconRect(i).X And pos.X <= Tra35VoiceIconRect(i).X + Tra35VoiceIconRect(i).Width Then
                            Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_ovr
                        ElseIf pos.X >= Tra35VideoIconRect(i).X And pos.X <= Tra35VideoIconRect(i).X + Tra35VideoIconRect(i).Width Then
                            Tra35VideoIconBmp(i) = My.Resources._3_5_videoIcon_ovr
                        ElseIf pos.X >= Tra35MyFolderIconRect(i).X And pos.X <= Tra35MyFolderIconRect(i).X + Tra35MyFolderIconRect(i).Width Then
                            ' In category 5 the folder icon has no hover, and the method returns
                            ' before the lever, scroll bar and repaint steps below.
                            If TraCategoryInt = 5 Then Exit Sub
                            Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_ovr
                        End If
                    End If
                Next

                If TraReverOn = True Then       'リバー

                    'x座標
                    Tra341ReverRect.X = pos.X - (Tra341ReverRect.Width / 2)

                    Dim d As Integer

                    ' Same lever mapping as mode 341, scaling the distance from the control centre
                    ' by 2.5.
                    d = Tra341ReverRect.X - (Me.Width / 2)
                    TraTrackValue = d / 2.5

                    If Tra341ReverRect.X < (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2)
                        TraTrackValue = -40
                    End If

                    ' The right stop here is 100 pixels from centre, against 96 on the left, and
                    ' the value is still pinned to 40.
                    If Tra341ReverRect.X > (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2))
                        TraTrackValue = 40
                    End If

                    TraPichcont()

                End If

                ' The scroll arrows are reset in every category, but only category 5 gives them
                ' hover images or lets the scroll bar be dragged.
                TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
                TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

                If TraCategoryInt = 5 Then
                    'スクロールバー
                    If pos.X >= TraSclBarBaseRect(0).X And pos.X <= TraSclBarBaseRect(0).X + TraSclBarBaseRect(0).Width Then
                        If pos.Y >= TraSclBarBaseRect(1).Y And pos.Y <= TraSclBarBaseRect(1).Y + TraSclBarBaseRect(1).Height Then
                            TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_ovr
                        ElseIf pos.Y >= TraSclBarBaseRect(2).Y And pos.Y <= TraSclBarBaseRect(2).Y + TraSclBarBaseRect(2).Height Then
                            TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_ovr
                        End If
                    End If

                    ' When the scroll bar is held, TrascrollBarMoveObj updates the scroll state on
                    ' each move, and the row hit-tests on later moves depend on that state.
                    If TraSclBarOn = True Then
                        TrascrollBarMoveObj()
                    End If
                End If
                Me.Invalidate()

            Case "37"
                ' TraCompretSW chooses which of two image pairs this single button uses, and the
                ' same flag chooses its hover image below.
                If TraCompretSW = True Then
                    Tra37seisekiBmp = My.Resources._3_7_seiseki_def
                Else
                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
                End If
                ' The hover test is inclusive on all four edges, like every other hit-test in this
                ' method.
                If pos.Y >= Tra37seisekiRect.Y And pos.Y <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then
                    If pos.X >= Tra37seisekiRect.X And pos.X <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then
                        If TraCompretSW = True Then
                            Tra37seisekiBmp = My.Resources._3_7_seiseki_ovr
                        Else
                            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_ovr
                        End If
                    End If
                End If

                Me.Invalidate()

        End Select

    End Sub

End Class

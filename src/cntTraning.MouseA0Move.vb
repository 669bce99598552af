' Gives hover feedback on the A-series screens of the training control. The screen is chosen by
' the string in TraMode and the pointer position by the shared pos field. For each screen, every
' button bitmap field is first set back to its normal image. Then, when pos lies inside a button's
' rectangle, that one field is swapped for its highlighted image, and Me.Invalidate() asks for a
' repaint that draws the updated fields. While a lever drag or scroll-bar drag is active
' (TraReverOn, TraSclBarOn), the same pass also moves the lever knob, updates TraTrackValue and
' calls TraPichcont, or calls TrascrollBarMoveObj.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

#Region "A番　タッチアップ"

    ''' <summary>
    ''' Takes no arguments and reads the pointer from the class field pos, so pos must already hold
    ''' the current mouse position when this runs. Each branch does the reset before the hit tests,
    ''' so a button the pointer has left returns to its normal image on the next move.
    ''' </summary>
    Private Sub inSwichTraA0_MouseMove()

        ' A TraMode other than A1 to A7 matches no Case, so no bitmap changes and no repaint
        ' happens.
        Select Case TraMode

            'リスニング切り替え画面のタッチアップ
            Case "A1"

                'アニメーション
                Tra31ListBmp(1) = My.Resources.A_1_list_1_def 'リスト１
                ' Every list row starts from its default image so that only the selected row and
                ' the hovered row differ from it.
                Tra31ListBmp(2) = My.Resources.A_1_list_2_def
                Tra31ListBmp(3) = My.Resources.A_1_list_3_def
                Tra31ListBmp(4) = My.Resources.A_1_list_4_def
                Tra31ListBmp(5) = My.Resources.A_1_list_5_def
                Tra31ListBmp(6) = My.Resources.A_1_list_6_def
                Tra31ListBmp(7) = My.Resources.A_1_list_7_def
                Tra31ListBmp(8) = My.Resources.A_1_list_8_def

                '選択保留したメニューを固定色にする。
                Select Case TraCategoryInt
                    ' For example, a TraCategoryInt of 3 draws row 3 with its 'ent' image and sets
                    ' the circle icon to the number-3 image. A value outside 1 to 8 matches no
                    ' Case, so every row stays default and Tra31subBMP(1) keeps whatever image it
                    ' had before.
                    Case 1
                        Tra31ListBmp(1) = My.Resources.A_1_list_1_ent
                        Tra31subBMP(1) = My.Resources.A_1_maru1_def
                    Case 2
                        Tra31ListBmp(2) = My.Resources.A_1_list_2_ent
                        Tra31subBMP(1) = My.Resources.A_1_maru2_def
                    Case 3
                        Tra31ListBmp(3) = My.Resources.A_1_list_3_ent
                        Tra31subBMP(1) = My.Resources.A_1_maru3_def
                    Case 4
                        Tra31ListBmp(4) = My.Resources.A_1_list_4_ent
                        Tra31subBMP(1) = My.Resources.A_1_maru4_def
                    Case 5
                        Tra31ListBmp(5) = My.Resources.A_1_list_5_ent
                        Tra31subBMP(1) = My.Resources.A_1_maru5_def
                    Case 6
                        Tra31ListBmp(6) = My.Resources.A_1_list_6_ent
                        Tra31subBMP(1) = My.Resources.A_1_maru6_def
                    Case 7
                        Tra31ListBmp(7) = My.Resources.A_1_list_7_ent
                        Tra31subBMP(1) = My.Resources.A_1_maru7_def
                    Case 8
                        Tra31ListBmp(8) = My.Resources.A_1_list_8_ent
                        Tra31subBMP(1) = My.Resources.A_1_maru8_def
                End Select

                'リスト１
                If pos.X >= Tra31ListRect(3).X AndAlso pos.X <= Tra31ListRect(3).X + Tra31ListRect(3).Width Then
                    ' The column test above uses the X span of Tra31ListRect(3) for all eight
                    ' rows, and this ElseIf chain picks the first row whose Y band holds pos.Y.
                    ' Both edges are inclusive, so a point on a shared border goes to the upper
                    ' row. A hovered selected row shows 'ovr' in place of 'ent'.
                    If pos.Y >= Tra31ListRect(1).Y AndAlso pos.Y <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then
                        Tra31ListBmp(1) = My.Resources.A_1_list_1_ovr 'リスト１
                    ElseIf pos.Y >= Tra31ListRect(2).Y AndAlso pos.Y <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then
                        Tra31ListBmp(2) = My.Resources.A_1_list_2_ovr
                    ElseIf pos.Y >= Tra31ListRect(3).Y AndAlso pos.Y <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then
                        Tra31ListBmp(3) = My.Resources.A_1_list_3_ovr
                    ElseIf pos.Y >= Tra31ListRect(4).Y AndAlso pos.Y <= Tra31ListRect(4).Y + Tra31ListRect(4).Height Then
                        Tra31ListBmp(4) = My.Resources.A_1_list_4_ovr
                    ElseIf pos.Y >= Tra31ListRect(5).Y AndAlso pos.Y <= Tra31ListRect(5).Y + Tra31ListRect(5).Height Then
                        Tra31ListBmp(5) = My.Resources.A_1_list_5_ovr
                    ElseIf pos.Y >= Tra31ListRect(6).Y AndAlso pos.Y <= Tra31ListRect(6).Y + Tra31ListRect(6).Height Then
                        Tra31ListBmp(6) = My.Resources.A_1_list_6_ovr
                    ElseIf pos.Y >= Tra31ListRect(7).Y AndAlso pos.Y <= Tra31ListRect(7).Y + Tra31ListRect(7).Height Then
                        Tra31ListBmp(7) = My.Resources.A_1_list_7_ovr
                    ElseIf pos.Y >= Tra31ListRect(8).Y AndAlso pos.Y <= Tra31ListRect(8).Y + Tra31ListRect(8).Height Then
                        Tra31ListBmp(8) = My.Resources.A_1_list_8_ovr
                    End If
                End If

                'リスト１についてる丸アイコン
                If pos.X >= Tra31subRect(1).X AndAlso pos.X <= Tra31subRect(1).X + Tra31subRect(1).Width Then
                    ' The highlighted circle is chosen by TraCategoryInt, not by position, so it
                    ' keeps showing the selected number. With a category outside 1 to 8 the hover
                    ' changes nothing.
                    If pos.Y >= Tra31subRect(1).Y AndAlso pos.Y <= Tra31subRect(1).Y + Tra31subRect(1).Height Then
                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(1) = My.Resources.A_1_maru1_ovr
                            Case 2
                                Tra31subBMP(1) = My.Resources.A_1_maru2_ovr
                            Case 3
                                Tra31subBMP(1) = My.Resources.A_1_maru3_ovr
                            Case 4
                                Tra31subBMP(1) = My.Resources.A_1_maru4_ovr
                            Case 5
                                Tra31subBMP(1) = My.Resources.A_1_maru5_ovr
                            Case 6
                                Tra31subBMP(1) = My.Resources.A_1_maru6_ovr
                            Case 7
                                Tra31subBMP(1) = My.Resources.A_1_maru7_ovr
                            Case 8
                                Tra31subBMP(1) = My.Resources.A_1_maru8_ovr
                        End Select
                    End If
                End If

                ' One repaint after all the image choices, so the paint code sees a consistent set
                ' of bitmaps.
                Me.Invalidate()

            ' Three start buttons: Tra322Start has its own rectangle, and the M and F buttons are
            ' tested together below.
            Case "A2"

                '一文開始
                Tra322StartBMP = My.Resources._9_2_gaid_def
                '文単位　開始
                Tra32StartMBMP = My.Resources._9_2_bubun_def   '文単位
                Tra32StartFBMP = My.Resources._9_2_zenbun_def  '全文

                '一文開始
                If pos.Y >= Tra322StartRect.Y AndAlso pos.Y <= Tra322StartRect.Y + Tra322StartRect.Height Then
                    ' Both comparisons use >= and <=, so a pointer exactly on the right or bottom
                    ' edge also counts as inside.
                    If pos.X >= Tra322StartRect.X AndAlso pos.X <= Tra322StartRect.X + Tra322StartRect.Width Then
                        Tra322StartBMP = My.Resources._9_2_gaid_ovr
                    End If
                End If

                '文単位　開始
                If pos.Y >= Tra32StartMRect.Y AndAlso pos.Y <= Tra32StartMRect.Y + Tra32StartMRect.Height Then
                    ' The F button is only tested inside the Y band of Tra32StartMRect, because
                    ' its X test sits in the same block. If the two X spans overlapped, the M
                    ' button would win through the ElseIf.
                    If pos.X >= Tra32StartMRect.X AndAlso pos.X <= Tra32StartMRect.X + Tra32StartMRect.Width Then
                        Tra32StartMBMP = My.Resources._9_2_bubun_ovr '文単位
                    ElseIf pos.X >= Tra32StartFRect.X AndAlso pos.X <= Tra32StartFRect.X + Tra32StartFRect.Width Then
                        Tra32StartFBMP = My.Resources._9_2_zenbun_ovr  '全文
                    End If
                End If


                Me.Invalidate()

            Case "A3"
                ' Replay, hint, translation, next, retry and explanation buttons are all reset
                ' here before any hover test.
                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def 'リプレイ

                Tra33QBMP(1) = My.Resources._9_3_hint_def
                Tra33QBMP(2) = My.Resources._9_3_wayaku_def
                ' On the last question, the score button's normal image is set too. For example,
                ' with Tra33syutudaiMax 10, a Tra33qcnt of 9 counts as last.
                If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                    '問題数をクリアしたら
                    Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
                End If
                Tra35NextTryBmp = My.Resources._9_3_next_def


                ' Before the first question is counted (Tra33qcnt below 1, e.g. 0) the retry
                ' button uses its grey image. The hover test below keeps it grey in that state.
                If Tra33qcnt < 1 Then
                    Tra35ReTryBmp = My.Resources._9_3_retren_gry
                Else
                    Tra35ReTryBmp = My.Resources._9_3_retren_def
                End If
                '解説ボタン
                TraA3kaisetuBmp = My.Resources.A_3_kaisetu_def


                'リプレイ
                If pos.Y >= Tra33ReplayRect.Y AndAlso pos.Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    If pos.X >= Tra33ReplayRect.X AndAlso pos.X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                    End If
                End If

                ' Hint, translation and explanation buttons share the X span of Tra33QRect(1).
                ' They are separated only by their Y bands, checked in that order.
                If pos.X >= Tra33QRect(1).X AndAlso pos.X <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                    'hint
                    If pos.Y >= Tra33QRect(1).Y AndAlso pos.Y <= Tra33QRect(1).Y + Tra33QRect(1).Height Then
                        Tra33QBMP(1) = My.Resources._9_3_hint_ovr
                        'せいかい

                    ElseIf pos.Y >= Tra33QRect(2).Y AndAlso pos.Y <= Tra33QRect(2).Y + Tra33QRect(2).Height Then
                        Tra33QBMP(2) = My.Resources._9_3_wayaku_ovr

                    ElseIf pos.Y >= TraA3kaisetuRect.Y AndAlso pos.Y <= TraA3kaisetuRect.Y + TraA3kaisetuRect.Height Then
                        '解説ボタン
                        TraA3kaisetuBmp = My.Resources.A_3_kaisetu_ovr
                    End If

                End If
                If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                    If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                        ' Hovering a grey retry button re-applies the grey image, so no highlight
                        ' appears while Tra33qcnt is below 1.
                        If Tra33qcnt < 1 Then
                            Tra35ReTryBmp = My.Resources._9_3_retren_gry
                        Else
                            Tra35ReTryBmp = My.Resources._9_3_retren_ovr
                        End If

                    ElseIf pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        'すべてプレイしていなければ
                        If Tra33qcnt <> Tra33syutudaiMax Then
                            ' The next-button highlight is withheld only when Tra33qcnt exactly
                            ' equals Tra33syutudaiMax. With a maximum of 10, a count of 9 still
                            ' highlights.
                            Tra35NextTryBmp = My.Resources._9_3_next_ovr
                        End If
                    End If
                End If

                If TraReverOn = True Then
                    ' While the lever is held, its knob is centred under the pointer. For example,
                    ' with a knob 20 wide and pos.X 410, the knob's X becomes 400.
                    Tra341ReverRect.X = pos.X - (Tra341ReverRect.Width / 2)

                    ' Knob offset from the horizontal centre of the control. The Double result of
                    ' the division is rounded into the Integer. With Me.Width 800 and knob X 400,
                    ' iPosVal is 0.
                    Dim iPosVal As Integer = Tra341ReverRect.X - Me.Width / 2

                    ' The pixel offset is scaled down by 2.5. An offset of 50 gives a track value
                    ' of 20, and the centred knob gives 0.
                    TraTrackValue = iPosVal / 2.5

                    '※バーの値を補正
                    If Tra341ReverRect.X < (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2) Then
                        ' Left limit: the knob's centre may go at most 96 pixels left of the
                        ' control's centre. Beyond that, the knob is pinned there and the value
                        ' forced to -40.
                        Tra341ReverRect.X = (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2)
                        TraTrackValue = -40
                    End If

                    If Tra341ReverRect.X > (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2)) Then
                        ' Right limit: the knob's centre may go at most 100 pixels right of the
                        ' control's centre. Beyond that, the knob is pinned and the value forced
                        ' to 40.
                        Tra341ReverRect.X = (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2))
                        TraTrackValue = 40
                    End If

                    '再生速度用のメソッド
                    Call TraPichcont()
                End If

                ' Called after TraPichcont, so the repaint draws the knob at its clamped position.
                Me.Invalidate()

            ' Same layout as A3 with extra result-screen buttons. Tra33QBMP(0) gets a single image
            ' with no hover variant.
            Case "A4"
                'つーるてぷ
                Tra33QBMP(0) = My.Resources._9_4_hintAndSeikai
                Tra33QBMP(1) = My.Resources._9_4_retry_def
                Tra33QBMP(2) = My.Resources._9_4_myforder_def
                ' Only one of the two images sharing the next slot is reset: the score image on
                ' the last question, the next image otherwise. For example, with a maximum of 10
                ' the score image is reset from a count of 9.
                If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                    '問題数をクリアしたら
                    Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
                Else
                    Tra35NextTryBmp = My.Resources._9_3_next_def
                End If


                ' Same grey rule for retry as in A3: grey while Tra33qcnt is below 1.
                If Tra33qcnt < 1 Then
                    Tra35ReTryBmp = My.Resources._9_3_retren_gry
                Else
                    Tra35ReTryBmp = My.Resources._9_3_retren_def
                End If
                Tra93NextQBmp = My.Resources._9_4_nextQ_def
                Tra93seisekiBmp = My.Resources._9_4_toSeiseki_def
                Tra93ReIdeomBmp = My.Resources.A_3_otono_def

                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def 'リプレイ

                'リプレイ
                If pos.Y >= Tra33ReplayRect.Y AndAlso pos.Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    If pos.X >= Tra33ReplayRect.X AndAlso pos.X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                    End If
                End If

                ' The retry and my-folder buttons share the X span of Tra33QRect(1) and are told
                ' apart by Y, as in A3.
                If pos.X >= Tra33QRect(1).X AndAlso pos.X <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                    'tooltep
                    If pos.Y >= Tra33QRect(1).Y AndAlso pos.Y <= Tra33QRect(1).Y + Tra33QRect(1).Height Then
                        Tra33QBMP(1) = My.Resources._9_4_retry_ovr
                        'マイフォルダ

                    ElseIf pos.Y >= Tra33QRect(2).Y AndAlso pos.Y <= Tra33QRect(2).Y + Tra33QRect(2).Height Then
                        Tra33QBMP(2) = My.Resources._9_4_myforder_ovr
                    End If
                End If
                ' Next question, score and sound-source buttons share the X span of
                ' Tra93NextQRect. The ElseIf chain gives the first matching Y band.
                If pos.X >= Tra93NextQRect.X AndAlso pos.X <= Tra93NextQRect.X + Tra93NextQRect.Width Then

                    '次の問題へ
                    If pos.Y >= Tra93NextQRect.Y AndAlso pos.Y <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                        Tra93NextQBmp = My.Resources._9_4_nextQ_ovr
                    ElseIf pos.Y >= Tra93seisekiRect.Y AndAlso pos.Y <= Tra93seisekiRect.Y + Tra93seisekiRect.Height Then
                        Tra93seisekiBmp = My.Resources._9_4_toSeiseki_ovr

                    ElseIf pos.Y >= Tra93ReIdeomRect.Y AndAlso pos.Y <= Tra93ReIdeomRect.Y + Tra93ReIdeomRect.Height Then
                        Tra93ReIdeomBmp = My.Resources.A_3_otono_ovr
                    End If
                End If

                '再試聴　または　次の試聴
                If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                    If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                        If Tra33qcnt < 1 Then
                            Tra35ReTryBmp = My.Resources._9_3_retren_gry
                        Else
                            Tra35ReTryBmp = My.Resources._9_3_retren_ovr
                        End If

                    ElseIf pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        ' Both images that can occupy the next slot are switched to 'ovr'. This
                        ' way the highlight shows whichever one the paint code draws.
                        Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_ovr
                        Tra35NextTryBmp = My.Resources._9_3_next_ovr
                    End If
                End If

                If TraReverOn = True Then
                    ' Same lever handling as in A3: centre the knob on the pointer, scale the
                    ' offset by 2.5, and clamp to -40 and 40 outside the allowed span.
                    Tra341ReverRect.X = pos.X - (Tra341ReverRect.Width / 2)

                    Dim iPosVal As Integer = Tra341ReverRect.X - Me.Width / 2

                    TraTrackValue = iPosVal / 2.5

                    '※バーの値を補正
                    If Tra341ReverRect.X < (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2)
                        TraTrackValue = -40
                    End If

                    If Tra341ReverRect.X > (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2))
                        TraTrackValue = 40
                    End If

                    '再生速度用のメソッド
                    Call TraPichcont()
                End If

                Me.Invalidate()

            Case "A5"

                '次の問題へ

                Tra93NextQBmp = My.Resources._3_4_2_return_def

                ' Menu and sound-source buttons are reset here and tested below as one column
                ' sharing the X span of Tra95ToMenuRect.
                Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def '活用メニューへボタン
                Tra95ToSelectBmp = My.Resources.A_3_otono_def '音源選択へ戻るボタン

                ' Tra31subBMP(0) to (7) are reused here as the eight score buttons. The list rows
                ' of A1 use the same array.
                Tra31subBMP(0) = My.Resources.A_5_seiseki1_def
                Tra31subBMP(1) = My.Resources.A_5_seiseki2_def
                Tra31subBMP(2) = My.Resources.A_5_seiseki3_def
                Tra31subBMP(3) = My.Resources.A_5_seiseki4_def
                Tra31subBMP(4) = My.Resources.A_5_seiseki5_def
                Tra31subBMP(5) = My.Resources.A_5_seiseki6_def
                Tra31subBMP(6) = My.Resources.A_5_seiseki7_def
                Tra31subBMP(7) = My.Resources.A_5_seiseki8_def


                '再生途中であれば
                If TraA5playSW = True Then
                    '次の問題へ(戻る）
                    If pos.Y >= Tra93NextQRect.Y AndAlso pos.Y <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                        ' The return button gets its hover image only while TraA5playSW is True.
                        ' Otherwise it keeps the default set above.
                        If pos.X >= Tra93NextQRect.X AndAlso pos.X <= Tra93NextQRect.X + Tra93NextQRect.Width Then
                            Tra93NextQBmp = My.Resources._3_4_2_return_ovr
                        End If
                    End If
                End If


                '活用と音源選択
                If pos.X >= Tra95ToMenuRect.X AndAlso pos.X <= Tra95ToMenuRect.X + Tra95ToMenuRect.Width Then
                    '活用選
                    If pos.Y >= Tra95ToMenuRect.Y AndAlso pos.Y <= Tra95ToMenuRect.Y + Tra95ToMenuRect.Height Then
                        Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_ovr
                        '音源選択へ戻る
                    ElseIf pos.Y >= Tra95ToSelectRect.Y AndAlso pos.Y <= Tra95ToSelectRect.Y + Tra95ToSelectRect.Height Then
                        Tra95ToSelectBmp = My.Resources.A_3_otono_ovr
                    End If
                End If

                'リスト
                If pos.X >= Tra95subRect(0, 0).X AndAlso pos.X <= Tra95subRect(0, 0).X + Tra95subRect(0, 0).Width Then
                    'リスト
                    If pos.Y >= Tra95subRect(0, 0).Y AndAlso pos.Y <= Tra95subRect(0, 0).Y + Tra95subRect(0, 0).Height Then
                        ' Tra95subRect is indexed (column, row), and the bitmap index is column +
                        ' 3 × row. Column 0 covers indices 0, 3 and 6.
                        Tra31subBMP(0) = My.Resources.A_5_seiseki1_ovr
                    ElseIf pos.Y >= Tra95subRect(0, 1).Y AndAlso pos.Y <= Tra95subRect(0, 1).Y + Tra95subRect(0, 1).Height Then
                        Tra31subBMP(3) = My.Resources.A_5_seiseki4_ovr

                    ElseIf pos.Y >= Tra95subRect(0, 2).Y AndAlso pos.Y <= Tra95subRect(0, 2).Y + Tra95subRect(0, 2).Height Then
                        Tra31subBMP(6) = My.Resources.A_5_seiseki7_ovr

                    ElseIf pos.Y < Tra95subRect(0, 3).Y OrElse pos.Y > Tra95subRect(0, 3).Y + Tra95subRect(0, 3).Height Then
                        If pos.Y >= Tra95subRect(0, 4).Y AndAlso pos.Y <= Tra95subRect(0, 4).Y + Tra95subRect(0, 4).Height Then
                        End If
                    End If

                ElseIf pos.X >= Tra95subRect(1, 0).X AndAlso pos.X <= Tra95subRect(1, 0).X + Tra95subRect(1, 0).Width Then
                    'リスト２
                    If pos.Y >= Tra95subRect(1, 0).Y AndAlso pos.Y <= Tra95subRect(1, 0).Y + Tra95subRect(1, 0).Height Then
                        ' Column 1 covers indices 1, 4 and 7. For example, column 1, row 2 gives 1
                        ' + 3 × 2 = 7.
                        Tra31subBMP(1) = My.Resources.A_5_seiseki2_ovr
                    ElseIf pos.Y >= Tra95subRect(1, 1).Y AndAlso pos.Y <= Tra95subRect(1, 1).Y + Tra95subRect(1, 1).Height Then
                        Tra31subBMP(4) = My.Resources.A_5_seiseki5_ovr

                    ElseIf pos.Y >= Tra95subRect(1, 2).Y AndAlso pos.Y <= Tra95subRect(1, 2).Y + Tra95subRect(1, 2).Height Then
                        Tra31subBMP(7) = My.Resources.A_5_seiseki8_ovr

                    ElseIf pos.Y < Tra95subRect(1, 3).Y OrElse pos.Y > Tra95subRect(1, 3).Y + Tra95subRect(1, 3).Height Then
                        If pos.Y >= Tra95subRect(1, 4).Y AndAlso pos.Y <= Tra95subRect(1, 4).Y + Tra95subRect(1, 4).Height Then
                        End If
                    End If

                ElseIf pos.X >= Tra95subRect(2, 0).X AndAlso pos.X <= Tra95subRect(2, 0).X + Tra95subRect(2, 0).Width Then
                    'リスト３
                    If pos.Y >= Tra95subRect(2, 0).Y AndAlso pos.Y <= Tra95subRect(2, 0).Y + Tra95subRect(2, 0).Height Then
                        ' Column 2 covers only indices 2 and 5, which makes eight buttons in
                        ' total.
                        Tra31subBMP(2) = My.Resources.A_5_seiseki3_ovr
                    ElseIf pos.Y >= Tra95subRect(2, 1).Y AndAlso pos.Y <= Tra95subRect(2, 1).Y + Tra95subRect(2, 1).Height Then
                        Tra31subBMP(5) = My.Resources.A_5_seiseki6_ovr

                    ElseIf pos.Y < Tra95subRect(2, 2).Y OrElse pos.Y > Tra95subRect(2, 2).Y + Tra95subRect(2, 2).Height Then

                        If pos.Y >= Tra95subRect(2, 3).Y AndAlso pos.Y <= Tra95subRect(2, 3).Y + Tra95subRect(2, 3).Height Then
                        End If
                    End If

                End If
                ' The repaint runs whether or not any button was hit, so leaving the grid also
                ' clears its highlights.
                Me.Invalidate()


            ' Review list screen: per-question voice and my-folder icons, return, menu and score
            ' buttons, the lever, and a scroll bar for long lists.
            Case "A6"

                Tra93NextQBmp = My.Resources._3_4_2_return_def '次の問題へ（復習）
                Tra95ToSelectBmp = My.Resources.A_3_otono_def  '音源選択へボタン
                Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def '活用メニューへボタン
                Tra35NextTryBmp = My.Resources._9_5_toSeiseki_def '成績表へ



                '第0だけボタン不可(今回必須Aボタ7で初期化する)
                For i As Integer = 0 To Tra33syutudaiMax - 1
                    ' Every loop here runs from 0 to Tra33syutudaiMax - 1, so both icon arrays and
                    ' TraSeiHiBox need at least that many entries. A maximum of 0 runs no pass.
                    Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
                    Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
                Next

                '次の問題へ（戻る）
                If pos.X >= Tra93NextQRect.X AndAlso pos.X <= Tra93NextQRect.X + Tra93NextQRect.Width Then
                    If pos.Y >= Tra93NextQRect.Y AndAlso pos.Y <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                        Tra93NextQBmp = My.Resources._3_4_2_return_ovr
                    End If
                End If

                '成績ボタン
                If pos.Y >= Tra35NextTryRect.Y AndAlso pos.Y <= Tra35NextTryRect.Y + Tra35NextTryRect.Height Then
                    If pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        Tra35NextTryBmp = My.Resources._9_5_toSeiseki_ovr
                    End If
                End If


                'メニューと音声選択
                If pos.X >= Tra95ToMenuRect.X AndAlso pos.X <= Tra95ToMenuRect.X + Tra95ToMenuRect.Width Then
                    '活用選
                    If pos.Y >= Tra95ToMenuRect.Y AndAlso pos.Y <= Tra95ToMenuRect.Y + Tra95ToMenuRect.Height Then
                        Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_ovr
                        '音源選択へ戻る
                    ElseIf pos.Y >= Tra95ToSelectRect.Y AndAlso pos.Y <= Tra95ToSelectRect.Y + Tra95ToSelectRect.Height Then
                        Tra95ToSelectBmp = My.Resources.A_3_otono_ovr
                    End If
                End If


                ' A question whose TraSeiHiBox entry is neither "○" nor "×" gets grey icons. Its
                ' hover test below leaves them grey.
                For i As Integer = 0 To Tra33syutudaiMax - 1
                    Select Case TraSeiHiBox(i)
                        Case "○", "×"
                            Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
                            Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
                        Case Else
                            Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_gry
                            Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_gry
                    End Select
                    ' Row rectangles are stored unscrolled, so TraSclBarPos.Y is added to their Y
                    ' edges only. The X edges need no offset because the list scrolls vertically.
                    If pos.Y >= Tra35VoiceIconRect(i).Y + TraSclBarPos.Y AndAlso pos.Y <= Tra35VoiceIconRect(i).Y + Tra35VoiceIconRect(i).Height + TraSclBarPos.Y Then
                        '音声
                        If pos.X >= Tra35VoiceIconRect(i).X AndAlso pos.X <= Tra35VoiceIconRect(i).X + Tra35VoiceIconRect(i).Width Then
                            Select Case TraSeiHiBox(i)
                                Case "○", "×"
                                    Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_ovr
                            End Select
                            'マイフォルダ
                        ElseIf pos.X >= Tra35MyFolderIconRect(i).X AndAlso pos.X <= Tra35MyFolderIconRect(i).X + Tra35MyFolderIconRect(i).Width Then
                            Select Case TraSeiHiBox(i)
                                Case "○", "×"
                                    Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_ovr
                            End Select
                        End If
                    End If
                Next


                If TraReverOn = True Then
                    ' Same lever drag and clamping as in A3, followed by TraPichcont with the new
                    ' track value.
                    Tra341ReverRect.X = pos.X - (Tra341ReverRect.Width / 2)

                    Dim iPosVal As Integer = Tra341ReverRect.X - Me.Width / 2

                    TraTrackValue = iPosVal / 2.5

                    '※※バーの値を補正
                    If Tra341ReverRect.X < (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2) Then
                        Tra341ReverRect.X = (Me.Width / 2) - 96 - (Tra341ReverRect.Width / 2)
                        TraTrackValue = -40
                    End If

                    If Tra341ReverRect.X > (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = (Me.Width / 2) + (100 - (Tra341ReverRect.Width / 2))
                        TraTrackValue = 40
                    End If

                    '再生速度用のメソッド
                    Call TraPichcont()

                End If

                'スクロールバー作動
                If Tra33syutudaiMax > 5 Then

                    '上ｙ移動に制限かけないとし続ける

                    TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
                    ' The scroll arrows are only reset and tested when there are more than 5
                    ' questions. With 5 or fewer, their images are left untouched.
                    TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def


                    ' The up and down arrows share the X span of TraSclBarBaseRect(0) and are told
                    ' apart by the Y bands of entries 1 and 2.
                    If pos.X >= TraSclBarBaseRect(0).X AndAlso pos.X <= TraSclBarBaseRect(0).X + TraSclBarBaseRect(0).Width Then

                        If pos.Y >= TraSclBarBaseRect(1).Y AndAlso pos.Y <= TraSclBarBaseRect(1).Y + TraSclBarBaseRect(1).Height Then
                            TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_ovr

                        ElseIf pos.Y >= TraSclBarBaseRect(2).Y AndAlso pos.Y <= TraSclBarBaseRect(2).Y + TraSclBarBaseRect(2).Height Then
                            TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_ovr

                        End If

                    End If

                    ' While the scroll bar is being dragged, TrascrollBarMoveObj runs on every
                    ' move. It runs before the repaint, so the new scroll position is drawn.
                    If TraSclBarOn = True Then

                        Call TrascrollBarMoveObj()

                    End If

                End If

                ' A single repaint covers the icons, lever and scroll bar together.
                Me.Invalidate()

            ' One button whose image set depends on TraCompretSW: the score image when True, the
            ' history-return image when False.
            Case "A7"


                ' The same flag picks the default image here and the hover image below, so the
                ' button's look stays matched to its current role.
                If TraCompretSW = True Then
                    Tra37seisekiBmp = My.Resources._3_7_seiseki_def
                Else
                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
                End If

                '戻る（成績評価へ）or 復習へ戻る
                If pos.Y >= Tra37seisekiRect.Y AndAlso pos.Y <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then
                    ' Inclusive bounds again, so a point on the right or bottom edge also
                    ' highlights the button.
                    If pos.X >= Tra37seisekiRect.X AndAlso pos.X <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then
                        If TraCompretSW = True Then
                            Tra37seisekiBmp = My.Resources._3_7_seiseki_ovr
                        Else
                            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_ovr
                        End If
                    End If
                End If

                ' Repaint so the default or hover image chosen above is shown.
                Me.Invalidate()

        End Select

    End Sub

#End Region

End Class

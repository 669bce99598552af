' Refreshes the hover state of the training screen's bitmap buttons for the current pointer
' position, with one branch for each screen mode held in TraMode. The branches share a pattern:
' put the button bitmaps back to their default images, test the shared position pos against the
' matching rectangle fields, swap in an "_ovr" image for whatever lies under it, and end with
' Invalidate so the control repaints. The B3, B4 and B6 branches also move the lever rectangle and
' set TraTrackValue before calling TraPichcont. B6 also drives the scroll bar through
' TrascrollBarMoveObj. The rectangles, bitmap arrays, counters and flags read here are fields of
' this partial class that are assigned elsewhere in it.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Takes no arguments and reads the pointer from the pos field, so pos must already hold the
    ''' current coordinates, in the same space as the rectangles, before the call. A TraMode value
    ''' other than B1 to B7 changes nothing and triggers no repaint. Every hit test here uses &gt;=
    ''' and &lt;= on both sides, so a point exactly on a rectangle's right or bottom edge counts as
    ''' inside.
    ''' </summary>
    Private Sub inSwichTraB0_MouseMove()

        ' Loop counter in B6, and a scratch offset for the lever position in B3, B4 and B6; as an
        ' Integer it rounds the Double that the / division produces.
        Dim i As Integer

        ' Each branch touches only its own set of bitmap fields and leaves the fields of other
        ' modes as they were.
        Select Case TraMode
            ' Category picker: a column of five list buttons and a column of circle buttons
            ' belonging to the chosen category.
            Case "B1"
                ' All five list entries return to their default image on every move, so an entry
                ' the pointer has left loses its hover look; the category switch below then marks
                ' the selected one.
                Tra31ListBmp(1) = My.Resources.B_1_list_1_def
                Tra31ListBmp(2) = My.Resources.B_1_list_2_def
                Tra31ListBmp(3) = My.Resources.B_1_list_3_def
                Tra31ListBmp(4) = My.Resources.B_1_list_4_def
                Tra31ListBmp(5) = My.Resources.B_1_list_5_def
                ' The selected category gets its "_ent" list image and loads its circle images.
                ' Category n uses maru 7(n−1)+1 to 7n, so category 3 loads maru15 to maru21. Any
                ' other category value leaves Tra31subBMP as it was.
                Select Case TraCategoryInt
                    Case 1
                        Tra31ListBmp(1) = My.Resources.B_1_list_1_ent
                        Tra31subBMP(0) = My.Resources.B_1_maru1_def
                        Tra31subBMP(1) = My.Resources.B_1_maru2_def
                        Tra31subBMP(2) = My.Resources.B_1_maru3_def
                        Tra31subBMP(3) = My.Resources.B_1_maru4_def
                        Tra31subBMP(4) = My.Resources.B_1_maru5_def
                        Tra31subBMP(5) = My.Resources.B_1_maru6_def
                        Tra31subBMP(6) = My.Resources.B_1_maru7_def
                    Case 2
                        Tra31ListBmp(2) = My.Resources.B_1_list_2_ent
                        Tra31subBMP(0) = My.Resources.B_1_maru8_def
                        Tra31subBMP(1) = My.Resources.B_1_maru9_def
                        Tra31subBMP(2) = My.Resources.B_1_maru10_def
                        Tra31subBMP(3) = My.Resources.B_1_maru11_def
                        Tra31subBMP(4) = My.Resources.B_1_maru12_def
                        Tra31subBMP(5) = My.Resources.B_1_maru13_def
                        Tra31subBMP(6) = My.Resources.B_1_maru14_def
                    Case 3
                        Tra31ListBmp(3) = My.Resources.B_1_list_3_ent
                        Tra31subBMP(0) = My.Resources.B_1_maru15_def
                        Tra31subBMP(1) = My.Resources.B_1_maru16_def
                        Tra31subBMP(2) = My.Resources.B_1_maru17_def
                        Tra31subBMP(3) = My.Resources.B_1_maru18_def
                        Tra31subBMP(4) = My.Resources.B_1_maru19_def
                        Tra31subBMP(5) = My.Resources.B_1_maru20_def
                        Tra31subBMP(6) = My.Resources.B_1_maru21_def
                    Case 4
                        Tra31ListBmp(4) = My.Resources.B_1_list_4_ent
                        Tra31subBMP(0) = My.Resources.B_1_maru22_def
                        Tra31subBMP(1) = My.Resources.B_1_maru23_def
                        Tra31subBMP(2) = My.Resources.B_1_maru24_def
                        Tra31subBMP(3) = My.Resources.B_1_maru25_def
                        Tra31subBMP(4) = My.Resources.B_1_maru26_def
                        Tra31subBMP(5) = My.Resources.B_1_maru27_def
                        Tra31subBMP(6) = My.Resources.B_1_maru28_def
                    ' Category 5 has only four circles, maru29 to maru32, so slots 4 to 6 keep
                    ' whatever images an earlier category left in them.
                    Case 5
                        Tra31ListBmp(5) = My.Resources.B_1_list_5_ent
                        Tra31subBMP(0) = My.Resources.B_1_maru29_def
                        Tra31subBMP(1) = My.Resources.B_1_maru30_def
                        Tra31subBMP(2) = My.Resources.B_1_maru31_def
                        Tra31subBMP(3) = My.Resources.B_1_maru32_def
                End Select

                ' Only the first list rectangle's X span is tested, so the five entries are
                ' treated as one column. The Y bands are checked from the top entry down, and the
                ' first match wins.
                If pos.X >= Tra31ListRect(1).X AndAlso pos.X <= Tra31ListRect(1).X + Tra31ListRect(1).Width Then
                    If pos.Y >= Tra31ListRect(1).Y AndAlso pos.Y <= Tra31ListRect(1).Y + Tra31ListRect(1).Height Then
                        ' Hovering the selected entry replaces its "_ent" image with "_ovr" for as
                        ' long as the pointer stays there.
                        Tra31ListBmp(1) = My.Resources.B_1_list_1_ovr
                    ElseIf pos.Y >= Tra31ListRect(2).Y AndAlso pos.Y <= Tra31ListRect(2).Y + Tra31ListRect(2).Height Then
                        Tra31ListBmp(2) = My.Resources.B_1_list_2_ovr
                    ElseIf pos.Y >= Tra31ListRect(3).Y AndAlso pos.Y <= Tra31ListRect(3).Y + Tra31ListRect(3).Height Then
                        Tra31ListBmp(3) = My.Resources.B_1_list_3_ovr
                    ElseIf pos.Y >= Tra31ListRect(4).Y AndAlso pos.Y <= Tra31ListRect(4).Y + Tra31ListRect(4).Height Then
                        Tra31ListBmp(4) = My.Resources.B_1_list_4_ovr
                    ElseIf pos.Y >= Tra31ListRect(5).Y AndAlso pos.Y <= Tra31ListRect(5).Y + Tra31ListRect(5).Height Then
                        Tra31ListBmp(5) = My.Resources.B_1_list_5_ovr
                    End If

                ElseIf pos.X >= Tra31subRect(0).X AndAlso pos.X <= Tra31subRect(0).X + Tra31subRect(0).Width Then
                    ' The circle column is reached only when the pointer is outside the list
                    ' column's X span, and slot 0's X range again stands in for all seven circles.
                    If pos.Y >= Tra31subRect(0).Y AndAlso pos.Y <= Tra31subRect(0).Y + Tra31subRect(0).Height Then
                        ' The hover image has to come from the same category as the defaults
                        ' loaded above. Slot 0 of category n is maru 7(n−1)+1, for example maru22
                        ' for category 4.
                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(0) = My.Resources.B_1_maru1_ovr
                            Case 2
                                Tra31subBMP(0) = My.Resources.B_1_maru8_ovr
                            Case 3
                                Tra31subBMP(0) = My.Resources.B_1_maru15_ovr
                            Case 4
                                Tra31subBMP(0) = My.Resources.B_1_maru22_ovr
                            Case 5
                                Tra31subBMP(0) = My.Resources.B_1_maru29_ovr
                        End Select

                    ElseIf pos.Y >= Tra31subRect(1).Y AndAlso pos.Y <= Tra31subRect(1).Y + Tra31subRect(1).Height Then
                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(1) = My.Resources.B_1_maru2_ovr
                            Case 2
                                Tra31subBMP(1) = My.Resources.B_1_maru9_ovr
                            Case 3
                                Tra31subBMP(1) = My.Resources.B_1_maru16_ovr
                            Case 4
                                Tra31subBMP(1) = My.Resources.B_1_maru23_ovr
                            Case 5
                                Tra31subBMP(1) = My.Resources.B_1_maru30_ovr
                        End Select

                    ElseIf pos.Y >= Tra31subRect(2).Y AndAlso pos.Y <= Tra31subRect(2).Y + Tra31subRect(2).Height Then
                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(2) = My.Resources.B_1_maru3_ovr
                            Case 2
                                Tra31subBMP(2) = My.Resources.B_1_maru10_ovr
                            Case 3
                                Tra31subBMP(2) = My.Resources.B_1_maru17_ovr
                            Case 4
                                Tra31subBMP(2) = My.Resources.B_1_maru24_ovr
                            Case 5
                                Tra31subBMP(2) = My.Resources.B_1_maru31_ovr
                        End Select
                    ElseIf pos.Y >= Tra31subRect(3).Y AndAlso pos.Y <= Tra31subRect(3).Y + Tra31subRect(3).Height Then
                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(3) = My.Resources.B_1_maru4_ovr
                            Case 2
                                Tra31subBMP(3) = My.Resources.B_1_maru11_ovr
                            Case 3
                                Tra31subBMP(3) = My.Resources.B_1_maru18_ovr
                            Case 4
                                Tra31subBMP(3) = My.Resources.B_1_maru25_ovr
                            Case 5
                                Tra31subBMP(3) = My.Resources.B_1_maru32_ovr
                        End Select
                    ElseIf pos.Y >= Tra31subRect(4).Y AndAlso pos.Y <= Tra31subRect(4).Y + Tra31subRect(4).Height Then
                        ' Category 5 loaded nothing into slots 4 to 6, so no hover is set for
                        ' them. Exit Select leaves the innermost enclosing Select, which is the
                        ' one on TraMode, so this path returns without reaching the Invalidate at
                        ' the end of the branch.
                        If TraCategoryInt = 5 Then Exit Select

                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(4) = My.Resources.B_1_maru5_ovr
                            Case 2
                                Tra31subBMP(4) = My.Resources.B_1_maru12_ovr
                            Case 3
                                Tra31subBMP(4) = My.Resources.B_1_maru19_ovr
                            Case 4
                                Tra31subBMP(4) = My.Resources.B_1_maru26_ovr
                        End Select
                    ElseIf pos.Y >= Tra31subRect(5).Y AndAlso pos.Y <= Tra31subRect(5).Y + Tra31subRect(5).Height Then
                        ' Slot 5 is likewise empty for category 5 and leaves the mode Select in
                        ' the same way.
                        If TraCategoryInt = 5 Then Exit Select

                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(5) = My.Resources.B_1_maru6_ovr
                            Case 2
                                Tra31subBMP(5) = My.Resources.B_1_maru13_ovr
                            Case 3
                                Tra31subBMP(5) = My.Resources.B_1_maru20_ovr
                            Case 4
                                Tra31subBMP(5) = My.Resources.B_1_maru27_ovr
                        End Select
                    ElseIf pos.Y >= Tra31subRect(6).Y AndAlso pos.Y <= Tra31subRect(6).Y + Tra31subRect(6).Height Then
                        ' Slot 6 follows the same rule for category 5.
                        If TraCategoryInt = 5 Then Exit Select

                        Select Case TraCategoryInt
                            Case 1
                                Tra31subBMP(6) = My.Resources.B_1_maru7_ovr
                            Case 2
                                Tra31subBMP(6) = My.Resources.B_1_maru14_ovr
                            Case 3
                                Tra31subBMP(6) = My.Resources.B_1_maru21_ovr
                            Case 4
                                Tra31subBMP(6) = My.Resources.B_1_maru28_ovr
                        End Select
                    End If
                End If
                ' Requests a repaint so the images chosen above are drawn; otherwise the hover
                ' change would only appear on some later repaint.
                Me.Invalidate()
            ' Start screen with three buttons, each reset to its default and given its "_ovr"
            ' image when hovered.
            Case "B2"
                Tra322StartBMP = My.Resources._9_2_gaid_def
                Tra32StartMBMP = My.Resources._9_2_bubun_def
                Tra32StartFBMP = My.Resources._9_2_zenbun_def

                ' The Y band is tested before X here; the order does not change the result, since
                ' both must hold.
                If pos.Y >= Tra322StartRect.Y AndAlso pos.Y <= Tra322StartRect.Y + Tra322StartRect.Height Then
                    If pos.X >= Tra322StartRect.X AndAlso pos.X <= Tra322StartRect.X + Tra322StartRect.Width Then
                        Tra322StartBMP = My.Resources._9_2_gaid_ovr
                    End If
                End If


                ' The two remaining buttons share one row. Only Tra32StartMRect's Y band is
                ' tested, and Tra32StartFRect is reached only when the pointer is outside the M
                ' button's X span.
                If pos.Y >= Tra32StartMRect.Y AndAlso pos.Y <= Tra32StartMRect.Y + Tra32StartMRect.Height Then
                    If pos.X >= Tra32StartMRect.X AndAlso pos.X <= Tra32StartMRect.X + Tra32StartMRect.Width Then
                        Tra32StartMBMP = My.Resources._9_2_bubun_ovr
                    ElseIf pos.X >= Tra32StartFRect.X AndAlso pos.X <= Tra32StartFRect.X + Tra32StartFRect.Width Then
                        Tra32StartFBMP = My.Resources._9_2_zenbun_ovr
                    End If
                End If
                Me.Invalidate()
            ' Question screen: replay, hint and translation buttons, retry and next buttons, and a
            ' draggable lever.
            Case "B3"
                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def

                ' Index 0 of Tra33QBMP is not touched in this mode; only slots 1 and 2 are reset
                ' and hovered.
                Tra33QBMP(1) = My.Resources._9_3_hint_def
                Tra33QBMP(2) = My.Resources._9_3_wayaku_def

                ' On the last question, when the counter is at Tra33syutudaiMax - 1 or beyond,
                ' Tra94seiseki_miniBmp is reset too. Tra35NextTryBmp is always reset.
                If Tra33qcnt >= (Tra33syutudaiMax - 1) Then
                    Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
                End If
                Tra35NextTryBmp = My.Resources._9_3_next_def


                ' Retry is greyed until at least one question has been counted, that is, while
                ' Tra33qcnt is 0 or below.
                If Tra33qcnt < 1 Then
                    Tra35ReTryBmp = My.Resources._9_3_retren_gry
                Else
                    Tra35ReTryBmp = My.Resources._9_3_retren_def
                End If

                ' Replay is reset at the top of the branch, so moving off it restores the default.
                If pos.Y >= Tra33ReplayRect.Y AndAlso pos.Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    If pos.X >= Tra33ReplayRect.X AndAlso pos.X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                    End If
                End If

                ' Hint and translation share the hint button's X span, and the hint band is tested
                ' first.
                If pos.X >= Tra33QRect(1).X AndAlso pos.X <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                    If pos.Y >= Tra33QRect(1).Y AndAlso pos.Y <= Tra33QRect(1).Y + Tra33QRect(1).Height Then
                        Tra33QBMP(1) = My.Resources._9_3_hint_ovr
                    ElseIf pos.Y >= Tra33QRect(2).Y AndAlso pos.Y <= Tra33QRect(2).Y + Tra33QRect(2).Height Then
                        Tra33QBMP(2) = My.Resources._9_3_wayaku_ovr
                    End If
                End If

                ' Retry and Next share the retry button's Y band. Next is tested only outside
                ' retry's X span.
                If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                    If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                        ' Under the pointer, retry keeps its grey image while the counter is
                        ' exactly 0 and shows "_ovr" otherwise.
                        If Tra33qcnt = 0 Then
                            Tra35ReTryBmp = My.Resources._9_3_retren_gry
                        Else
                            Tra35ReTryBmp = My.Resources._9_3_retren_ovr
                        End If

                    ElseIf pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        ' Next gets no hover image once the counter equals Tra33syutudaiMax. With
                        ' a limit of 10, it highlights for counts 0 to 9 and stays at its default
                        ' at 10.
                        If Tra33qcnt <> Tra33syutudaiMax Then Tra35NextTryBmp = My.Resources._9_3_next_ovr
                    End If
                End If

                ' While the lever is held, its rectangle follows the pointer horizontally.
                ' TraTrackValue is derived from the lever's offset from the control's centre and
                ' pinned at −40 or 40 beyond the limits.
                If TraReverOn = True Then
                    ' Centres the lever on the pointer. Example with Me.Width 800 and lever width
                    ' 20: pos.X 500 gives X = 490, then i = 490 − 400 = 90, and TraTrackValue = 90
                    ' / 2.5 = 36.
                    Tra341ReverRect.X = pos.X - Tra341ReverRect.Width / 2
                    i = Tra341ReverRect.X - Me.Width / 2
                    TraTrackValue = (i / 2.5)
                    ' The left limit is centre − 96 − half the lever width, which is 294 in the
                    ' example. Any X left of it is pinned there and the value is forced to −40.
                    If Tra341ReverRect.X < Me.Width / 2 - 96 - Tra341ReverRect.Width / 2 Then
                        Tra341ReverRect.X = Me.Width / 2 - 96 - Tra341ReverRect.Width / 2
                        TraTrackValue = -40
                    End If
                    ' The right limit is centre + 100 − half the lever width, which is 490 in the
                    ' example. Any X right of it is pinned there and the value is forced to 40.
                    If Tra341ReverRect.X > (Me.Width / 2 + (96 + 4 - Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = Me.Width / 2 + (96 + 4 - Tra341ReverRect.Width / 2)
                        TraTrackValue = 40
                    End If
                    ' TraPichcont runs after both limits are applied, so it sees the final
                    ' TraTrackValue for this move.
                    TraPichcont()
                End If
                Me.Invalidate()
            ' Answer screen: like B3, but the slots show hint-and-answer, retry, my-folder,
            ' next-question, results and back-to-conversation images.
            Case "B4"
                ' Slot 0 is set to one fixed image on every move and has no hover variant.
                Tra33QBMP(0) = My.Resources._9_4_hintAndSeikai
                Tra33QBMP(1) = My.Resources._9_4_retry_def
                Tra33QBMP(2) = My.Resources._9_4_myforder_def


                ' On the last question the Next slot is drawn with the mini results image, so only
                ' that field is reset; otherwise only the next-button image is reset. The field
                ' not chosen keeps its previous value.
                If Tra33qcnt >= (Tra33syutudaiMax - 1) Then
                    Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
                Else
                    Tra35NextTryBmp = My.Resources._9_3_next_def
                End If


                If Tra33qcnt < 1 Then
                    Tra35ReTryBmp = My.Resources._9_3_retren_gry
                Else
                    Tra35ReTryBmp = My.Resources._9_3_retren_def
                End If

                ' These three buttons are reset on every move, whatever the question count.
                Tra93NextQBmp = My.Resources._9_4_nextQ_def
                Tra93seisekiBmp = My.Resources._9_4_toSeiseki_def
                Tra93ReIdeomBmp = My.Resources.B_4_toKaiwa_def


                ' Replay reset and hover work exactly as in B3.
                Tra33ReplayBMP = My.Resources._3_3_1_Replay_def
                If pos.Y >= Tra33ReplayRect.Y AndAlso pos.Y <= Tra33ReplayRect.Y + Tra33ReplayRect.Height Then
                    If pos.X >= Tra33ReplayRect.X AndAlso pos.X <= Tra33ReplayRect.X + Tra33ReplayRect.Width Then
                        Tra33ReplayBMP = My.Resources._3_3_1_replay_ovr
                    End If
                End If

                ' Slots 1 and 2 share slot 1's X span, and the retry band is tested before the
                ' my-folder band.
                If pos.X >= Tra33QRect(1).X AndAlso pos.X <= Tra33QRect(1).X + Tra33QRect(1).Width Then
                    If pos.Y >= Tra33QRect(1).Y AndAlso pos.Y <= Tra33QRect(1).Y + Tra33QRect(1).Height Then
                        Tra33QBMP(1) = My.Resources._9_4_retry_ovr
                    ElseIf pos.Y >= Tra33QRect(2).Y AndAlso pos.Y <= Tra33QRect(2).Y + Tra33QRect(2).Height Then
                        Tra33QBMP(2) = My.Resources._9_4_myforder_ovr
                    End If
                End If


                ' Next question, results and back-to-conversation share Tra93NextQRect's X span
                ' and are tested top to bottom by Y band.
                If pos.X >= Tra93NextQRect.X AndAlso pos.X <= Tra93NextQRect.X + Tra93NextQRect.Width Then
                    If pos.Y >= Tra93NextQRect.Y AndAlso pos.Y <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                        Tra93NextQBmp = My.Resources._9_4_nextQ_ovr
                    ElseIf pos.Y >= Tra93seisekiRect.Y AndAlso pos.Y <= Tra93seisekiRect.Y + Tra93seisekiRect.Height Then
                        Tra93seisekiBmp = My.Resources._9_4_toSeiseki_ovr
                    ElseIf pos.Y >= Tra93ReIdeomRect.Y AndAlso pos.Y <= Tra93ReIdeomRect.Y + Tra93ReIdeomRect.Height Then
                        Tra93ReIdeomBmp = My.Resources.B_4_toKaiwa_ovr
                    End If
                End If

                If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                    If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                        ' Retry gets a hover image only after a question has been counted; at 0 it
                        ' keeps the grey image set above.
                        If Tra33qcnt > 0 Then
                            Tra35ReTryBmp = My.Resources._9_3_retren_ovr
                        End If
                    ElseIf pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then

                        ' The same last-question test as above decides which image the Next slot
                        ' highlights, so the hover image always belongs to the same field that was
                        ' reset for this count.
                        If Tra33qcnt >= (Tra33syutudaiMax - 1) Then
                            Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_ovr
                        Else
                            Tra35NextTryBmp = My.Resources._9_3_next_ovr
                        End If
                    End If
                End If

                ' Same lever handling as in B3, including the −40 and 40 limits.
                If TraReverOn = True Then
                    Tra341ReverRect.X = pos.X - Tra341ReverRect.Width / 2
                    i = Tra341ReverRect.X - Me.Width / 2
                    TraTrackValue = (i / 2.5)
                    If Tra341ReverRect.X < Me.Width / 2 - 96 - Tra341ReverRect.Width / 2 Then
                        Tra341ReverRect.X = Me.Width / 2 - 96 - Tra341ReverRect.Width / 2
                        TraTrackValue = -40
                    End If
                    If Tra341ReverRect.X > (Me.Width / 2 + (96 + 4 - Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = Me.Width / 2 + (96 + 4 - Tra341ReverRect.Width / 2)
                        TraTrackValue = 40
                    End If
                    TraPichcont()
                End If
                Me.Invalidate()
            ' Results screen: a grid of score images plus navigation buttons, whose set depends on
            ' the category.
            Case "B5"

                ' Tra93NextQBmp serves as the return button here, and Tra35ReTryBmp and
                ' Tra35NextTryBmp as page buttons, so the image a field holds depends on the mode.
                Tra93NextQBmp = My.Resources._3_4_2_return_def
                Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def
                Tra95ToSelectBmp = My.Resources.B_4_toKaiwa_def
                ' Categories 1 and 2 share scores 1 to 14, categories 3 and 4 share 15 to 28, and
                ' category 5 uses 29 to 32 in slots 0 to 3. For category 5, slots 4 to 13 keep
                ' older images.
                Select Case TraCategoryInt
                    Case 1, 2
                        Tra31subBMP(0) = My.Resources.B_5_seiseki1_def
                        Tra31subBMP(1) = My.Resources.B_5_seiseki2_def
                        Tra31subBMP(2) = My.Resources.B_5_seiseki3_def
                        Tra31subBMP(3) = My.Resources.B_5_seiseki4_def
                        Tra31subBMP(4) = My.Resources.B_5_seiseki5_def
                        Tra31subBMP(5) = My.Resources.B_5_seiseki6_def
                        Tra31subBMP(6) = My.Resources.B_5_seiseki7_def
                        Tra31subBMP(7) = My.Resources.B_5_seiseki8_def
                        Tra31subBMP(8) = My.Resources.B_5_seiseki9_def
                        Tra31subBMP(9) = My.Resources.B_5_seiseki10_def
                        Tra31subBMP(10) = My.Resources.B_5_seiseki11_def
                        Tra31subBMP(11) = My.Resources.B_5_seiseki12_def
                        Tra31subBMP(12) = My.Resources.B_5_seiseki13_def
                        Tra31subBMP(13) = My.Resources.B_5_seiseki14_def
                    Case 3, 4
                        Tra31subBMP(0) = My.Resources.B_5_seiseki15_def
                        Tra31subBMP(1) = My.Resources.B_5_seiseki16_def
                        Tra31subBMP(2) = My.Resources.B_5_seiseki17_def
                        Tra31subBMP(3) = My.Resources.B_5_seiseki18_def
                        Tra31subBMP(4) = My.Resources.B_5_seiseki19_def
                        Tra31subBMP(5) = My.Resources.B_5_seiseki20_def
                        Tra31subBMP(6) = My.Resources.B_5_seiseki21_def
                        Tra31subBMP(7) = My.Resources.B_5_seiseki22_def
                        Tra31subBMP(8) = My.Resources.B_5_seiseki23_def
                        Tra31subBMP(9) = My.Resources.B_5_seiseki24_def
                        Tra31subBMP(10) = My.Resources.B_5_seiseki25_def
                        Tra31subBMP(11) = My.Resources.B_5_seiseki26_def
                        Tra31subBMP(12) = My.Resources.B_5_seiseki27_def
                        Tra31subBMP(13) = My.Resources.B_5_seiseki28_def
                    Case 5
                        Tra31subBMP(0) = My.Resources.B_5_seiseki29_def
                        Tra31subBMP(1) = My.Resources.B_5_seiseki30_def
                        Tra31subBMP(2) = My.Resources.B_5_seiseki31_def
                        Tra31subBMP(3) = My.Resources.B_5_seiseki32_def
                End Select

                ' Which page buttons are handled depends on the category group: 1 and 2 set only
                ' the right-hand button, 3 and 4 set both, and 5 sets only the left-hand one. A
                ' button not set for a group keeps whatever image it last had.
                Select Case TraCategoryInt
                    Case 1, 2
                        Tra35NextTryBmp = My.Resources.B_5_Toscene15_28_R_def
                        If pos.Y >= Tra35NextTryRect.Y AndAlso pos.Y <= Tra35NextTryRect.Y + Tra35NextTryRect.Height Then
                            If pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                                Tra35NextTryBmp = My.Resources.B_5_Toscene15_28_R_ovr
                            End If
                        End If
                    Case 3, 4
                        Tra35ReTryBmp = My.Resources.B_5_Toscene1_14_def
                        Tra35NextTryBmp = My.Resources.B_5_Toscene29_32_def
                        If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                            If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                                Tra35ReTryBmp = My.Resources.B_5_Toscene1_14_ovr
                            End If
                        End If
                        If pos.Y >= Tra35NextTryRect.Y AndAlso pos.Y <= Tra35NextTryRect.Y + Tra35NextTryRect.Height Then
                            If pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                                Tra35NextTryBmp = My.Resources.B_5_Toscene29_32_ovr
                            End If
                        End If
                    Case 5
                        Tra35ReTryBmp = My.Resources.B_5_Toscene15_28_L_def
                        If pos.Y >= Tra35ReTryRect.Y AndAlso pos.Y <= Tra35ReTryRect.Y + Tra35ReTryRect.Height Then
                            If pos.X >= Tra35ReTryRect.X AndAlso pos.X <= Tra35ReTryRect.X + Tra35ReTryRect.Width Then
                                Tra35ReTryBmp = My.Resources.B_5_Toscene15_28_L_ovr
                            End If
                        End If
                End Select

                ' The return button gets its hover image only while TraB5playSW is True.
                If TraB5playSW = True Then
                    If pos.Y >= Tra93NextQRect.Y AndAlso pos.Y <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                        If pos.X >= Tra93NextQRect.X AndAlso pos.X <= Tra93NextQRect.X + Tra93NextQRect.Width Then
                            Tra93NextQBmp = My.Resources._3_4_2_return_ovr
                        End If
                    End If
                End If

                ' The menu and select buttons share the menu button's X span, and the menu band is
                ' tested first.
                If pos.X >= Tra95ToMenuRect.X AndAlso pos.X <= Tra95ToMenuRect.X + Tra95ToMenuRect.Width Then
                    If pos.Y >= Tra95ToMenuRect.Y AndAlso pos.Y <= Tra95ToMenuRect.Y + Tra95ToMenuRect.Height Then
                        Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_ovr
                    ElseIf pos.Y >= Tra95ToSelectRect.Y AndAlso pos.Y <= Tra95ToSelectRect.Y + Tra95ToSelectRect.Height Then
                        Tra95ToSelectBmp = My.Resources.B_4_toKaiwa_ovr
                    End If
                End If

                ' Tra95subRect is indexed (column, row) and maps to Tra31subBMP slot row × 3 +
                ' column. For example, (1, 2) is slot 7, which shows score 8 for categories 1 and
                ' 2 or score 22 for 3 and 4. The column is chosen from its row-0 rectangle's X
                ' span only.
                If pos.X >= Tra95subRect(0, 0).X AndAlso pos.X <= Tra95subRect(0, 0).X + Tra95subRect(0, 0).Width Then
                    If pos.Y >= Tra95subRect(0, 0).Y AndAlso pos.Y <= Tra95subRect(0, 0).Y + Tra95subRect(0, 0).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(0) = My.Resources.B_5_seiseki1_ovr
                            Case 3, 4
                                Tra31subBMP(0) = My.Resources.B_5_seiseki15_ovr
                            Case 5
                                Tra31subBMP(0) = My.Resources.B_5_seiseki29_ovr
                        End Select
                    ElseIf pos.Y >= Tra95subRect(0, 1).Y AndAlso pos.Y <= Tra95subRect(0, 1).Y + Tra95subRect(0, 1).Height Then
                        ' Row 1 of column 0 is slot 3. Category 5 loaded a score into that slot,
                        ' so it has a hover case here, unlike rows 2 to 4.
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(3) = My.Resources.B_5_seiseki4_ovr
                            Case 3, 4
                                Tra31subBMP(3) = My.Resources.B_5_seiseki18_ovr
                            Case 5
                                Tra31subBMP(3) = My.Resources.B_5_seiseki32_ovr
                        End Select
                    ElseIf pos.Y >= Tra95subRect(0, 2).Y AndAlso pos.Y <= Tra95subRect(0, 2).Y + Tra95subRect(0, 2).Height Then
                        ' Slot 6; category 5 has no score there, so its case changes nothing.
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(6) = My.Resources.B_5_seiseki7_ovr
                            Case 3, 4
                                Tra31subBMP(6) = My.Resources.B_5_seiseki21_ovr
                            Case 5
                        End Select
                    ElseIf pos.Y >= Tra95subRect(0, 3).Y AndAlso pos.Y <= Tra95subRect(0, 3).Y + Tra95subRect(0, 3).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(9) = My.Resources.B_5_seiseki10_ovr
                            Case 3, 4
                                Tra31subBMP(9) = My.Resources.B_5_seiseki24_ovr
                            Case 5
                        End Select
                    ElseIf pos.Y >= Tra95subRect(0, 4).Y AndAlso pos.Y <= Tra95subRect(0, 4).Y + Tra95subRect(0, 4).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(12) = My.Resources.B_5_seiseki13_ovr
                            Case 3, 4
                                Tra31subBMP(12) = My.Resources.B_5_seiseki27_ovr
                            Case 5
                        End Select
                    End If
                ElseIf pos.X >= Tra95subRect(1, 0).X AndAlso pos.X <= Tra95subRect(1, 0).X + Tra95subRect(1, 0).Width Then
                    ' Column 1 is tested only when the pointer is outside column 0's X span.
                    If pos.Y >= Tra95subRect(1, 0).Y AndAlso pos.Y <= Tra95subRect(1, 0).Y + Tra95subRect(1, 0).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(1) = My.Resources.B_5_seiseki2_ovr
                            Case 3, 4
                                Tra31subBMP(1) = My.Resources.B_5_seiseki16_ovr
                            Case 5
                                Tra31subBMP(1) = My.Resources.B_5_seiseki30_ovr
                        End Select
                    ElseIf pos.Y >= Tra95subRect(1, 1).Y AndAlso pos.Y <= Tra95subRect(1, 1).Y + Tra95subRect(1, 2).Height Then
                        ' Row 1 of column 1 is slot 4, which is empty for category 5.
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(4) = My.Resources.B_5_seiseki5_ovr
                            Case 3, 4
                                Tra31subBMP(4) = My.Resources.B_5_seiseki19_ovr
                            Case 5
                        End Select
                    ElseIf pos.Y >= Tra95subRect(1, 2).Y AndAlso pos.Y <= Tra95subRect(1, 2).Y + Tra95subRect(1, 2).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(7) = My.Resources.B_5_seiseki8_ovr
                            Case 3, 4
                                Tra31subBMP(7) = My.Resources.B_5_seiseki22_ovr
                            Case 5
                        End Select
                    ElseIf pos.Y >= Tra95subRect(1, 3).Y AndAlso pos.Y <= Tra95subRect(1, 3).Y + Tra95subRect(1, 3).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(10) = My.Resources.B_5_seiseki11_ovr
                            Case 3, 4
                                Tra31subBMP(10) = My.Resources.B_5_seiseki25_ovr
                            Case 5
                        End Select
                    ElseIf pos.Y >= Tra95subRect(1, 4).Y AndAlso pos.Y <= Tra95subRect(1, 4).Y + Tra95subRect(1, 4).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(13) = My.Resources.B_5_seiseki14_ovr
                            Case 3, 4
                                Tra31subBMP(13) = My.Resources.B_5_seiseki28_ovr
                            Case 5
                        End Select
                    End If
                ElseIf pos.X >= Tra95subRect(2, 0).X AndAlso pos.X <= Tra95subRect(2, 0).X + Tra95subRect(2, 0).Width Then
                    ' Column 2 stops at row 3, slot 11. Slots run 0 to 13, so rows 4 of columns 0
                    ' and 1 hold the last two scores.
                    If pos.Y >= Tra95subRect(2, 0).Y AndAlso pos.Y <= Tra95subRect(2, 0).Y + Tra95subRect(2, 0).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(2) = My.Resources.B_5_seiseki3_ovr
                            Case 3, 4
                                Tra31subBMP(2) = My.Resources.B_5_seiseki17_ovr
                            Case 5
                                Tra31subBMP(2) = My.Resources.B_5_seiseki31_ovr
                        End Select
                    ElseIf pos.Y >= Tra95subRect(2, 1).Y AndAlso pos.Y <= Tra95subRect(2, 1).Y + Tra95subRect(2, 1).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(5) = My.Resources.B_5_seiseki6_ovr
                            Case 3, 4
                                Tra31subBMP(5) = My.Resources.B_5_seiseki20_ovr
                            Case 5
                        End Select
                    ElseIf pos.Y >= Tra95subRect(2, 2).Y AndAlso pos.Y <= Tra95subRect(2, 2).Y + Tra95subRect(2, 2).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(8) = My.Resources.B_5_seiseki9_ovr
                            Case 3, 4
                                Tra31subBMP(8) = My.Resources.B_5_seiseki23_ovr
                            Case 5
                        End Select
                    ElseIf pos.Y >= Tra95subRect(2, 3).Y AndAlso pos.Y <= Tra95subRect(2, 3).Y + Tra95subRect(2, 3).Height Then
                        Select Case TraCategoryInt
                            Case 1, 2
                                Tra31subBMP(11) = My.Resources.B_5_seiseki12_ovr
                            Case 3, 4
                                Tra31subBMP(11) = My.Resources.B_5_seiseki26_ovr
                            Case 5
                        End Select
                    End If
                End If

                Me.Invalidate()

            ' Review list: one row per question with a voice icon and a my-folder icon, plus a
            ' results button, the lever and a scroll bar.
            Case "B6"

                ' Return, select and menu buttons reset as in B5; Tra35NextTryBmp is the results
                ' button in this mode.
                Tra93NextQBmp = My.Resources._3_4_2_return_def
                Tra95ToSelectBmp = My.Resources.B_4_toKaiwa_def
                Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def

                Tra35NextTryBmp = My.Resources._9_5_toSeiseki_def

                ' Both icon arrays need indexes 0 to Tra33syutudaiMax − 1, or an
                ' IndexOutOfRangeException is thrown; a limit of 0 or less skips the loop. The
                ' status loop below sets every row again.
                For i = 0 To Tra33syutudaiMax - 1
                    Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
                    Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
                Next

                ' Return hovers here without the TraB5playSW condition that B5 applies.
                If pos.X >= Tra93NextQRect.X AndAlso pos.X <= Tra93NextQRect.X + Tra93NextQRect.Width Then
                    If pos.Y >= Tra93NextQRect.Y AndAlso pos.Y <= Tra93NextQRect.Y + Tra93NextQRect.Height Then
                        Tra93NextQBmp = My.Resources._3_4_2_return_ovr
                    End If
                End If

                If pos.Y >= Tra35NextTryRect.Y AndAlso pos.Y <= Tra35NextTryRect.Y + Tra35NextTryRect.Height Then
                    If pos.X >= Tra35NextTryRect.X AndAlso pos.X <= Tra35NextTryRect.X + Tra35NextTryRect.Width Then
                        Tra35NextTryBmp = My.Resources._9_5_toSeiseki_ovr
                    End If
                End If

                ' Menu and select share the menu button's X span, as in B5.
                If pos.X >= Tra95ToMenuRect.X AndAlso pos.X <= Tra95ToMenuRect.X + Tra95ToMenuRect.Width Then
                    If pos.Y >= Tra95ToMenuRect.Y AndAlso pos.Y <= Tra95ToMenuRect.Y + Tra95ToMenuRect.Height Then
                        Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_ovr
                    ElseIf pos.Y >= Tra95ToSelectRect.Y AndAlso pos.Y <= Tra95ToSelectRect.Y + Tra95ToSelectRect.Height Then
                        Tra95ToSelectBmp = My.Resources.B_4_toKaiwa_ovr
                    End If
                End If

                Dim j As Integer

                ' A row's icons are enabled only when TraSeiHiBox holds a circle or a cross mark
                ' for that question; any other value, including an empty entry, greys both icons.
                For j = 0 To Tra33syutudaiMax - 1
                    Select Case TraSeiHiBox(j)
                        Case "○", "×"
                            Tra35VoiceIconBmp(j) = My.Resources._3_5_voiceIcon_def
                            Tra35MyFolderIconBmp(j) = My.Resources._3_5_MyFolder_def
                        Case Else
                            Tra35VoiceIconBmp(j) = My.Resources._3_5_voiceIcon_gry
                            Tra35MyFolderIconBmp(j) = My.Resources._3_5_MyFolder_gry
                    End Select
                    ' The rows scroll, so the pointer's Y is compared with the icon band shifted
                    ' by TraSclBarPos.Y. The X test is not shifted because the list moves only
                    ' vertically.
                    If pos.Y >= Tra35VoiceIconRect(j).Y + TraSclBarPos.Y AndAlso pos.Y <= Tra35VoiceIconRect(j).Y + Tra35VoiceIconRect(j).Height + TraSclBarPos.Y Then


                        ' The voice icon is tested before the folder icon, so a point inside both
                        ' X spans highlights only the voice icon.
                        If pos.X >= Tra35VoiceIconRect(j).X AndAlso pos.X <= Tra35VoiceIconRect(j).X + Tra35VoiceIconRect(j).Width Then

                            ' Greyed icons keep their grey image under the pointer; only enabled
                            ' rows get "_ovr".
                            Select Case TraSeiHiBox(j)
                                Case "○", "×"
                                    Tra35VoiceIconBmp(j) = My.Resources._3_5_voiceIcon_ovr
                            End Select


                        ElseIf pos.X >= Tra35MyFolderIconRect(j).X AndAlso pos.X <= Tra35MyFolderIconRect(j).X + Tra35MyFolderIconRect(j).Width Then

                            Select Case TraSeiHiBox(j)
                                Case "○", "×"
                                    Tra35MyFolderIconBmp(j) = My.Resources._3_5_MyFolder_ovr
                            End Select
                        End If
                    End If
                Next j

                ' Same lever handling as in B3, applied after the row icons.
                If TraReverOn = True Then
                    Tra341ReverRect.X = pos.X - Tra341ReverRect.Width / 2
                    i = Tra341ReverRect.X - Me.Width / 2
                    TraTrackValue = (i / 2.5)
                    If Tra341ReverRect.X < Me.Width / 2 - 96 - Tra341ReverRect.Width / 2 Then
                        Tra341ReverRect.X = Me.Width / 2 - 96 - Tra341ReverRect.Width / 2
                        TraTrackValue = -40
                    End If
                    If Tra341ReverRect.X > (Me.Width / 2 + (96 + 4 - Tra341ReverRect.Width / 2)) Then
                        Tra341ReverRect.X = Me.Width / 2 + (96 + 4 - Tra341ReverRect.Width / 2)
                        TraTrackValue = 40
                    End If
                    TraPichcont()
                End If


                ' The scroll bar is handled only with more than 5 questions. With 5 or fewer, its
                ' arrows keep their previous images and TrascrollBarMoveObj is not called.
                If Tra33syutudaiMax > 5 Then 'ここからスクロールbar
                    TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
                    TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

                    ' Both arrows share TraSclBarBaseRect(0)'s X span. Index 1 is the up-arrow
                    ' band and index 2 the down-arrow band.
                    If pos.X >= TraSclBarBaseRect(0).X AndAlso pos.X <= TraSclBarBaseRect(0).X + TraSclBarBaseRect(0).Width Then
                        If pos.Y >= TraSclBarBaseRect(1).Y AndAlso pos.Y <= TraSclBarBaseRect(1).Y + TraSclBarBaseRect(1).Height Then
                            TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_ovr
                        ElseIf pos.Y >= TraSclBarBaseRect(2).Y AndAlso pos.Y <= TraSclBarBaseRect(2).Y + TraSclBarBaseRect(2).Height Then
                            TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_ovr
                        End If
                    End If

                    ' While the bar is held, TrascrollBarMoveObj is called on every move, before
                    ' the repaint below.
                    If TraSclBarOn = True Then TrascrollBarMoveObj()
                End If


                Me.Invalidate()

            ' Completion screen with a single button whose image pair depends on TraCompretSW.
            Case "B7"

                ' True selects the results images and False the history-return images. The hover
                ' check below picks from the same pair, so the button keeps one image family under
                ' the pointer.
                If TraCompretSW = True Then
                    Tra37seisekiBmp = My.Resources._3_7_seiseki_def
                Else
                    Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
                End If


                If pos.Y >= Tra37seisekiRect.Y AndAlso pos.Y <= Tra37seisekiRect.Y + Tra37seisekiRect.Height Then
                    If pos.X >= Tra37seisekiRect.X AndAlso pos.X <= Tra37seisekiRect.X + Tra37seisekiRect.Width Then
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

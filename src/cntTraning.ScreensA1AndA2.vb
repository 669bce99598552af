' Builds and paints two training screens, A1 and A2, on this user control, and decides which
' screen regions a mouse press hits in the A3, A4 and A6 modes. ModeSetA1 and ModeSetA2 load
' background and button bitmaps, fix their rectangles, read study dates, completion flags and
' settings from gUserDB, reset counters, request a repaint and start background music. imagDspA1
' and imagDspA2 then draw those bitmaps into the stored rectangles. The ModeSet method for a
' screen has to run before its paint method, because painting reads only the fields that setup
' filled in. inSwichTraA0_MouseDown compares the shared pos field with stored rectangles and
' raises the TraReverOn and TraSclBarOn flags for other code to read.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl
    '==========================================================
    'メニュー部

    '==========================================================
    'A-1モード部

    '==========================================================
    '各モード

    '==========================================================
    'インデックス部

    '==========================================================
    'メニュー部

    '==========================================================
    'A-1モード部

    '==========================================================
    'ナビ部

    '==========================================================
    '選択されたカテゴリー
    '選択された丸の数


    '==========================================================
    '==========================================================

    '==========================================================
    '逆向きボタン
    '逆向き

    '==========================================================
    '正解/不正解
    '正解数
    '間違い数


    '--------------------------------------------------
    'ガイドバー

    '==========================================================

    Private Sub inSwichTraA0_MouseDown()


        ' Dispatches on the TraMode string, and a press in any other mode is ignored. This method
        ' only ever sets its flags to True and never clears them.
        Select Case TraMode
            Case "A3", "A4"
                '逆ボタン
                If TraReverOn = False Then
                    ' The hit test includes both edges. With Y=100 and Height=40, every Y from 100
                    ' to 140 counts as inside, so the region is one pixel taller and one pixel
                    ' wider than Rectangle.Contains would allow.
                    If Me.pos.Y >= Tra341ReverRect.Y And Me.pos.Y <= Tra341ReverRect.Y + Tra341ReverRect.Height Then
                        If Me.pos.X >= Tra341ReverRect.X And Me.pos.X <= Tra341ReverRect.X + Tra341ReverRect.Width Then
                            TraReverOn = True
                        End If
                    End If
                End If

            ' A6 tests the same Tra341ReverRect region but checks the position before the flag.
            ' The result is the same as in A3/A4, because the flag can only be raised.
            Case "A6"       '選択音声
                'ガイドバー
                If Me.pos.Y >= Tra341ReverRect.Y And Me.pos.Y <= Tra341ReverRect.Y + Tra341ReverRect.Height Then
                    If Me.pos.X >= Tra341ReverRect.X And Me.pos.X <= Tra341ReverRect.X + Tra341ReverRect.Width Then
                        If TraReverOn = False Then
                            TraReverOn = True
                        End If
                    End If

                End If


                ' The scroll bar region is tested separately from the reverse region. If the two
                ' rectangles overlap, one press raises both TraReverOn and TraSclBarOn.
                If TraSclBarOn = False Then
                    If Me.pos.Y >= TraSclBarRect.Y And Me.pos.Y <= TraSclBarRect.Y + TraSclBarRect.Height Then
                        If Me.pos.X >= TraSclBarRect.X And Me.pos.X <= TraSclBarRect.X + TraSclBarRect.Width Then
                            TraSclBarOn = True
                        End If
                    End If
                End If

            Case Else
        End Select

    End Sub

    'A-1モード用：説明モードの表示
    Private Sub imagDspA1(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim fontCm As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fontC As New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim font24 As New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim penK As New Pen(Color.Black)
        Dim sbW As New SolidBrush(Color.White)
        Dim sbK As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim sbGy As New SolidBrush(Color.LightGray)
        Dim sbLG As New SolidBrush(Color.LightGreen)
        ' The whole screen is composed on an off-screen bitmap the size of the control and copied
        ' to the screen in one call, so no half-drawn frame ever appears.
        Dim bmpImage As New Bitmap(Me.Width, Me.Height)
        Dim MCDC As Graphics = Graphics.FromImage(bmpImage)
        MCDC.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' The background is stretched to the current control size, while every later element is
        ' placed at fixed pixel positions set in ModeSetA1.
        MCDC.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        Dim sf As New StringFormat()
        Dim sf2 As New StringFormat()
        Dim size As New SizeF
        'センタリング
        sf.Alignment = StringAlignment.Center
        sf2.Alignment = StringAlignment.Far


        ' Tra31subStr(0) holds the explanation text for the chosen category. It is drawn inside
        ' the 400 by 300 box at (352,114) that ModeSetA1 sets.
        MCDC.DrawString(Tra31subStr(0), fontC, sbK, Tra31subRect(0))
        MCDC.DrawImage(Tra31subBMP(1), Tra31subRect(1))
        ' TraNijyumaruCompleteSW_BOX(1), filled by ModeSetA1 for the current category, picks the
        ' red or the white double circle. MakeTransparent turns yellow pixels clear so the plate
        ' underneath shows through.
        If TraNijyumaruCompleteSW_BOX(1) = True Then
            redNijyumaruBMP.MakeTransparent(Color.Yellow)
            MCDC.DrawImage(redNijyumaruBMP, Tra31subRect(1))
        Else
            whNijyumaruBMP.MakeTransparent(Color.Yellow)
            MCDC.DrawImage(whNijyumaruBMP, Tra31subRect(1))
        End If
        ' Centres the text vertically with top = Y + Height/2 − textHeight/2. For example, Y=322,
        ' Height=40 and a text height of 12 give 322 + 20 − 6 = 336. Because sf has Center
        ' alignment, the text is also centred horizontally on the point 80 pixels left of the
        ' box's right edge.
        size = MCDC.MeasureString(Tra31subStr(1), fontC)
        MCDC.DrawString(Tra31subStr(1), fontC, sbK, Tra31subRect(1).X + (Tra31subRect(1).Width - 80), CSng(Tra31subRect(1).Y + (((Tra31subRect(1).Height / 2) - (size.Height / 2)))), sf)

        ' Slot 0 is the category heading at (600,32) and slots 1 to 8 are the list rows. All nine
        ' bitmaps must be assigned by ModeSetA1 before this loop runs.
        For i As Integer = 0 To 8
            MCDC.DrawImage(Tra31ListBmp(i), Tra31ListRect(i))
        Next

        ' Marks use 0-based indices. Mark i sits beside list row i+1 and shows
        ' TraCategoryCompleteSW_BOX(i), which holds the flag for category i+1.
        For i As Integer = 0 To 7
            If TraCategoryCompleteSW_BOX(i) = True Then
                ' The mark bitmap is fetched from resources on each pass, made transparent, drawn,
                ' then disposed before the next pass.
                Dim redListMaruNoBMP As Bitmap = My.Resources._3_1_sakura_on
                redListMaruNoBMP.MakeTransparent(Color.Yellow)
                MCDC.DrawImage(redListMaruNoBMP, Tra31ListMarkRect(i))
                redListMaruNoBMP.Dispose()
            Else
                Dim whListMaruNoBMP As Bitmap = My.Resources._3_1_sakura_off
                whListMaruNoBMP.MakeTransparent(Color.Yellow)
                MCDC.DrawImage(whListMaruNoBMP, Tra31ListMarkRect(i))
                whListMaruNoBMP.Dispose()
            End If
        Next

        MCDC.DrawImage(TraNaviBMP, TraNaviRect)

        '表示
        g.DrawImage(bmpImage, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        ' g is the same object as e.Graphics, so this hint only affects what is drawn through e
        ' afterwards, in the PaintMenu call.
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        'インデックスサブ関数コール
        scrContentsBase.PaintMenu(e, Me.TraIndexStr)

        ' Each paint creates fresh fonts, brushes, string formats and a full-size bitmap, so all
        ' of them are released here before the method returns.
        font24.Dispose()
        fontCm.Dispose()
        fontC.Dispose()
        sf.Dispose()
        sf2.Dispose()
        sbGy.Dispose()
        sbLG.Dispose()
        penK.Dispose()
        sbW.Dispose()
        sbK.Dispose()
        bmpImage.Dispose()
        MCDC.Dispose()

    End Sub

    ''' <summary>
    ''' Prepares the A1 explanation screen for TraCategoryInt. It resets the answer counters and
    ''' TraMaruNoInt, loads the list, mark, explanation and double-circle images with their
    ''' rectangles, and reads the study date and completion flags. It then requests a repaint and
    ''' starts looping BGM. A category outside 1 to 8 shows the category 1 images and text.
    ''' </summary>
    Private Sub ModeSetA1()

        Me.TraSeikaiInt = 0
        Me.TraMatigaiInt = 0
        Me.TraMaruNoInt = 0

        'インデックス部
        TraIndexSet()
        Me.TraIndexRect.Width = Me.Width
        Me.TraIndexRect.Height = 48
        Me.TraIndexRect.X = 8
        Me.TraIndexRect.Y = 4

        ' Every row starts with its default image, and the Select below swaps in the highlighted
        ' image for the current category only.
        Me.BakpicBmp = My.Resources.A_1_bak
        Me.Tra31ListBmp(1) = My.Resources.A_1_list_1_def
        Me.Tra31ListBmp(2) = My.Resources.A_1_list_2_def
        Me.Tra31ListBmp(3) = My.Resources.A_1_list_3_def
        Me.Tra31ListBmp(4) = My.Resources.A_1_list_4_def
        Me.Tra31ListBmp(5) = My.Resources.A_1_list_5_def
        Me.Tra31ListBmp(6) = My.Resources.A_1_list_6_def
        Me.Tra31ListBmp(7) = My.Resources.A_1_list_7_def
        Me.Tra31ListBmp(8) = My.Resources.A_1_list_8_def

        ' For category n, row n gets its _ent image and slot 0 gets that category's _def image as
        ' the heading. For example, TraCategoryInt=3 sets row 3 to A_1_list_3_ent and slot 0 to
        ' A_1_list_3_def.
        Select Case TraCategoryInt
            Case 1
                Me.Tra31ListBmp(1) = My.Resources.A_1_list_1_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_1_def
            Case 2
                Me.Tra31ListBmp(2) = My.Resources.A_1_list_2_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_2_def
            Case 3
                Me.Tra31ListBmp(3) = My.Resources.A_1_list_3_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_3_def
            Case 4
                Me.Tra31ListBmp(4) = My.Resources.A_1_list_4_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_4_def
            Case 5
                Me.Tra31ListBmp(5) = My.Resources.A_1_list_5_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_5_def
            Case 6
                Me.Tra31ListBmp(6) = My.Resources.A_1_list_6_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_6_def
            Case 7
                Me.Tra31ListBmp(7) = My.Resources.A_1_list_7_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_7_def
            Case 8
                Me.Tra31ListBmp(8) = My.Resources.A_1_list_8_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_8_def
            Case Else
                Me.Tra31ListBmp(1) = My.Resources.A_1_list_1_ent
                Me.Tra31ListBmp(0) = My.Resources.A_1_list_1_def
        End Select

        'リスト
        Dim i As Integer = 0
        ' Rectangle sizes are copied from the bitmaps, so this layout has to come after the Select
        ' that picks them.
        Me.Tra31ListRect(i).X = 600
        Me.Tra31ListRect(i).Y = 32
        Me.Tra31ListRect(i).Width = Me.Tra31ListBmp(0).Width
        Me.Tra31ListRect(i).Height = Me.Tra31ListBmp(0).Height
        For i = 1 To 8
            Me.Tra31ListRect(i).X = 24
            ' Rows are 32 pixels apart starting at Y=74, so row 1 is at 74 and row 8 is at 74 + 32
            ' × 7 = 298.
            Me.Tra31ListRect(i).Y = 74 + 32 * (i - 1)
            Me.Tra31ListRect(i).Width = Me.Tra31ListBmp(i).Width
            Me.Tra31ListRect(i).Height = Me.Tra31ListBmp(i).Height
        Next

        ' The off-state mark is loaded here only for its size, which all eight mark rectangles
        ' share.
        Dim whListMaruNoBMP As Bitmap = My.Resources._3_1_sakura_off

        For i = 0 To 7
            Me.Tra31ListMarkRect(i).X = 272
            ' Each mark sits two pixels above its row: mark 0 is at Y=72, beside row 1 at Y=74.
            Me.Tra31ListMarkRect(i).Y = 72 + (32 * i)
            Me.Tra31ListMarkRect(i).Width = whListMaruNoBMP.Width
            Me.Tra31ListMarkRect(i).Height = whListMaruNoBMP.Height
        Next

        ' Uses the same category mapping, including the fallback to 1, as the list highlight
        ' above.
        Select Case TraCategoryInt
            Case 1
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu1
                Me.Tra31subBMP(1) = My.Resources.A_1_maru1_def
            Case 2
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu2
                Me.Tra31subBMP(1) = My.Resources.A_1_maru2_def
            Case 3
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu3
                Me.Tra31subBMP(1) = My.Resources.A_1_maru3_def
            Case 4
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu4
                Me.Tra31subBMP(1) = My.Resources.A_1_maru4_def
            Case 5
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu5
                Me.Tra31subBMP(1) = My.Resources.A_1_maru5_def
            Case 6
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu6
                Me.Tra31subBMP(1) = My.Resources.A_1_maru6_def
            Case 7
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu7
                Me.Tra31subBMP(1) = My.Resources.A_1_maru7_def
            Case 8
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu8
                Me.Tra31subBMP(1) = My.Resources.A_1_maru8_def
            Case Else
                Me.Tra31subStr(0) = My.Resources.TraKaisetuKajyu1
                Me.Tra31subBMP(1) = My.Resources.A_1_maru1_def
        End Select

        redNijyumaruBMP = My.Resources.Nijyu_maru_Long
        whNijyumaruBMP = My.Resources.Nijyu_maru_Long_def
        Dim wbStudyDay As New Date()
        Dim strstudy As New Date
        ' When the returned Date equals the default New Date() value, a dash is shown. Otherwise
        ' the date is shown as year.month.day separated by dots.
        strstudy = gUserDB.GetStudyDay(4, 0, -1, -1, TraCategoryInt)
        If strstudy = wbStudyDay Then
            Me.Tra31subStr(1) = "－"
        Else
            Me.Tra31subStr(1) = strstudy.ToString("yyyy.MM.dd")
        End If
        i = 0  '説明
        Me.Tra31subRect(i).X = 352
        Me.Tra31subRect(i).Y = 114
        Me.Tra31subRect(i).Height = 300
        Me.Tra31subRect(i).Width = 400
        i = 1  '二重丸
        Me.Tra31subRect(i).X = 351
        Me.Tra31subRect(i).Y = 322
        ' The box takes its size from Tra31subBMP(1), so imagDspA1 scales the red or white
        ' double-circle overlay to exactly that box.
        Me.Tra31subRect(i).Width = Me.Tra31subBMP(1).Width
        Me.Tra31subRect(i).Height = Me.Tra31subBMP(1).Height

        'ナビ部
        'ナビボタン
        Me.TraNaviBMP = My.Resources.ClickBtnNavi
        Me.TraNaviRect.X = 464
        Me.TraNaviRect.Y = 506
        Me.TraNaviRect.Width = Me.TraNaviBMP.Width
        Me.TraNaviRect.Height = Me.TraNaviBMP.Height

        '達成済は全てチェック（最後に１度だけ実行）
        Dim wb As Boolean
        ' Reads flags for all eight categories so that every list mark can show its state.
        ' Category k goes into index k−1.
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 1, 1)
        Me.TraCategoryCompleteSW_BOX(0) = wb
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 2, 1)
        Me.TraCategoryCompleteSW_BOX(1) = wb
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 3, 1)
        Me.TraCategoryCompleteSW_BOX(2) = wb
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 4, 1)
        Me.TraCategoryCompleteSW_BOX(3) = wb
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 5, 1)
        Me.TraCategoryCompleteSW_BOX(4) = wb
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 6, 1)
        Me.TraCategoryCompleteSW_BOX(5) = wb
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 7, 1)
        Me.TraCategoryCompleteSW_BOX(6) = wb
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 8, 1)
        Me.TraCategoryCompleteSW_BOX(7) = wb
        '二重丸での達成をチェック
        wb = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, TraCategoryInt, 1)
        Me.TraNijyumaruCompleteSW_BOX(1) = wb
        ' ModeSetA1 sets this flag to False, and ModeSetA2 sets it to True.
        Me.TraA5playSW = False


        ' Invalidate only queues a repaint, so the paint method runs after every field above has
        ' been assigned.
        Me.Invalidate()

        ' The file name is appended directly to BGMWavFolderStr, so that folder string must
        ' already end with a path separator.
        PlaySound(Me.BGMWavFolderStr + "9casual.wav", SoundBuffer.Bgm1, True, -1)

    End Sub


    ''' <summary>
    ''' Paints the A2 screen from the fields set by ModeSetA2: background, the three start buttons,
    ''' the check box image and the numbered menu image. These are composed off-screen, and the
    ''' index menu is drawn on top afterwards.
    ''' </summary>
    Private Sub imagDspA2(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As Graphics = e.Graphics
        'ガイドモード
        Dim fontC As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim sbK As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim bmpImage As New Bitmap(Me.Width, Me.Height)
        Dim MCDC As Graphics = Graphics.FromImage(bmpImage)
        MCDC.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        MCDC.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        MCDC.DrawImage(Tra322StartBMP, Tra322StartRect)

        MCDC.DrawImage(Tra32StartMBMP, Tra32StartMRect)
        MCDC.DrawImage(Tra32StartFBMP, Tra32StartFRect)

        MCDC.DrawImage(TraNaviBMP, TraNaviRect)

        MCDC.DrawImage(TramenuMaruNoBMP, TraMenuRect)


        '表示
        g.DrawImage(bmpImage, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        'インデックスサブ関数コール
        scrContentsBase.PaintMenu(e, Me.TraIndexStr)

        fontC.Dispose()
        sbK.Dispose()
        bmpImage.Dispose()
        MCDC.Dispose()

    End Sub

    ''' <summary>
    ''' Prepares the A2 screen. It picks the menu image for TraMaruNoInt, lays out the three start
    ''' buttons, shows the check box image that matches Tra92RndChakSW and reads the guide popup
    ''' setting. It then resets the per-run state and starts the menu BGM. ModeSetA1 sets
    ''' TraMaruNoInt to 0, so after A1 the Case Else fallback to A_3_menu1 applies.
    ''' </summary>
    Private Sub ModeSetA2()
        'ナビ部
        'インデックス部
        TraIndexSet()

        Me.BakpicBmp = My.Resources._9_2_bak
        Me.TraMenuBmp = My.Resources.B_3_menu1

        Select Case TraMaruNoInt
            Case 1
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu1
            Case 2
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu2
            Case 3
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu3
            Case 4
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu4
            Case 5
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu5
            Case 6
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu6
            Case 7
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu7
            Case 8
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu8
            Case Else
                Me.TramenuMaruNoBMP = My.Resources.A_3_menu1
        End Select

        ' The menu rectangle sits at (8,26) and takes its size from whichever image the Select
        ' chose.
        Me.TraMenuRect.Width = Me.TramenuMaruNoBMP.Width
        Me.TraMenuRect.Height = Me.TramenuMaruNoBMP.Height
        Me.TraMenuRect.X = 8
        Me.TraMenuRect.Y = 26

        Tra32StartMBMP = My.Resources._9_2_bubun_def
        Tra32StartFBMP = My.Resources._9_2_zenbun_def
        Tra322StartBMP = My.Resources._9_2_gaid_def

        ' The first two buttons share Y=214 and stand 250 pixels apart, and the guide button is at
        ' (653,461). Each rectangle is sized from its bitmap, so a resized image keeps the same
        ' top-left corner.
        Tra32StartMRect.X = 156
        Tra32StartMRect.Y = 214
        Tra32StartMRect.Width = Tra32StartMBMP.Width
        Tra32StartMRect.Height = Tra32StartMBMP.Height

        Tra32StartFRect.X = 406
        Tra32StartFRect.Y = 214
        Tra32StartFRect.Width = Tra32StartFBMP.Width
        Tra32StartFRect.Height = Tra32StartFBMP.Height

        Tra322StartRect.X = 653
        Tra322StartRect.Y = 461
        Tra322StartRect.Width = Tra322StartBMP.Width
        Tra322StartRect.Height = Tra322StartBMP.Height

        'ナビ部
        'ナビボタン RndChakBox
        If Tra92RndChakSW = True Then
            ' The check box image is chosen only here, so a later change to Tra92RndChakSW does
            ' not appear until TraNaviBMP is assigned again.
            Me.TraNaviBMP = My.Resources._9_2_ChakBox_on

        Else
            Me.TraNaviBMP = My.Resources._9_2_ChakBox_off
        End If

        ' A1 also uses TraNaviRect, but places it at (464,506). Whichever ModeSet ran last decides
        ' where the navi image is drawn.
        Me.TraNaviRect.X = 324
        Me.TraNaviRect.Y = 329
        Me.TraNaviRect.Width = Me.TraNaviBMP.Width
        Me.TraNaviRect.Height = Me.TraNaviBMP.Height


        Dim wLearn As userDB.structLearn = gUserDB.GetLearn()
        ' Any nonzero popupGuide(1) value turns the guide check on.
        TraGuidChkSWInstance = (wLearn.popupGuide(1) <> 0)

        Me.TraA5playSW = True 'SS用をfalse 全部用をtrue
        ' Together with the Tra33qcnt and TraSeiHiBox resets below, this starts A2 with no
        ' carried-over progress.
        Me.TraA4endSW = False

        Me.Tra33qcnt = 0

        ' Clears indices 0 to 300 inclusive, which is 301 entries. TraSeiHiBox must have an upper
        ' bound of at least 300, or this loop throws IndexOutOfRangeException.
        For i = 0 To 300
            Me.TraSeiHiBox(i) = ""
        Next


        ' The repaint is queued only after every A2 field, including the cleared TraSeiHiBox
        ' entries, has been set.
        Me.Invalidate()

        'BGM
        PlaySound(Me.BGMWavFolderStr + "4menu3Dr.wav", SoundBuffer.Bgm1, True, -1)

    End Sub

End Class

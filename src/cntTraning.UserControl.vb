' Sets up one question of a listening-typing exercise and draws the completion certificate,
' sharing all state through class fields. TypeingGameSetA3 reads row Tra33qcnt of TraDB2str and
' turns its parenthesised text into four parallel pieces: a masked display string, a box string
' marking which cells are typed, the full answer and one hint per group. It then measures each
' character to build per-cell rectangles, wrapping to two lines if needed, places the cursor,
' picks button bitmaps, tallies past results and starts the voice clip. ModeSetA7 loads the
' certificate bitmaps and the user name and then invalidates the control. imagDspA7 draws those
' fields, so it depends on ModeSetA7 having filled them first.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


#Region " 汎用ルーチン "

    ' このメニューのコード


#End Region

#Region " 3-3 タイピングゲーム（リスニングタイピング）の処理 "
    ' 3-3 タイピングゲーム（リスニングタイピング）の処理 --------------

    ' リスニングタイピングメニュー

    ' 現在、何問目か？

    ' 3-3 出題数


    '*****************************************************************

    ' 2-1 問題サンプル用変数

    ' キー入力の位置

    ' 成績表

    ' 3-3 タイピングゲーム（リスニングタイピング）最終

    ' 修了証書画面用

    '*****************************************************************


    ' SE用フォルダ

#End Region

    ' タイピングゲーム（リスニングタイピング）
    Private Sub TypeingGameSetA3()
        ' Every runtime error jumps to ErrorLabel, which resumes at the next statement, so a
        ' failure part-way leaves the remaining setup running on whatever state was reached.
        On Error GoTo ErrorLabel
        Dim clgraphTmp As Graphics
        Dim NewLogfont As Font
        Dim fontHint As Font
        Dim KugiriBox As Integer
        Dim kaigyoBox As Integer
        Dim toBox As Integer
        Dim AnswerBox As Integer
        Dim sizeA As SizeF
        Dim InputKugiri As Boolean
        Dim kk As Integer
        Dim BoxN As String

        ' Se1 is stopped here because the question chime "4que.wav" is played on the same buffer
        ' near the end of this method.
        StopSound(SoundBuffer.Se1)

        TraiKey1hitSW = False


        'ラベル
        Tra33QLBLstr = "【問題" & Tra33qcnt + 1 & "】音声を聞いて、発音された単語をタイピングしてください。"


        '-----------------------------
        TraVoiceTmp = TraDB2str(Tra33qcnt, 0, 0)
        ' Column 0 of the row is later used as the media player URL, and column 1 is the sentence
        ' whose parenthesised parts are the words to type.
        Tra33Musikuistr = TraDB2str(Tra33qcnt, 1, 0)
        Tra93Astr = TraDB2str(Tra33qcnt, 2, 0)

        ' The three columns go into Tra33Hstr in the order 0, 2, 1, not in column order.
        Tra33Hstr(0) = TraDB2str(Tra33qcnt, 3, 0)
        Tra33Hstr(2) = TraDB2str(Tra33qcnt, 4, 0)
        Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)


        ' ヒント文字列初期化
        Dim hn As Integer
        ' Only entries 0 to 2 of Tra33Qstr are reset.
        For hn = 0 To 3 - 1
            Tra33Qstr(hn) = ""
        Next

        ' 文字列からヒントとスペースを抜く --------------------------
        Dim i As Integer, strTmpA As String, StrLen As Integer
        Dim ii As Integer

        StrLen = Len(Tra33Musikuistr)

        TraQuestStr = ""
        BoxN = ""
        TraAnswerStr = ""

        If Tra93ZenbunSW = False Then

            i = 1
            Do Until (i > StrLen)

                strTmpA = Mid(Tra33Musikuistr, i, 1)       ' 1文字取り出し
                Select Case strTmpA
                    ' A parenthesis advances i past itself and the character after it is re-read
                    ' below, so parentheses never reach any of the output strings; ii counts
                    ' closed groups.
                    Case "(" ' ヒントのはじめ
                        InputKugiri = True
                        TraHintStr(ii) = ""
                        i = i + 1
                    Case ")" ' ヒントの終わり
                        InputKugiri = False
                        i = i + 1
                        ii = ii + 1
                End Select
                strTmpA = Mid(Tra33Musikuistr, i, 1)       ' 1文字取り出し
                ' Inside a group, letters are masked with "■" and copied to BoxN as cells to type,
                ' while space and the listed punctuation stay visible and are marked "_" so they
                ' are skipped.
                If InputKugiri = True Then
                    Select Case strTmpA
                        Case " ", ".", "!", "?", ",", "-", """" ' スペース、"."、"!" ,"?","-","","""
                            TraHintStr(ii) = TraHintStr(ii)
                        Case Else
                            TraHintStr(ii) = TraHintStr(ii) & strTmpA
                    End Select
                    Select Case strTmpA
                        Case " ", ".", "!", "?", ",", "-", """" ' スペース、"."、"!" ,"?","-","","""
                            TraQuestStr = TraQuestStr & strTmpA
                            BoxN = BoxN & "_"
                            TraAnswerStr = TraAnswerStr & strTmpA
                        Case Else
                            TraQuestStr = TraQuestStr & "■"
                            BoxN = BoxN & strTmpA
                            TraAnswerStr = TraAnswerStr & strTmpA
                    End Select
                Else
                    ' Outside a group the character is shown as is and marked "_", so it is never
                    ' typed.
                    TraQuestStr = TraQuestStr & strTmpA
                    BoxN = BoxN & "_"
                    TraAnswerStr = TraAnswerStr & strTmpA

                End If
                i = i + 1
            Loop
            ' Nine or more hint groups doubles the interval from 200 to 400.
            If ii >= 9 Then
                TraRimtTimeInt = 400        '再生間隔時間
            Else
                TraRimtTimeInt = 200        '再生間隔時間
            End If
        Else

            ' In full-text mode, each non-punctuation character is masked and typed whether or not
            ' it is inside parentheses, and the interval is fixed at 500.
            TraRimtTimeInt = 500        '再生間隔時間

            i = 1
            Do Until (i > StrLen)

                strTmpA = Mid(Tra33Musikuistr, i, 1)       ' 1文字取り出し
                Select Case strTmpA
                    Case "(" ' ヒントのはじめ
                        InputKugiri = True
                        TraHintStr(ii) = ""
                        i = i + 1
                    Case ")" ' ヒントの終わり
                        InputKugiri = False
                        i = i + 1
                        ii = ii + 1
                End Select
                strTmpA = Mid(Tra33Musikuistr, i, 1)       ' 1文字取り出し
                Select Case strTmpA
                    Case " ", ".", "!", "?", ",", "-", """" ' スペース、"."、"!" ,"?","-","","""
                        TraHintStr(ii) = TraHintStr(ii)
                    Case Else
                        ' Hints are stored in lower case in this mode only.
                        TraHintStr(ii) = TraHintStr(ii) & LCase(strTmpA)
                End Select
                Select Case strTmpA
                    Case " ", ".", "!", "?", ",", "-", """" ' スペース、"."、"!" ,"?","-","","""
                        TraQuestStr = TraQuestStr & strTmpA
                        BoxN = BoxN & "_"
                        TraAnswerStr = TraAnswerStr & strTmpA
                    Case Else
                        TraQuestStr = TraQuestStr & "■"
                        BoxN = BoxN & strTmpA
                        TraAnswerStr = TraAnswerStr & strTmpA
                End Select
                i = i + 1
            Loop

        End If

        ' Number of closed parenthesis groups, which sizes the hint switch and hint rectangle
        ' loops below.
        TraQuestCnt = ii ' ヒントの行数が入っている


        Dim j As Integer


        TraiKeyMax = Len(TraQuestStr)
        '文字列初期化※随時更新
        For j = 0 To 300
            ' Slots 0 to 300 are all cleared, so no characters are left over from a longer
            ' previous question.
            TraQBoxStr(j) = "" ' 文字列初期化
        Next

        ' Each cell holds one character of the masked display string, indexed from 0 while Mid
        ' counts from 1.
        For ii = 0 To TraiKeyMax - 1
            TraQBoxStr(ii) = Mid(TraQuestStr, ii + 1, 1)
        Next ii

        ' 回答ボックス  -----------------------------------------
        TraiKeyMax = Len(BoxN)
        '文字列初期化
        For j = 0 To 300
            TraABoxStr(j) = "" ' 文字列初期化
        Next

        For ii = 0 To TraiKeyMax - 1
            TraABoxStr(ii) = Mid(BoxN, ii + 1, 1)
        Next ii

        ' From here on, TraiKeyMax is the display-string length, which the rectangle and cursor
        ' code use as the cell count.
        TraiKeyMax = Len(TraQuestStr)


        ' サンプルのフォントを得ます
        NewLogfont = New Font("Times New Roman", PointToPixel(16), FontStyle.Regular, GraphicsUnit.Pixel)

        fontHint = New Font("Times New Roman", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)


        ' The Graphics object is used only for MeasureString and is disposed once all layout is
        ' done.
        clgraphTmp = CreateGraphics()

        sizeA = New SizeF()

        ' 【問題】
        For kk = 0 To TraiKeyMax - 1
            ' KugiriBox becomes the unwrapped width of the whole question in the 16-point layout
            ' font.
            sizeA = clgraphTmp.MeasureString(TraQBoxStr(kk), NewLogfont)
            KugiriBox = KugiriBox + sizeA.Width
        Next kk

        ' 描画サイズ
        toBox = Me.Width * 0.8

        ' The text wraps when it is wider than 80% of the control.
        If KugiriBox > toBox Then
            ' 改行する
            Tra93kaigyoSW = True

            i = TraiKeyMax

            ' The scan moves back from the end to the last space whose preceding text is narrower
            ' than the control width minus 64. i stays at that space, or reaches 0 if none fits,
            ' and KugiriBox then holds the first line's width.
            Do
                i = i - 1
                If TraQBoxStr(i) = " " Then
                    KugiriBox = 0

                    For kk = 0 To i - 1
                        sizeA = clgraphTmp.MeasureString(TraQBoxStr(kk), NewLogfont)
                        KugiriBox = KugiriBox + sizeA.Width
                    Next kk

                    If KugiriBox < Me.Width - 64 Then
                        Exit Do
                    End If
                End If

            Loop Until i <= 0

            'i 番目；から最後まで  ------------------------------------
            For kk = i To TraiKeyMax
                ' AnswerBox is the width of the second line, from the break space to the end;
                ' index TraiKeyMax is an empty cell after the clearing above.
                sizeA = clgraphTmp.MeasureString(TraQBoxStr(kk), NewLogfont)
                AnswerBox = AnswerBox + sizeA.Width
            Next kk

            ' The wider of the two lines is centred, e.g. a control 800 wide with a 600-wide line
            ' gives X = 400 - 300 = 100.
            If KugiriBox < AnswerBox Then
                Tra93ZeroRect.X = Me.Width / 2 - AnswerBox / 2
                Tra93ZeroRect.Y = Tra33MusikuiRect.Y
                Tra93ZeroRect.Width = sizeA.Width
                Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2


            Else

                Tra93ZeroRect.X = Me.Width / 2 - KugiriBox / 2
                Tra93ZeroRect.Y = Tra33MusikuiRect.Y
                Tra93ZeroRect.Width = sizeA.Width
                Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2


            End If


            ' Cells 0 to i, including the break space, sit on line one, each starting at X 0 plus
            ' the widths before it.
            sizeA = clgraphTmp.MeasureString(TraQBoxStr(0), NewLogfont)
            kaigyoBox = 0
            Tra93BoxRect(kaigyoBox).Width = sizeA.Width
            Tra93BoxRect(kaigyoBox).Height = sizeA.Height
            Tra93BoxRect(kaigyoBox).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(kaigyoBox).X = 0


            For kk = 1 To i
                sizeA = clgraphTmp.MeasureString(TraQBoxStr(kk), NewLogfont)
                toBox = kk
                Tra93BoxRect(toBox).Width = sizeA.Width
                Tra93BoxRect(toBox).Height = sizeA.Height
                Tra93BoxRect(toBox).Y = Tra33MusikuiRect.Y
                Tra93BoxRect(toBox).X = Tra93BoxRect(kk - 1).X + Tra93BoxRect(kk - 1).Width
            Next kk

            '折り返し「 」 ------------------------------------
            sizeA = clgraphTmp.MeasureString(TraQBoxStr(i + 1), NewLogfont)
            ' The cell after the break space starts line two at X 0.
            toBox = i + 1
            Tra93BoxRect(toBox).Width = sizeA.Width
            Tra93BoxRect(toBox).Height = sizeA.Height
            ' Line two is one cell height plus 2 pixels below line one.
            Tra93BoxRect(toBox).Y = Tra33MusikuiRect.Y + Tra93BoxRect(toBox).Height + 2
            Tra93BoxRect(toBox).X = 0
            ' i 番目；から最後まで  ------------------------------------
            For kk = i + 2 To TraiKeyMax - 1
                sizeA = clgraphTmp.MeasureString(TraQBoxStr(kk), NewLogfont)
                toBox = kk
                Tra93BoxRect(toBox).Width = sizeA.Width
                Tra93BoxRect(toBox).Height = sizeA.Height
                Tra93BoxRect(toBox).Y = Tra33MusikuiRect.Y + Tra93BoxRect(toBox).Height + 2
                Tra93BoxRect(toBox).X = Tra93BoxRect(kk - 1).X + Tra93BoxRect(kk - 1).Width
            Next kk

            ' 末尾に
            sizeA = clgraphTmp.MeasureString(" ", NewLogfont) ' 半角スペース
            ' An extra half-width-space rectangle is placed at index TraiKeyMax, just after the
            ' last character.
            Tra93BoxRect(TraiKeyMax).Width = sizeA.Width
            Tra93BoxRect(TraiKeyMax).Height = sizeA.Height
            Tra93BoxRect(TraiKeyMax).Y = Tra33MusikuiRect.Y + Tra93BoxRect(TraiKeyMax).Height + 2
            Tra93BoxRect(TraiKeyMax).X = Tra93BoxRect(TraiKeyMax - 1).X + Tra93BoxRect(TraiKeyMax - 1).Width

        Else

            '改行なし ---------------------------------------------------------
            Tra93kaigyoSW = False

            ' Single-line layout places every cell on the same Y, from X 0.
            sizeA = clgraphTmp.MeasureString(TraQBoxStr(0), NewLogfont)
            kaigyoBox = 0
            Tra93BoxRect(kaigyoBox).Width = sizeA.Width
            Tra93BoxRect(kaigyoBox).Height = sizeA.Height
            Tra93BoxRect(kaigyoBox).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(kaigyoBox).X = 0

            For kk = 1 To TraiKeyMax - 1
                sizeA = clgraphTmp.MeasureString(TraQBoxStr(kk), NewLogfont)
                toBox = kk
                Tra93BoxRect(toBox).Width = sizeA.Width
                Tra93BoxRect(toBox).Height = sizeA.Height
                Tra93BoxRect(toBox).Y = Tra33MusikuiRect.Y
                Tra93BoxRect(toBox).X = Tra93BoxRect(kk - 1).X + Tra93BoxRect(kk - 1).Width
            Next kk

            ' 末尾に
            sizeA = clgraphTmp.MeasureString(" ", NewLogfont) ' 半角スペース
            Tra93BoxRect(TraiKeyMax).Width = sizeA.Width
            Tra93BoxRect(TraiKeyMax).Height = sizeA.Height
            Tra93BoxRect(TraiKeyMax).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(TraiKeyMax).X = Tra93BoxRect(TraiKeyMax - 1).X + Tra93BoxRect(TraiKeyMax - 1).Width


            ' KugiriBox is recomputed here, because it is used for centring in this branch.
            KugiriBox = 0

            For kk = 0 To TraiKeyMax - 1
                sizeA = clgraphTmp.MeasureString(TraQBoxStr(kk), NewLogfont)
                KugiriBox = KugiriBox + sizeA.Width
            Next kk

            Tra93ZeroRect.X = Me.Width / 2 - KugiriBox / 2
            Tra93ZeroRect.Y = Tra33MusikuiRect.Y
            Tra93ZeroRect.Width = sizeA.Width
            Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2


        End If

        ' The cursor moves forward past "_" cells to the first typable cell; if it reaches the
        ' end, it searches back for the last typable cell, stopping at 0.
        TraiKeyPos = 0
        Do While TraABoxStr(TraiKeyPos) = "_"
            TraiKeyPos = TraiKeyPos + 1

            If TraiKeyPos >= TraiKeyMax - 1 Then
                TraiKeyPos = TraiKeyMax - 1

                Do While TraABoxStr(TraiKeyPos) = "_"
                    TraiKeyPos = TraiKeyPos - 1

                    If TraiKeyPos <= 0 Then
                        TraiKeyPos = 0
                        Exit Do
                    End If
                Loop
                Exit Do
            End If
        Loop

        ' Only three Tra93HintSW flags are reset, while TraHintSW is reset for 0 to TraQuestCnt
        ' inclusive.
        For ii = 0 To 3 - 1
            Tra93HintSW(ii) = False
        Next

        Dim hhi As Integer
        TraHintCnt = 0
        For hhi = 0 To TraQuestCnt

            TraHintSW(hhi) = False

        Next

        Dim sapk As Integer


        sizeA = clgraphTmp.MeasureString(TraHintStr(0), NewLogfont)

        hhi = 0
        ' Hint labels run left to right after Tra33QRect(1) with 3-pixel gaps, each centred
        ' vertically on that rectangle and sized with the 16-point font.
        TraHintRect(hhi).X = Tra33QRect(1).X + Tra33QRect(1).Width + 3
        TraHintRect(hhi).Y = Tra33QRect(1).Y + (Tra33QRect(1).Height / 2 - sizeA.Height / 2)
        TraHintRect(hhi).Width = sizeA.Width
        TraHintRect(hhi).Height = sizeA.Height
        For sapk = 1 To TraQuestCnt - 1
            sizeA = clgraphTmp.MeasureString(TraHintStr(sapk), NewLogfont)

            hhi = sapk
            TraHintRect(hhi).X = TraHintRect(sapk - 1).X + TraHintRect(sapk - 1).Width + 3
            TraHintRect(hhi).Y = Tra33QRect(1).Y + (Tra33QRect(1).Height / 2 - sizeA.Height / 2)
            TraHintRect(hhi).Width = sizeA.Width
            TraHintRect(hhi).Height = sizeA.Height
        Next

        ' The measuring Graphics and both fonts are released here, so no later step may measure
        ' with them.
        clgraphTmp.Dispose()
        NewLogfont.Dispose()
        fontHint.Dispose()

        ' Timer1 is switched off again further down, before playback is set up.
        If DebugSW = False Then
            Timer1.Enabled = True
        End If


        ' The cursor scan runs again forward only, clamped at TraiKeyMax - 1; its result is the
        ' position this method leaves, e.g. "__am___" gives 2.
        TraiKeyPos = 0

        Do While TraABoxStr(TraiKeyPos) = "_"
            TraiKeyPos = TraiKeyPos + 1
            If TraiKeyPos >= TraiKeyMax - 1 Then
                TraiKeyPos = TraiKeyMax - 1
                Exit Do
            End If
        Loop


        ' The last question of the set shows the results button, and any earlier one shows the
        ' next button.
        If Tra33qcnt >= Tra33syutudaiMax - 1 Then
            Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Else
            Tra35NextTryBmp = My.Resources._9_3_next_def
        End If

        If Tra33qcnt < 1 Then
            ' 1問も済んでいなければリトライ選択肢は選択できない
            Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If


        Dim iii As Integer


        ' 成績表プレースホルダ
        For iii = 0 To Tra33syutudaiMax - 1
            ' The mark is rebuilt for every question of the set from the user database, keyed by
            ' two numbers from column 13 of its row.
            TraSeiHiBox(iii) = ""

            ' 正解を見る
            ii = gUserDB.GetAnswered(4, 0, -1, -1, CInt(TraDB2str(iii, 13, 1)), CInt(TraDB2str(iii, 13, 4)))
            ' A result of 2 is shown as correct "○", 1 as wrong "×", and anything else as blank.
            Select Case ii
                Case 2
                    TraSeiHiBox(iii) = "○"
                Case 1
                    TraSeiHiBox(iii) = "×"
                Case Else
                    TraSeiHiBox(iii) = ""
            End Select
        Next

        ' The correct and wrong counts are taken from the marks just built, so unanswered
        ' questions count toward neither.
        TraSeikaiInt = 0
        TraMatigaiInt = 0

        For iii = 0 To Tra33syutudaiMax - 1
            If TraSeiHiBox(iii) = "○" Then
                TraSeikaiInt = TraSeikaiInt + 1
            End If
            If TraSeiHiBox(iii) = "×" Then
                TraMatigaiInt = TraMatigaiInt + 1
            End If
        Next

        ' The time the question was presented.
        stDate = DateTime.Now()

        ' Question chime on Se1, played before the voice clip is loaded.
        PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False, -1)


        ' 再生
        AxWindowsMediaPlayer1.URL = TraVoiceTmp
        ' The clip is started and stopped at once to load it before the track value, pitch setting
        ' and start position are applied.
        AxWindowsMediaPlayer1.Ctlcontrols.play() ' 再生
        AxWindowsMediaPlayer1.Ctlcontrols.stop()

        Timer1.Enabled = False
        ' 旧トラックを無効
        TraTrackValue = 0
        '再生
        TraPichcont()

        '再生位置を最初に戻す
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

        ' 音量設定
        gCurWMPMaxVolume = 100

        ' The player volume is set to the maximum value of 100 before playback.
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

        ' 再生
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The voice clip plays from position 0.
        AxWindowsMediaPlayer1.Ctlcontrols.play()       ' 再生

        '再描画
        Me.Invalidate()

        Exit Sub

ErrorLabel:
        ' Execution resumes at the statement after the one that failed.
        Resume Next

    End Sub

#Region " 修了証書画面処理 "
    ' 「修了証書」画面の描画
    Private Sub imagDspA7(ByVal e As PaintEventArgs)

        Dim g As Graphics = e.Graphics
        ' Drawing goes to an offscreen bitmap the size of the control, which is copied to the
        ' screen in one step.
        Dim bmp As New Bitmap(Me.Width, Me.Height) ' 描画先とするImageオブジェクトを作成する
        Dim canvas As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
        Dim NewLogfont As Font
        Dim Fmt As StringFormat

        ' Imageオブジェクトに図形を描く
        ' （ここでは、canvasを使って描画する）
        canvas.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height) ' 後ろの絵
        ' The results or retry-history bitmap, at the position and size set by ModeSetA7.
        canvas.DrawImage(Tra37seisekiBmp, Tra37seisekiRect) ' 正解表

        ' テキストの描画
        canvas.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        NewLogfont = New Font("MS Pゴシック", PointToPixel(18), FontStyle.Bold, GraphicsUnit.Pixel)
        Fmt = New StringFormat()
        ' 右詰

        Fmt.Alignment = StringAlignment.Far               ' Far:右詰め
        ' With far alignment, the user name ends at x 520, so longer names extend to the left.
        canvas.DrawString(TraUserNameStr, NewLogfont, Brushes.Black, 520, 178, Fmt)

        ' GraphicsオブジェクトにImageオブジェクトを描画する
        g.DrawImage(bmp, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' The menu path and buttons are painted straight onto the screen after the copy, so they
        ' appear on top of the certificate.
        scrContentsBase.PaintMenu(e, TraIndexStr)
        '後始末
        bmp.Dispose()
        ' Both the offscreen bitmap and its Graphics are created per paint and released here.
        canvas.Dispose()
        NewLogfont.Dispose()
        Fmt.Dispose()

    End Sub

    'メニュー実行部
    ' 階層のタイトル,ボタン供給情報をウィンドウに設定
    Private Sub ModeSetA7()

        ' The path text is passed to PaintMenu when the screen is drawn.
        TraIndexStr = "メニュー > 活用編 > カジュアル会話 > 音の規則編 > 修了証書" ' このメニューのパステキスト


        BakpicBmp = My.Resources._10_7_syousyo
        ' TraCompretSW selects the results-table bitmap, otherwise the retry-history bitmap.
        If TraCompretSW = True Then
            Tra37seisekiBmp = My.Resources._3_7_seiseki_def
        Else
            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
        End If
        ' Fixed position, with the size taken from whichever bitmap was chosen.
        Tra37seisekiRect.X = 524
        Tra37seisekiRect.Y = 365
        Tra37seisekiRect.Width = Tra37seisekiBmp.Width
        Tra37seisekiRect.Height = Tra37seisekiBmp.Height

        Dim uD As userDB.structUser
        ' The name shown on the certificate comes from the current user record.
        uD = gUserDB.GetUser()
        TraUserNameStr = uD.name

        ' 再描画
        Me.Invalidate()

        ' Certificate chime on Se2, so it does not stop anything playing on Se1.
        PlaySound(SEWavFolderStr & "harp-up.wav", SoundBuffer.Se2, False, -1)

    End Sub
#End Region


End Class

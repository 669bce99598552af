' Sets up and draws screens for the training control. TypeingGameSetB3 turns one question record
' into a masked display string, an answer grid, hint words and on-screen character boxes, then
' starts timing and audio playback. ModeSetB7 and imagDspB7 set up and paint a certificate screen
' that shows the user's name. TrascrollBarMoveObj maps a scroll thumb position to a list offset.
' The methods share state only through class fields, and ModeSetB7 must run before imagDspB7 so
' that the background, the button bitmap with its rectangle and TraUserNameStr are set before
' painting.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '纏めたクラス毎に持たせたスクロールバー２つ用※考えたクラスは46()と65()

    Private Sub TypeingGameSetB3()
        ' Any runtime error resumes at the statement after the one that failed, so setup carries
        ' on with whatever fields were already filled rather than stopping.
        On Error GoTo err_

        Dim i, j, sz, Seiseki, X, hintmode As Integer
        Dim str1 As String
        Dim txhintmode As Boolean

        Dim Work9 As String
        Dim Work11 As Integer
        Dim Work12 As Integer
        Dim Mojicnt As Integer
        Dim Graphi As Graphics
        Dim TxtMoji As Font                                 '文字用
        Dim Work1Moji As Font                               '文字用
        Dim Box As SizeF

        StopSound(SoundBuffer.Se1)
        TraiKey1hitSW = False                               'キー入力が問題中１回でもヒットしたかどうか


        Tra33QLBLstr = "【問題" & Tra33qcnt + 1 & "】音声を聞いて、発音された単語をタイピングしてください。"
        ' Column 0 of the question record is the audio source handed to the media player below,
        ' and column 1 is the sentence whose bracketed words get masked; columns 3 to 5 fill
        ' Tra33Hstr in the order 0, 2, 1.
        TraVoiceTmp = TraDB2str(Tra33qcnt, 0, 0)            'ﾎﾞｲｽ用
        Tra33Musikuistr = TraDB2str(Tra33qcnt, 1, 0)        '虫食い問題作成用
        Tra93Astr = TraDB2str(Tra33qcnt, 2, 0)             '全文データ用
        Tra33Hstr(0) = TraDB2str(Tra33qcnt, 3, 0)           'ＨＩＴ用
        Tra33Hstr(2) = TraDB2str(Tra33qcnt, 4, 0)           'ＨＩＴ用
        Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)           'ＨＩＴ用
        Call TxtLageChk()                                   '文字サイズ補正用

        j = 0
        Do Until j = 3
            Tra33Qstr(j) = ""
            j = j + 1
        Loop

        Mojicnt = Len(Tra33Musikuistr)
        TraQuestStr = "" : Work9 = "" : TraAnswerStr = ""
        '指定文字間を虫食いにする(全文表示処理も兼ねる)
        If Tra93ZenbunSW = False Then
            '全文表示でない場合
            For i = 1 To Mojicnt
                ' A "(" turns hint mode on, starts a new hint word and steps past the bracket. A
                ' ")" turns it off, steps past it and advances hintmode, so hintmode ends as the
                ' count of bracketed groups. Example: "I (like) it." gives TraQuestStr "I ■■■■
                ' it.", Work9 "__like____", TraHintStr(0) "like" and hintmode 1.
                str1 = Mid$(Tra33Musikuistr, i, 1)
                Select Case str1
                    Case "("
                        txhintmode = True
                        TraHintStr(hintmode) = ""
                        i = i + 1
                    Case ")"
                        txhintmode = False
                        i = i + 1
                        hintmode = hintmode + 1
                End Select
                ' Re-read after a bracket is skipped so str1 is the character after it; every
                ' branch appends exactly one character to TraQuestStr, Work9 and TraAnswerStr, so
                ' the three stay the same length.
                str1 = Mid$(Tra33Musikuistr, i, 1)

                If txhintmode = True Then
                    Select Case str1
                        Case " ", ".", "!", "?", ",", "-", """"
                            ' The hint word leaves out spaces and the listed punctuation, while
                            ' these still count as visible characters in the display strings.
                            TraHintStr(hintmode) = TraHintStr(hintmode)
                        Case Else
                            TraHintStr(hintmode) = TraHintStr(hintmode) & str1
                    End Select
                    Select Case str1
                        Case " ", ".", "!", "?", ",", "-", """"
                            TraQuestStr = TraQuestStr & str1
                            Work9 = Work9 & "_"
                            TraAnswerStr = TraAnswerStr & str1
                        Case Else
                            TraQuestStr = TraQuestStr & "■"
                            Work9 = Work9 & str1
                            TraAnswerStr = TraAnswerStr & str1
                    End Select
                Else
                    '全文表示用
                    TraQuestStr = TraQuestStr & str1
                    Work9 = Work9 & "_"
                    TraAnswerStr = TraAnswerStr & str1
                End If
            Next i
            ' Time limit from the group count: 9 or more masked groups get 400, fewer get 200.
            If hintmode >= 9 Then
                TraRimtTimeInt = 400
            Else
                TraRimtTimeInt = 200
            End If
        Else
            '全文表示だった場合は”_”のままにしておく
            TraRimtTimeInt = 500
            ' In full-text mode every character other than the listed punctuation is masked,
            ' bracketed or not, and hint text gathers all of them; the limit is fixed at 500.
            For i = 1 To Mojicnt
                str1 = Mid$(Tra33Musikuistr, i, 1)
                Select Case str1
                    Case "("
                        txhintmode = True
                        TraHintStr(hintmode) = ""
                        i = i + 1
                    Case ")"
                        txhintmode = False
                        i = i + 1
                        hintmode = hintmode + 1
                End Select
                str1 = Mid$(Tra33Musikuistr, i, 1)
                Select Case str1
                    Case " ", ".", "!", "?", ",", "-", """"
                        TraHintStr(hintmode) = TraHintStr(hintmode)
                    Case Else
                        TraHintStr(hintmode) = TraHintStr(hintmode) & str1
                End Select
                Select Case str1
                    Case " ", ".", "!", "?", ",", "-", """"
                        TraQuestStr = TraQuestStr & str1
                        Work9 = Work9 & "_"
                        TraAnswerStr = TraAnswerStr & str1
                    Case Else
                        TraQuestStr = TraQuestStr & "■"
                        Work9 = Work9 & str1
                        TraAnswerStr = TraAnswerStr & str1
                End Select
            Next i
        End If
        ' TraQuestCnt keeps the group count, which the hint flag and hint layout loops below use
        ' as their bound.
        TraQuestCnt = hintmode

        '問題の単語数分のＢＯＸデータを作成
        TraiKeyMax = Len(TraQuestStr)
        ' Indices 0 through 300 are cleared so any slot past the question text reads as an empty
        ' string, which the wrap measurement below relies on at index TraiKeyMax; the array must
        ' hold at least 301 elements.
        Mojicnt = 0
        'ブランク用に300ほど設定しておく
        Do Until Mojicnt = 301
            TraQBoxStr(Mojicnt) = ""
            Mojicnt = Mojicnt + 1
        Loop
        ' One character per box, so TraQBoxStr(i) is the displayed character at position i+1 of
        ' TraQuestStr.
        For i = 0 To TraiKeyMax - 1
            TraQBoxStr(i) = Mid$(TraQuestStr, i + 1, 1)
        Next

        '答え単語の入っているＢＯＸデータを作成
        TraiKeyMax = Len(Work9)
        Mojicnt = 0
        Do Until Mojicnt = 301
            TraABoxStr(Mojicnt) = ""
            Mojicnt = Mojicnt + 1

        Loop

        ' TraABoxStr(i) is the key expected at box i, or "_" where no key is expected.
        For i = 0 To TraiKeyMax - 1
            TraABoxStr(i) = Mid$(Work9, i + 1, 1)
        Next

        '文字数計測、改行が起こる場合にはスペース位置で行を変えるために必要
        TraiKeyMax = Len(TraQuestStr)
        ' Fonts are sized in pixels from point values via PointToPixel; TxtMoji is the font every
        ' box is measured with.
        TxtMoji = New Font("Times New Roman", PointToPixel(16), FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Work1Moji = New Font("Times New Roman", PointToPixel(10), FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Graphi = Me.CreateGraphics
        Box = New System.Drawing.SizeF
        ' X sums each character's measured width, scaled by 0.8 for TraTxtLageMode 1 and 0.7 for
        ' mode 2 as set by TxtLageChk, giving the whole line's width.
        For i = 0 To TraiKeyMax - 1
            Box = Graphi.MeasureString(TraQBoxStr(i), TxtMoji)

            '文字サイズ補正
            Select Case TraTxtLageMode
                Case 1 '文字サイズ縮小
                    Box.Width = Box.Width * 0.8
                Case 2
                    Box.Width = Box.Width * 0.7
            End Select
            X = X + Box.Width
        Next i
        ' The text wraps only when its width exceeds 80% of the control width, rounded to an
        ' integer by the assignment.
        sz = Me.Width() * 0.8

        If X > sz Then
            '改行処理
            Tra93kaigyoSW = True : Work11 = TraiKeyMax
            ' Walks back from the end for a space whose preceding text (indices 0 to Work11-1)
            ' fits within the control width less 64. Work11 ends on that space, or at 0 if no
            ' space fits.
            Do
                Work11 = Work11 - 1
                If TraQBoxStr(Work11) = " " Then
                    'スペースがあった場所で切り取り行っていいか計測
                    X = 0
                    For j = 0 To Work11 - 1
                        Box = Graphi.MeasureString(TraQBoxStr(j), TxtMoji)
                        Select Case TraTxtLageMode
                            Case 1 '文字サイズ補正
                                Box.Width = Box.Width * 0.8
                            Case 2
                                Box.Width = Box.Width * 0.7
                        End Select
                        X = X + Box.Width
                    Next
                    'フォームサイズＭＡＸ指定値を超えてなければこれで改行
                    If X < Me.Width - 64 Then
                        Exit Do
                    End If
                    '改行しても超えるようなら再計測
                End If
            Loop Until Work11 <= 0

            '区切り位置から文末の長さを計測
            For j = Work11 To TraiKeyMax
                ' Work12 measures the second line from the break space through index TraiKeyMax,
                ' whose slot holds the cleared empty string.
                Box = Graphi.MeasureString(TraQBoxStr(j), TxtMoji)
                Select Case TraTxtLageMode
                    Case 1 '文字サイズ補正
                        Box.Width = Box.Width * 0.8
                    Case 2
                        Box.Width = Box.Width * 0.7
                End Select
                Work12 = Work12 + Box.Width
            Next

            'フォームサイズを超えてなければこれで改行
            If X < Work12 Then
                ' Tra93ZeroRect.X centers the wider of the two lines, since X holds the first
                ' line's width and Work12 the second's. Example: control width 800, X 500 and
                ' Work12 300 give 800/2 - 500/2 = 150.
                Tra93ZeroRect.X = Me.Width / 2 - Work12 / 2
                Tra93ZeroRect.Y = Tra33MusikuiRect.Y
                Tra93ZeroRect.Width = Box.Width
                Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2
            Else
                Tra93ZeroRect.X = Me.Width / 2 - X / 2
                Tra93ZeroRect.Y = Tra33MusikuiRect.Y
                Tra93ZeroRect.Width = Box.Width
                Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2
            End If

            '問題単語１レイル目用ブロック作成
            Box = Graphi.MeasureString(TraQBoxStr(0), TxtMoji)
            Select Case TraTxtLageMode
                Case 1     '文字サイズ補正
                    Box.Width = Box.Width * 0.8
                Case 2
                    Box.Width = Box.Width * 0.7
            End Select
            ' First-line boxes 0 to Work11, break space included, run left to right from X = 0,
            ' each starting where the previous one ends; the centering offset is kept separately
            ' in Tra93ZeroRect.X.
            Tra93BoxRect(0).Width = Box.Width
            Tra93BoxRect(0).Height = Box.Height
            Tra93BoxRect(0).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(0).X = 0
            '問題単語１レイル目用ブロック作成
            For i = 1 To Work11
                Box = Graphi.MeasureString(TraQBoxStr(i), TxtMoji)
                Select Case TraTxtLageMode
                    Case 1     '文字サイズ補正
                        Box.Width = Box.Width * 0.8
                    Case 2
                        Box.Width = Box.Width * 0.7
                End Select
                Tra93BoxRect(i).Width = Box.Width
                Tra93BoxRect(i).Height = Box.Height
                Tra93BoxRect(i).Y = Tra33MusikuiRect.Y
                Tra93BoxRect(i).X = Tra93BoxRect(i - 1).X + Tra93BoxRect(i - 1).Width
            Next

            '問題単語２レイル目用ブロック作成
            Box = Graphi.MeasureString(TraQBoxStr(Work11 + 1), TxtMoji)
            Select Case TraTxtLageMode
                Case 1     '文字サイズ補正
                    Box.Width = Box.Width * 0.8
                Case 2
                    Box.Width = Box.Width * 0.7
            End Select
            ' The second line starts at box Work11+1, back at X = 0 and one box height plus 2
            ' pixels lower.
            Tra93BoxRect(Work11 + 1).Width = Box.Width
            Tra93BoxRect(Work11 + 1).Height = Box.Height
            Tra93BoxRect(Work11 + 1).Y = Tra33MusikuiRect.Y + Tra93BoxRect(Work11 + 1).Height + 2
            Tra93BoxRect(Work11 + 1).X = 0
            For i = Work11 + 2 To TraiKeyMax - 1
                Box = Graphi.MeasureString(TraQBoxStr(i), TxtMoji)
                Select Case TraTxtLageMode
                    Case 1     '文字サイズ補正
                        Box.Width = Box.Width * 0.8
                    Case 2
                        Box.Width = Box.Width * 0.7
                End Select
                Tra93BoxRect(i).Width = Box.Width
                Tra93BoxRect(i).Height = Box.Height
                Tra93BoxRect(i).Y = Tra33MusikuiRect.Y + Tra93BoxRect(i).Height + 2
                Tra93BoxRect(i).X = Tra93BoxRect(i - 1).X + Tra93BoxRect(i - 1).Width
            Next
            Box = Graphi.MeasureString(" ", TxtMoji)
            Select Case TraTxtLageMode
                Case 1     '文字サイズ補正
                    Box.Width = Box.Width * 0.8
                Case 2
                    Box.Width = Box.Width * 0.7
            End Select
            ' An extra space-sized box at index TraiKeyMax sits just after the last character, so
            ' Tra93BoxRect needs room for TraiKeyMax+1 entries.
            Tra93BoxRect(TraiKeyMax).Width = Box.Width
            Tra93BoxRect(TraiKeyMax).Height = Box.Height
            Tra93BoxRect(TraiKeyMax).Y = Tra33MusikuiRect.Y + Tra93BoxRect(TraiKeyMax).Height + 2
            Tra93BoxRect(TraiKeyMax).X = Tra93BoxRect(TraiKeyMax - 1).X + Tra93BoxRect(TraiKeyMax - 1).Width

        Else
            ' The single-line layout stores raw measured widths, without the TraTxtLageMode
            ' scaling used in the wrapped layout.
            Tra93kaigyoSW = False
            Box = Graphi.MeasureString(TraQBoxStr(0), TxtMoji)
            Tra93BoxRect(0).Width = Box.Width
            Tra93BoxRect(0).Height = Box.Height
            Tra93BoxRect(0).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(0).X = 0
            For i = 1 To TraiKeyMax - 1
                Box = Graphi.MeasureString(TraQBoxStr(i), TxtMoji)
                Tra93BoxRect(i).Width = Box.Width
                Tra93BoxRect(i).Height = Box.Height
                Tra93BoxRect(i).Y = Tra33MusikuiRect.Y
                Tra93BoxRect(i).X = Tra93BoxRect(i - 1).X + Tra93BoxRect(i - 1).Width
            Next
            Box = Graphi.MeasureString(" ", TxtMoji)
            Tra93BoxRect(TraiKeyMax).Width = Box.Width
            Tra93BoxRect(TraiKeyMax).Height = Box.Height
            Tra93BoxRect(TraiKeyMax).Y = Tra33MusikuiRect.Y
            Tra93BoxRect(TraiKeyMax).X = Tra93BoxRect(TraiKeyMax - 1).X + Tra93BoxRect(TraiKeyMax - 1).Width

            'ブランク部分のＸ座標の補正値を求めるために使用します。
            X = 0
            For i = 0 To TraiKeyMax - 1
                Box = Graphi.MeasureString(TraQBoxStr(i), TxtMoji)
                X = X + Box.Width
            Next
            Tra93ZeroRect.X = Me.Width / 2 - X / 2
            Tra93ZeroRect.Y = Tra33MusikuiRect.Y
            Tra93ZeroRect.Width = Box.Width
            Tra93ZeroRect.Height = Tra33MusikuiRect.Height * 2
        End If

        'キー入力場所セット
        TraiKeyPos = 0
        ' The cursor starts at the first box that expects a key, meaning one that is not "_". If
        ' the scan reaches the second-to-last box, it jumps to the last box and walks back to the
        ' nearest expected key, stopping at 0. Example: Work9 "__like____" gives TraiKeyPos 2.
        Do Until TraABoxStr(TraiKeyPos) <> "_"
            TraiKeyPos = TraiKeyPos + 1
            '最後まで来たら
            If TraiKeyPos >= TraiKeyMax - 1 Then
                TraiKeyPos = TraiKeyMax - 1
                Do Until TraABoxStr(TraiKeyPos) <> "_"
                    TraiKeyPos = TraiKeyPos - 1
                    If TraiKeyPos <= 0 Then
                        TraiKeyPos = 0
                        Exit Do
                    End If
                Loop
                Exit Do
            End If
        Loop

        '３回分ヒントはすべてFalseに以降
        hintmode = 0
        ' Clears the three Tra93HintSW flags.
        Do Until hintmode = 3
            Tra93HintSW(hintmode) = False
            hintmode = hintmode + 1
        Loop


        ' TraHintSW is cleared for indices 0 through TraQuestCnt, one more entry than there are
        ' groups.
        TraHintCnt = 0
        'ヒントの場所設定用
        '単語数分設定
        For i = 0 To TraQuestCnt
            TraHintSW(i) = False
        Next

        Box = Graphi.MeasureString(TraHintStr(0), TxtMoji)
        Select Case TraTxtLageMode
            Case 1     '文字サイズ補正
                Box.Width = Box.Width * 0.8
            Case 2
                Box.Width = Box.Width * 0.7
        End Select

        'ヒントの場所割り出しとヒントの場所設定
        TraHintRect(0).X = Tra33QRect(1).X + Tra33QRect(1).Width + 3
        TraHintRect(0).Y = Tra33QRect(1).Y + Tra33QRect(1).Height / 2 - Box.Height / 2
        TraHintRect(0).Width = Box.Width
        TraHintRect(0).Height = Box.Height
        For i = 1 To TraQuestCnt - 1
            Box = Graphi.MeasureString(TraHintStr(i), TxtMoji)
            Select Case TraTxtLageMode
                Case 1     '文字サイズ補正
                    Box.Width = Box.Width * 0.8
                Case 2
                    Box.Width = Box.Width * 0.7
            End Select
            TraHintRect(i).X = TraHintRect(i - 1).X + TraHintRect(i - 1).Width + 2
            TraHintRect(i).Y = Tra33QRect(1).Y + Tra33QRect(1).Height / 2 - Box.Height / 2
            TraHintRect(i).Width = Box.Width
            TraHintRect(i).Height = Box.Height
        Next

        ' Outside debug mode Timer1 is switched on here, and it is switched off again below before
        ' playback starts.
        If Not DebugSW Then
            '音声再生開始
            Timer1.Enabled = True
        End If

        'キー入力場所セット
        TraiKeyPos = 0
        ' Cursor placement runs a second time with the same forward scan but no backward walk, and
        ' its result is what stays in TraiKeyPos.
        Do Until TraABoxStr(TraiKeyPos) <> "_"
            TraiKeyPos = TraiKeyPos + 1
            '最後まで来たら
            If TraiKeyPos >= TraiKeyMax - 1 Then
                TraiKeyPos = TraiKeyMax - 1
                Exit Do
            End If
        Loop
        ' The last question of the set shows the results button, other questions the next button;
        ' the retry button is grayed on the first question.
        If Tra33qcnt >= Tra33syutudaiMax - 1 Then
            Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def
        Else
            Tra35NextTryBmp = My.Resources._9_3_next_def
        End If

        If Tra33qcnt < 1 Then
            Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If

        'データベースに履歴を取得
        For i = 0 To (Tra33syutudaiMax - 1)
            ' Each question in the set looks up its stored result in gUserDB using ids from
            ' TraDB2str(i, 13, 1) and TraDB2str(i, 13, 4). A result of 2 maps to "○", 1 maps to
            ' "×", and any other value leaves the mark empty.
            TraSeiHiBox(i) = ""
            Seiseki = gUserDB.GetAnswered(4, 1, -1, -1, CInt(TraDB2str(i, 13, 1)), CInt(TraDB2str(i, 13, 4)))
            Select Case Seiseki
                Case 2
                    TraSeiHiBox(i) = "○"
                Case 1
                    TraSeiHiBox(i) = "×"
                Case Else
                    TraSeiHiBox(i) = ""
            End Select
        Next i

        '正解と不正解履歴数を取得
        TraSeikaiInt = 0 : TraMatigaiInt = 0
        ' Counts the "○" and "×" marks into the correct and wrong totals.
        For i = 0 To Tra33syutudaiMax - 1
            If TraSeiHiBox(i) = "○" Then
                TraSeikaiInt = TraSeikaiInt + 1
            End If
            If TraSeiHiBox(i) = "×" Then
                TraMatigaiInt = TraMatigaiInt + 1
            End If
        Next

        '時間測定開始
        stDate = Now

        ' 演習開始効果音
        PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False, -1)

        ' The URL is loaded with a play followed by a stop, TraPichcont runs with TraTrackValue
        ' reset to 0, and the position is rewound to 0. The volume is then set to 100 through
        ' frmVolume before playback starts for real.
        Timer1.Enabled = False
        AxWindowsMediaPlayer1.URL = TraVoiceTmp
        AxWindowsMediaPlayer1.Ctlcontrols.play()
        AxWindowsMediaPlayer1.Ctlcontrols.stop()

        TraTrackValue = 0
        Call TraPichcont()

        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

        '再生ボリューム設定
        gCurWMPMaxVolume = 100
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)


        Cursor.Current = Cursors.WaitCursor
        AxWindowsMediaPlayer1.Ctlcontrols.play()

        ' Requests a repaint with the new layout; the graphics object and fonts created above are
        ' disposed afterwards.
        Me.Invalidate()

        Graphi.Dispose()
        TxtMoji.Dispose()
        Work1Moji.Dispose()

        Exit Sub

err_:
        Resume Next
    End Sub
    '### 11.7 ############################################################################
    Private Sub imagDspB7(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Everything except the menu is drawn into an off-screen bitmap the size of the control
        ' and copied to the screen in one DrawImage call. The menu is then painted straight onto
        ' e.Graphics so it sits on top.
        Dim g As Graphics = e.Graphics()
        Dim buf As Bitmap = New Bitmap(Me.Width, Me.Height)
        Dim g2 As Graphics = Graphics.FromImage(buf)


        g2.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        g2.DrawImage(Tra37seisekiBmp, Tra37seisekiRect)

        '名前描画
        g2.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Dim myFont3 As Font = New Font("MS Pゴシック", PointToPixel(18), FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim StringFormat1 As New StringFormat()
        ' Far alignment makes left-to-right text end at x = 520, so the name stays right-aligned
        ' whatever its length.
        StringFormat1.Alignment = StringAlignment.Far
        g2.DrawString(TraUserNameStr, myFont3, Brushes.Black, 520, 178, StringFormat1)     '名前

        g.DrawImage(buf, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        Call scrContentsBase.PaintMenu(e, TraIndexStr)


        'サーフェイス解放
        buf.Dispose()
        g2.Dispose()
        myFont3.Dispose()
        StringFormat1.Dispose()
    End Sub

    '### 11.7 ############################################################################
    Private Sub ModeSetB7()
        ' Sets the breadcrumb text and background that imagDspB7 paints for the certificate
        ' screen.
        TraIndexStr = "メニュー > 活用編 > カジュアル会話 > 会話表現編 > 修了証書"
        BakpicBmp = My.Resources._11_7_syousyo

        ' TraCompretSW picks between the results-button and history-button bitmaps, and the
        ' rectangle at (524, 365) takes the size of whichever bitmap is chosen.
        If TraCompretSW = True Then
            Tra37seisekiBmp = My.Resources._3_7_seiseki_def
        Else
            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def
        End If
        Tra37seisekiRect.X = 524
        Tra37seisekiRect.Y = 365
        Tra37seisekiRect.Width = Tra37seisekiBmp.Width
        Tra37seisekiRect.Height = Tra37seisekiBmp.Height

        Dim user As userDB.structUser
        ' The stored user's name is kept in TraUserNameStr for imagDspB7 to draw.
        user = gUserDB.GetUser
        TraUserNameStr = user.name
        Me.Invalidate()


        '画面表示効果音
        PlaySound(SEWavFolderStr & "harp-up.wav", SoundBuffer.Se2, False, -1)

    End Sub

    'カレンダー移動
    Private Sub TrascrollBarMoveObj()
        ' Centers the thumb on pos.Y and scrolls the content in proportion, in whole-cell steps.
        ' pp is the top of the thumb's track and pp2 is the lowest position for the thumb's top
        ' edge.
        Dim pp, pp2, pp3, pp4 As Integer
        'カレンダーの現在位置
        pp = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
        'スクロールバーの最大移動位置
        pp2 = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(0).Height - TraSclBarBaseRect(2).Height - TraSclBarRect.Height
        ' pp4 is the number of visible rows: six for modes 35, 45, 55 and 65, five for the rest.
        Select Case TraMode
            Case "35", "45", "55", "65" : pp4 = 6
            Case Else : pp4 = 5
        End Select

        ' Maps the thumb center's place in the track onto the scrollable height (content height
        ' less the visible rows), then rounds down to a whole number of cells. Example: content
        ' 600, cell 50 and five rows give a range of 350; with pp 100, pp2 300, thumb 40 and pos.Y
        ' 220, the result is 350*100/200 = 175, rounded down to 150.
        pp3 = ((TraSclFormRect.Height - pp4 * TraSclCellBMP.Height) * ((pos.Y) - (pp + TraSclBarRect.Height / 2))) / (pp2 - pp)
        pp3 = pp3 - (pp3 Mod TraSclCellBMP.Height)

        TraSclBarPos.Y = TraSclFormRect.Y - pp3

        ' Clamps the content offset between no scroll and the full scrollable range.
        If TraSclBarPos.Y >= TraSclFormRect.Y Then TraSclBarPos.Y = TraSclFormRect.Y
        If TraSclBarPos.Y < TraSclFormRect.Y - (TraSclFormRect.Height - TraSclCellBMP.Height * pp4) Then TraSclBarPos.Y = TraSclFormRect.Y - (TraSclFormRect.Height - TraSclCellBMP.Height * pp4)
        ' The thumb's top edge is placed so the thumb centers on pos.Y, then clamped to the track
        ' between pp and pp2.
        TraSclBarRect.Y = pos.Y - TraSclBarRect.Height / 2

        If TraSclBarRect.Y < pp Then TraSclBarRect.Y = pp
        If TraSclBarRect.Y > pp2 Then TraSclBarRect.Y = pp2

    End Sub



End Class

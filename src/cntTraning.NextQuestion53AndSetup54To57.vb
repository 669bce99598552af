' Builds several screens of the training control: a listening question with two or three shuffled
' choices, a score judgment from ten result marks, a level-up and comparison list layout, and a
' completion certificate. Each ModeSet method loads bitmaps into shared fields, fixes their
' rectangles and calls Invalidate so the paint code draws them later; imagDsp57 draws only what
' ModeSet57 prepared, so ModeSet57 must run first. The question setup writes ○ or × per displayed
' position both to TraQaBox and to column 8 of TraDB2str, so both record which on-screen choice is
' correct. ModeSet53_Next ends by calling ModeSet53, while ModeSet54 zeroes TraTime2cnt and then
' restarts Timer1.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


    '3-5 コンプリート表

    '3-7

    '5-5 合否判定
    '完全習得の場合合格NEXTLEVEL・期間取得途中の場合不合格NEXTLEVELに遷移
    'タイムリミット
    '書き込み修正


    '3-3   Question×18
    'MP　ダウンロードした単語を出題　＋誤答１、２
    '再表示
    Private Sub ModeSet53_Next()
        ' Any runtime error in this method, such as CInt on a non-numeric choice count or an index
        ' past the array bounds, jumps to Err, which resumes at the statement after the failing
        ' one, so setup carries on with whatever fields were already filled.
        On Error GoTo Err
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor   'カーソルをビジー状態にする'

        Dim i As Integer

        ' Tra33qcnt is zero-based and the label is one-based, so Tra33qcnt 0 shows 【問題1】.
        Tra33QLBLstr = "【問題" & (Tra33qcnt + 1) & "】音声を聞いて、発音された単語を選んでください。"

        '音楽ファイル
        Tra33Musikuistr = TraDB2str(Tra33qcnt, 0, 0)
        ' Column 1 of the question row holds the choice count: 2 takes the two-choice branch, and
        ' any other value falls through to the three-choice shuffle.
        Tra33qTaku = CInt(TraDB2str(Tra33qcnt, 1, 0))
        'ランダム
        Dim rnd As Random = New Random()
        Dim R As Integer
        R = rnd.Next(2, 4)

        ' Categories 1 and 2 read the voice path from column 2 and categories 3 to 5 from column
        ' 10; any other category leaves TraVoiceTmp holding the previous question's path.
        Select Case TraCategoryInt
            Case 1, 2
                TraVoiceTmp = TraDB2str(Tra33qcnt, 2, 0)
            Case 3, 4, 5
                TraVoiceTmp = TraDB2str(Tra33qcnt, 10, 0)
        End Select
        'ランダム　3個　2個のとき
        If Tra33qTaku = 2 Then
            ' With Debug4SW on, the correct answer is always put in position 0.
            If Debug4SW Then
                R = 0
            Else
                ' rnd.Next(2) returns 0 or 1, so each of the two orders is equally likely.
                R = rnd.Next(2)
            End If
            ' In every case, display position p gets the word from column 4 and the Tra33Hstr text
            ' from column 5 of one source choice (third index 0 is correct, 1 and 2 are wrong),
            ' plus a matching mark in TraQaBox(p) and TraDB2str(row, 8, p). Column 8 is indexed by
            ' display position, not by source choice.
            Select Case R
                Case 0
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)        '正解
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(0) = "○"
                    TraDB2str(Tra33qcnt, 8, 0) = "○"
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)        '誤回答１
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(1) = "×"
                    TraDB2str(Tra33qcnt, 8, 1) = "×"
                Case 1
                    Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)        '誤回答１
                    Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                    TraQaBox(0) = "×"
                    TraDB2str(Tra33qcnt, 8, 0) = "×"
                    Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)        '正解
                    Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                    TraQaBox(1) = "○"
                    TraDB2str(Tra33qcnt, 8, 1) = "○"
            End Select
            ' Jumping past the three-choice shuffle leaves position 2 of Tra33Qstr, Tra33Hstr and
            ' TraQaBox untouched by this question.
            GoTo OutLine
        End If

        'ランダム　3個　3個のとき
        If Debug4SW Then
            R = 0
        Else
            ' rnd.Next(6) returns 0 to 5, one value for each of the 3! = 6 orders of the three
            ' choices. For example, R = 4 shows wrong 2, correct, wrong 1, so column 8 becomes ×,
            ' ○, ×.
            R = rnd.Next(6)
        End If

        Select Case R
            Case 0                                          '正誤誤
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)        '正解
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                TraQaBox(0) = "○"
                TraDB2str(Tra33qcnt, 8, 0) = "○"
                Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)        '誤回答１
                Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                TraQaBox(1) = "×"
                TraDB2str(Tra33qcnt, 8, 1) = "×"
                Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 2)        '誤回答２
                Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 2)
                TraQaBox(2) = "×"
                TraDB2str(Tra33qcnt, 8, 2) = "×"
            Case 1                                          '誤正誤
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)        '誤回答１
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                TraQaBox(0) = "×"
                TraDB2str(Tra33qcnt, 8, 0) = "×"
                Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)        '正解
                Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                TraQaBox(1) = "○"
                TraDB2str(Tra33qcnt, 8, 1) = "○"
                Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 2)        '誤回答２
                Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 2)
                TraQaBox(2) = "×"
                TraDB2str(Tra33qcnt, 8, 2) = "×"
            Case 2                                          '誤誤正
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 1)        '誤回答１
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 1)
                TraQaBox(0) = "×"
                TraDB2str(Tra33qcnt, 8, 0) = "×"
                Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 2)        '誤回答２
                Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 2)
                TraQaBox(1) = "×"
                TraDB2str(Tra33qcnt, 8, 1) = "×"
                Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 0)        '正解
                Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 0)
                TraQaBox(2) = "○"
                TraDB2str(Tra33qcnt, 8, 2) = "○"
            Case 3                                          '正誤誤
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 0)        '正解
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 0)
                TraQaBox(0) = "○"
                TraDB2str(Tra33qcnt, 8, 0) = "○"
                Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 2)        '誤回答２
                Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 2)
                TraQaBox(1) = "×"
                TraDB2str(Tra33qcnt, 8, 1) = "×"
                Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 1)        '誤回答１
                Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 1)
                TraQaBox(2) = "×"
                TraDB2str(Tra33qcnt, 8, 2) = "×"
            Case 4                                          '誤正誤
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 2)        '誤回答２
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 2)
                TraQaBox(0) = "×"
                TraDB2str(Tra33qcnt, 8, 0) = "×"
                Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 0)        '正解
                Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 0)
                TraQaBox(1) = "○"
                TraDB2str(Tra33qcnt, 8, 1) = "○"
                Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 1)        '誤回答１
                Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 1)
                TraQaBox(2) = "×"
                TraDB2str(Tra33qcnt, 8, 2) = "×"
            Case 5                                          '誤誤正
                Tra33Qstr(0) = TraDB2str(Tra33qcnt, 4, 2)        '誤回答２
                Tra33Hstr(0) = TraDB2str(Tra33qcnt, 5, 2)
                TraQaBox(0) = "×"
                TraDB2str(Tra33qcnt, 8, 0) = "×"
                Tra33Qstr(1) = TraDB2str(Tra33qcnt, 4, 1)        '誤回答１
                Tra33Hstr(1) = TraDB2str(Tra33qcnt, 5, 1)
                TraQaBox(1) = "×"
                TraDB2str(Tra33qcnt, 8, 1) = "×"
                Tra33Qstr(2) = TraDB2str(Tra33qcnt, 4, 0)        '正解
                Tra33Hstr(2) = TraDB2str(Tra33qcnt, 5, 0)
                TraQaBox(2) = "○"
                TraDB2str(Tra33qcnt, 8, 2) = "○"
        End Select

OutLine:
        ' The timer is held off while sound and video are prepared, and it is not turned back on
        ' in this method.
        Timer1.Enabled = False
        TraPlaySW = True '背景音楽再生中
        TraTimeUpSW = False 'タイマーを進ませる

        'SE
        PlaySound(SEWavFolderStr & "4que.wav", SoundBuffer.Se1, False, -1) '音楽ファイル参照番号

        '問題再生'
        If My.Computer.FileSystem.FileExists(TraVoiceTmp) Then
            ' Play followed at once by stop loads the new file. The real playback is the play call
            ' further down, after the position and volume have been reset.
            Me.AxWindowsMediaPlayer1.URL = TraVoiceTmp      'mov ファイル
            Me.AxWindowsMediaPlayer1.Ctlcontrols.play()
            Me.AxWindowsMediaPlayer1.Ctlcontrols.stop()
        Else
            ' When the file is missing, a message appears only with Debug3SW on. The URL is
            ' cleared and TraPlaySW is set to False, so the later play call has no file to play.
            If Debug3SW = True Then MsgBox(TraVoiceTmp & vbCrLf & "ファイルが見つかりません。")
            Me.AxWindowsMediaPlayer1.URL = ""
            TraPlaySW = False
        End If


        ' TraTrackValue is zeroed before TraPichcont runs, so that call works from a value of 0.
        TraTrackValue = 0 'トラックバーの値　０で初期化
        TraPichcont() 'トラックバーの値　０で初期化

        Me.AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0 'ファイルの演奏開始点
        ' The volume is forced to 100 for every question, whatever level the previous question
        ' left.
        gCurWMPMaxVolume = 100 'フォームのツラッグバーのを１００にする
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)
        '問題再生ここまで
        Me.AxWindowsMediaPlayer1.Ctlcontrols.play() '音楽ファイル再生
        'ガイダンスアニメーション待ち時間設定       2秒  1インクリメント ＝ 0.2秒
        TraDspWait = 14
        ' ModeSet53 runs last, so it sees the choices, marks, flags and the wait count of 14
        ' steps, which is 2.8 seconds at 0.2 seconds per step.
        ModeSet53()                                 '3-3   Question×18
        Exit Sub

Err: '
        ' Resume Next continues after the failed statement, so an error in the shuffle still
        ' reaches the playback setup at OutLine.
        Resume Next
    End Sub

    '5-2  各評価表示
    '正解合計数評価 <前だし＞
    'コンプリート判定　必ず正解の時はフラグたてる ->5.5
    Private Sub ModeSet54()
        ' j starts at 0 and counts ○ marks in TraSeiHiBox(0) to (9), so it ranges from 0 to 10.
        Dim i, j As Integer

        For i = 0 To 9
            If TraSeiHiBox(i) = "○" Then
                j = j + 1
            End If
        Next i
        ' The flag is cleared first, so only a perfect score of 10 sets it below.
        Tra55compretSW = False

        ' The score bands are 0 to 6 for try again, 7 to 9 for good and exactly 10 for pass. For
        ' example, 8 correct answers pick the good images.
        Select Case j
            Case Is <= 6
                Tra54hapyoBmp = My.Resources._5_4_Juge_Tryagain  '5-4 判定表
                Tra55HyokaBmp = My.Resources._5_5_1_hosi_Tryagain
            Case 7 To 9
                Tra54hapyoBmp = My.Resources._5_4_Juge_Good  '5-4 判定表
                Tra55HyokaBmp = My.Resources._5_5_1_hosi_good
            Case 10   'COMOLPRT  継続する場合レベルアップ判定へ
                Tra54hapyoBmp = My.Resources._5_4_Juge_pass  '5-4 判定表
                Tra55HyokaBmp = My.Resources._5_5_1_hosi_verygood
                Tra55compretSW = True
                ' The win sound depends on category; categories outside 1 to 5 get no sound.
                Select Case TraCategoryInt
                    Case 1, 2, 3
                        PlaySound(SEWavFolderStr & "Win1.wav", SoundBuffer.Se1, False, -1)
                    Case 4
                        PlaySound(SEWavFolderStr & "Win2.wav", SoundBuffer.Se1, False, -1)
                    Case 5
                        PlaySound(SEWavFolderStr & "Win3.wav", SoundBuffer.Se1, False, -1)
                End Select
        End Select

        TraIndexSet()

        Tra33qcntBMP = My.Resources._3_3_qcnt      '3-3問題数表示

        'カウントベース
        TraQcntBaseRect.X = 635
        ' The count base sits at (635, 26) and the count itself at (756, 33), and both take the
        ' size of the question-count bitmap.
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height
        'カウント
        With TraQcntRect(0)
            .X = 756
            .Y = 33
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With

        BakpicBmp = My.Resources.Bak

        Tra54hapyoRect.X = 111 '5-4 判定表
        Tra54hapyoRect.Y = 124 '5-4 判定表
        ' The judgment rectangle takes its size from whichever judgment bitmap the score chose
        ' above, so the three judgment images may differ in size.
        Tra54hapyoRect.Width = Tra54hapyoBmp.Width
        Tra54hapyoRect.Height = Tra54hapyoBmp.Height

        Tra54toSeisekiBmp = My.Resources._5_4_seisekiBtn_def 'ボタン
        Tra54toSeisekiRect.X = 591   '3-5成績へ フラッシュ演出
        Tra54toSeisekiRect.Y = 456
        Tra54toSeisekiRect.Width = Tra54toSeisekiBmp.Width
        Tra54toSeisekiRect.Height = Tra54toSeisekiBmp.Height

        Me.Invalidate()

        ' TraTime2cnt is zeroed before the timer starts, so the short wait counts from this
        ' moment.
        TraTime2cnt = 0 '少し待つため
        Timer1.Enabled = True 'タイマーをスタートする
    End Sub

    '5-5   レベルアップ・比較一覧
    '5-5.1
    Private Sub ModeSet55()
        Dim i, j As Integer

        TraIndexSet()

        '1-2 個人記録      バック  3-5 比較一覧         5-1   基礎定着度オプション機能戻る
        If TraCategoryInt <= 2 Then
            ' Categories 1 and 2 (and any value of 2 or below) use the level-up background, and
            ' every other category uses the second background.
            BakpicBmp = My.Resources._3_5_1_bak      '5-5.1 レベルアップ・比較一覧バック
        Else
            BakpicBmp = My.Resources._3_5_2_bak '発音クリニックメニュー 5-2またはマスク
        End If

        MaskpicBmp = My.Resources._3_5_2_Flont '5-2-1
        ' Categories 1 to 5 each have their own menu image; any other value falls back to menu 1.
        Select Case TraCategoryInt                           '5-2-2
            Case 1
                TraMenuBmp = My.Resources._5_2_menu1 '発音クリニックメニュー 5-2
            Case 2
                TraMenuBmp = My.Resources._5_2_menu2 '発音クリニックメニュー 5-2
            Case 3
                TraMenuBmp = My.Resources._5_2_menu3 '発音クリニックメニュー 5-2
            Case 4
                TraMenuBmp = My.Resources._5_2_menu4 '発音クリニックメニュー 5-2
            Case 5
                TraMenuBmp = My.Resources._5_2_menu5 '発音クリニックメニュー 5-2
            Case Else
                TraMenuBmp = My.Resources._5_2_menu1 '発音クリニックメニュー 5-2
        End Select
        TraMenuRect.Width = TraMenuBmp.Width '発音クリニックメニュー 5-2
        TraMenuRect.Height = TraMenuBmp.Height '発音クリニックメニュー 5-2
        TraMenuRect.X = 8 '発音クリニックメニュー 5-2
        TraMenuRect.Y = 26 '発音クリニックメニュー 5-2

        Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_ovr  '3-5 各イラスト
        Tra35toBoinmenuBmp = My.Resources._5_5_1_fukusyu_def '5-5.1復習エリア

        '五-5.1判定時      不完全掌握時  リトライ
        Tra35ReTryBmp = My.Resources._5_5_1_Retry_Eqaul_def  '3-5 各イラスト

        '3-5.1リトライ      リトライ同レベル
        Tra35NextTryBmp = My.Resources._5_5_1_Retry_othe_def '3-5 各イラスト

        'NEXTLEVEL
        Select Case TraCategoryInt
            ' The next-level image is one level above the category, so category 3 shows nextLv4.
            ' Category 5 and unknown values fall back to nextLv2.
            Case 1
                Tra55NextLvBmp = My.Resources._5_5_2_nextLv2_def
            Case 2
                Tra55NextLvBmp = My.Resources._5_5_2_nextLv3_def
            Case 3
                Tra55NextLvBmp = My.Resources._5_5_2_nextLv4_def
            Case 4
                Tra55NextLvBmp = My.Resources._5_5_2_nextLv5_def
            Case Else
                Tra55NextLvBmp = My.Resources._5_5_2_nextLv2_def
        End Select


        'MAX5行
        For i = 0 To 9
            ' Icon bitmaps are set for rows 0 to 9 only, while the layout loop below reads them
            ' for rows up to Tra33syutudaiMax - 1.
            Tra35VoiceIconBmp(i) = My.Resources._3_5_voiceIcon_def
            Tra35VideoIconBmp(i) = My.Resources._3_5_videoIcon_def
            Tra35MyFolderIconBmp(i) = My.Resources._3_5_MyFolder_def
        Next i
        '3-5マーク
        Tra35maruBmp = My.Resources._3_5_maru
        Tra35batuBmp = My.Resources._3_5_batu


        Tra341ReverBMP = My.Resources._3_4_1_PichRever
        If TraCategoryInt <= 2 Then
            TraSclCellBMP = My.Resources._5_5_1_Cellbak    '/スクロールバー
        Else
            TraSclCellBMP = My.Resources._3_5_2_Cellbak '/発音クリニックメニュー 5-2またはマスク
        End If

        'IntervalBMPエリア
        Tra55NextLvRect.Width = Tra55NextLvBmp.Width
        Tra55NextLvRect.Height = Tra55NextLvBmp.Height
        ' The button is centred horizontally: for a control 800 wide and an image 200 wide, X =
        ' 400 - 100 = 300.
        Tra55NextLvRect.X = CInt((Me.Width / 2 - Tra55NextLvRect.Width / 2))
        Tra55NextLvRect.Y = 453
        With Tra35ReTryRect
            ' The retry and next-try buttons share the row at Y 453 with the centred next-level
            ' button.
            Tra35ReTryRect.X = 211
            Tra35ReTryRect.Y = 453
            Tra35ReTryRect.Width = Tra35ReTryBmp.Width()
            Tra35ReTryRect.Height = Tra35ReTryBmp.Height()
        End With

        With Tra35NextTryRect
            Tra35NextTryRect.X = 409
            Tra35NextTryRect.Y = 453
            Tra35NextTryRect.Width = Tra35NextTryBmp.Width()
            Tra35NextTryRect.Height = Tra35NextTryBmp.Height()
        End With

        With Tra35toKisomenuRect
            Tra35toKisomenuRect.X = 651
            Tra35toKisomenuRect.Y = 476
            Tra35toKisomenuRect.Width = Tra35toKisomenuBmp.Width()
            Tra35toKisomenuRect.Height = Tra35toKisomenuBmp.Height()
        End With

        With Tra35toBoinmenuRect
            Tra35toBoinmenuRect.X = 651
            Tra35toBoinmenuRect.Y = 447
            Tra35toBoinmenuRect.Width = Tra35toBoinmenuBmp.Width()
            Tra35toBoinmenuRect.Height = Tra35toBoinmenuBmp.Height()
        End With
        'MAXエリア
        For i = 0 To Tra33syutudaiMax - 1
            ' Row Y starts at 0 for row 0 and steps by the cell height, so with cells 40 high row
            ' 3 starts at 120. This is independent of the 115 used for TraSclFormRect below.
            With TraSclCellRect(i)
                .Width = TraSclCellBMP.Width
                .Height = TraSclCellBMP.Height
                .X = 60
                .Y = TraSclCellRect(i).Height * i
            End With

            '○×マーク
            With Tra35maruBatuRect(i)
                .Width = Tra35maruBmp.Width
                .Height = Tra35maruBmp.Height
                ' The mark is centred on X = 60 + 65 = 125 and vertically within its row. For cell
                ' height 40, row 2 and a mark 20 high, Y = 80 + 20 - 10 = 90. The "/" results are
                ' Doubles and are converted to Integer on assignment.
                .X = (TraSclCellRect(i).X + 65) - Tra35maruBmp.Width / 2
                .Y = (TraSclCellRect(i).Height * i + (TraSclCellRect(i).Height / 2)) - Tra35maruBatuRect(i).Height / 2  'クエスチョン
            End With


            'Voiceアイコン
            With Tra35VoiceIconRect(i)
                .Width = Tra35VoiceIconBmp(i).Width
                .Height = Tra35VoiceIconBmp(i).Height
                ' With the cell at X 60, the voice, video and folder icons sit at X 620, 652 and
                ' 684, each 32 pixels apart and centred vertically in the row.
                .X = TraSclCellRect(i).X + 560
                .Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35VoiceIconRect(i).Height / 2  'クエスチョン
            End With

            'video  32
            With Tra35VideoIconRect(i)
                .Width = Tra35VideoIconBmp(i).Width
                .Height = Tra35VideoIconBmp(i).Height
                .X = TraSclCellRect(i).X + 560 + 32
                .Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35VideoIconRect(i).Height / 2  'クエスチョン
            End With

            'マイフォルダー  64
            With Tra35MyFolderIconRect(i)
                .Width = Tra35MyFolderIconBmp(i).Width
                .Height = Tra35MyFolderIconBmp(i).Height
                .X = TraSclCellRect(i).X + 560 + 64
                .Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35MyFolderIconRect(i).Height / 2  'クエスチョン
            End With

            'Question
            With Tra35TxetRect(i, 0)
                ' The question text column starts 90 pixels into the cell and is 87 wide.
                .X = TraSclCellRect(i).X + 90
                .Width = 87
                .Height = TraSclCellRect(i).Height
                .Y = TraSclCellRect(i).Height * i 'クエスチョン
            End With

            'harf
            With Tra35TxetRect(i, 1)
                ' This column is placed at X = Me.Width, the right edge of the control, which is
                ' outside its visible width.
                .X = Me.Width
                .Width = 74
                .Height = TraSclCellRect(i).Height
                .Y = TraSclCellRect(i).Height * i
            End With

            'Han 196+112
            With Tra35TxetRect(i, 2)
                ' The third text column starts 196 pixels into the cell and is 308 wide, ending at
                ' X 564, just before the voice icon.
                .X = TraSclCellRect(i).X + 196
                .Width = 308
                .Height = TraSclCellRect(i).Height
                .Y = TraSclCellRect(i).Height * i
            End With
        Next i

        ' The count layout is set again here, so this screen does not rely on ModeSet54 having
        ' run.
        Tra33qcntBMP = My.Resources._3_3_qcnt      '3-3問題数表示

        'カウントベース
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        'カウント　1   685
        With TraQcntRect(1)
            .X = 685
            .Y = 31
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With

        'カウント　2   763
        With TraQcntRect(2)
            .X = 763
            .Y = 31
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With
        'リバーサル
        With Tra341ReverRect
            ' The reversal image is centred on the point (400, 412).
            .X = CInt(400 - Tra341ReverBMP.Width / 2)
            .Y = CInt(412 - Tra341ReverBMP.Height / 2)
            .Width = Tra341ReverBMP.Width
            .Height = Tra341ReverBMP.Height
        End With
        'レベルアップ
        With Tra35hyokaRect
            .Width = Tra55HyokaBmp.Width()
            .Height = Tra55HyokaBmp.Height()
            ' The evaluation image is right-aligned so that it ends at X 720 whatever its width.
            .X = 720 - Tra35hyokaRect.Width
            .Y = 85
        End With

        '/スクロールバー・・
        TraSclFormRect.X = 60
        TraSclFormRect.Y = 115
        TraSclFormRect.Width = 680
        ' The full list height is the cell height times the number of questions, so 10 questions
        ' with cells 40 high give 400.
        TraSclFormRect.Height = (TraSclCellBMP.Height) * Tra33syutudaiMax

        ' The scroll position starts at the list's top-left corner.
        TraSclBarPos.X = TraSclFormRect.X
        TraSclBarPos.Y = TraSclFormRect.Y


        '//スクロールバー
        TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base_gry

        ' Rectangle 0 is sized from the grey base image, which is replaced by the normal base
        ' right after, so the size comes from the grey image.
        With TraSclBarBaseRect(0)
            .X = 724
            .Y = 115
            .Width = TraSclBarBaseBMP(0).Width
            .Height = TraSclBarBaseBMP(0).Height
        End With

        TraSclBarBMP = My.Resources.ScloolBar
        TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base
        TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
        TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

        With TraSclBarBaseRect(1)
            .X = TraSclBarBaseRect(0).X
            .Y = TraSclBarBaseRect(0).Y
            .Width = TraSclBarBaseBMP(1).Width
            .Height = TraSclBarBaseBMP(1).Height
        End With

        With TraSclBarBaseRect(2)
            .X = TraSclBarBaseRect(0).X
            ' The down button is aligned to the bottom of the base: Y = 115 + (base height -
            ' button height).
            .Y = TraSclBarBaseRect(0).Y + (TraSclBarBaseRect(0).Height - TraSclBarBaseBMP(2).Height)
            .Width = TraSclBarBaseBMP(2).Width
            .Height = TraSclBarBaseBMP(2).Height
        End With

        With TraSclBarRect
            .X = TraSclBarBaseRect(0).X
            ' The thumb starts just below the up button.
            .Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
            .Width = TraSclBarBMP.Width
            .Height = TraSclBarBMP.Height
        End With

        ' Level indexes 0 to 4 show meters Lv1 to Lv5, index 5 also shows Lv5, and any other
        ' value, such as -1, shows Lv0.
        Select Case Tra51NowLvInt
            Case 0
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv1
            Case 1
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv2
            Case 2
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv3
            Case 3
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv4
            Case 4
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv5
            Case 5
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv5
            Case Else
                Tra51LvMeterBMP = My.Resources._5_5_1_Lv0
        End Select

        With Tra51LvMeterRect
            .Width = Tra51LvMeterBMP.Width
            .Height = Tra51LvMeterBMP.Height
            .X = 481
            .Y = 27
        End With




        TraTrackValue = 0 'トラックバーの値　０で初期化
        TraPichcont() 'トラックバーの値　０で初期化

        ' The layout is finished before the repaint is requested and the score sound starts.
        Me.Invalidate()
        PlaySound(SEWavFolderStr & "16score-in.wav", SoundBuffer.Se1, False, -1) '音楽ファイル参照番号
    End Sub

    '57
    Private Sub imagDsp57(ByVal e As PaintEventArgs)
        Dim g1 As Graphics = e.Graphics
        ' The frame is composited in an off-screen bitmap and then copied to the control in a
        ' single draw.
        Dim bmp As Bitmap = New Bitmap(Me.Width, Me.Height)
        Dim g As Graphics = Drawing.Graphics.FromImage(bmp)

        g.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        g.DrawImage(Tra37seisekiBmp, Tra37seisekiRect)

        'フォント描画品質
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        '名前
        Dim fontCodeStr = New Font("MS Pゴシック", PointToPixel(18), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim sf = New StringFormat
        sf.Alignment = StringAlignment.Far
        ' With Far alignment the name ends at X 520, so longer names extend further to the left.
        g.DrawString(TraUserNameStr, fontCodeStr, Brushes.Black, 520, 178, sf)

        ' The ClientRectangle part of the bitmap is copied to the control's origin.
        g1.DrawImage(bmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        'フォント描画品質
        g1.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        ' The menu is painted straight onto the control after the copy, so it lies on top of the
        ' composited frame.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        bmp.Dispose()
        g.Dispose()
        fontCodeStr.Dispose()
        sf.Dispose()
    End Sub

    '5-7 修了証書
    Private Sub ModeSet57()
        TraIndexStr = "メニュー > 基礎編 > 復習テスト > 修了証書"

        BakpicBmp = My.Resources._5_7_syousyo      '5-7

        ' TraCompretSW is not assigned in these methods and is a separate field from
        ' Tra55compretSW; it chooses between the results button and the return-to-history button.
        If TraCompretSW Then
            Tra37seisekiBmp = My.Resources._3_7_seiseki_def 'ボタン
        Else
            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def 'ボタン
        End If
        Tra37seisekiRect.X = 524
        Tra37seisekiRect.Y = 365
        Tra37seisekiRect.Width = Tra37seisekiBmp.Width
        Tra37seisekiRect.Height = Tra37seisekiBmp.Height

        ' The user name is read again each time this screen is set up and kept in TraUserNameStr
        ' for imagDsp57 to draw.
        Dim userData As userDB.structUser = gUserDB.GetUser()
        TraUserNameStr = userData.name

        Me.Invalidate()
        ' This sound uses buffer Se2, while the other sounds in these methods use Se1.
        PlaySound(SEWavFolderStr & "harp-up.wav", SoundBuffer.Se2, False, -1) '音楽ファイル参照番号

    End Sub
End Class

' Sets up the screens of a training user control by loading bitmaps from My.Resources into shared
' fields, fixing the Rectangle each bitmap will be drawn in, and calling Me.Invalidate so the
' paint code redraws from that state. Every layout size is copied from a loaded bitmap, so images
' are always assigned before the rectangles that read them. Screens differ in their extras: answer
' buttons with play icons, a media player with bitmap controls that starts playing at once, a
' scrolling result table, and a certificate. imagDsp47 reads the image, rectangle and user name
' that ModeSet47 stores, so ModeSet47 has to run before that screen is painted.
Option Strict Off
Option Explicit On

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    'Module cntTraning.vb
    '
    ' トレーニングポタン(基礎編の聞きトレ・応用編の聞きトレ)
    '
    ' Creation Date: 2011/6/1
    '

'=3_4_4基礎編子音の聞きトレ(Tra34アニメなし)
    '3_4_1聞きトレの方法

'3_4_2動画で確認
    '3_4_2動画backgroaund
    '3_4_2動画プレイボタン

    'SEEK BAR 動画バー
    'VOLUMEBAR動画バー

    'SEEK BAR 移動動画つまみ

    'VALUME BAR 移動動画つまみ
'3_4_2動画プレイリスト

'3_5二択問題（登録問題）
    'Txet2:"[meil]"Male発音記号
    'Txet3: "Meil"英単語訳

'3_7認定証書

'scrCOntenents

'音源

    Private Sub ModeSet441()
        '3_4_1聞きトレの方法
        '背景とマスクを取り込む

        TraIndexSet() '項目名を変更

        ' Bitmaps are loaded before any rectangle is set, because every Width and Height below is
        ' copied from one of them.
        BakpicBmp = My.Resources._3_4_1_bak
        Tra34visualcochBMP = My.Resources._3_4_visualcoch_def
        ' All three slots get the same images, even when the layout below uses only two of them.
        For AA = 0 To 2
            Tra341playMBMP(AA) = My.Resources._3_4_1_playM_def
            Tra341playFBMP(AA) = My.Resources._3_4_1_playF_def
            Tra33QBMP(AA) = My.Resources._3_4_1_Abutton
        Next AA

        Tra33qcntBMP = My.Resources._3_3_qcnt
        Tra341ReverBMP = My.Resources._3_4_1_PichRever
        '問回数
        Tra33qcntBMP = My.Resources._3_3_qcnt
        'スクロール問回数
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height
        '現在の問回数
        TraQcntRect(0).X = 756
        TraQcntRect(0).Y = 33
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height

        'TARA33の問題画像を選択する
        Select Case Tra33qTaku
            Case 2
                'ボタンの位置をつかんでおく
                'ボタン1の画像
                Tra33QRect(0).X = 200
                Tra33QRect(0).Y = 195
                Tra33QRect(0).Width = Tra33QBMP(0).Width
                Tra33QRect(0).Height = Tra33QBMP(0).Height
                'ボタン1の下の罫線
                Tra33HRect(0).Width = Me.Width
                Tra33HRect(0).Height = 40
                Tra33HRect(0).X = Tra33QRect(0).X
                Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height

                'ボタン2の画像
                Tra33QRect(1).X = 415
                Tra33QRect(1).Y = 195
                Tra33QRect(1).Width = Tra33QBMP(1).Width
                Tra33QRect(1).Height = Tra33QBMP(1).Height
                'ボタン2の下の罫線
                Tra33HRect(1).Width = Me.Width
                Tra33HRect(1).Height = 80
                Tra33HRect(1).X = Tra33QRect(1).X
                Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height

            Case 3
                'ボタンの位置をつかんでおく
                'ボタン1の画像
                Tra33QRect(0).X = 113
                Tra33QRect(0).Y = 195
                Tra33QRect(0).Width = Tra33QBMP(0).Width
                Tra33QRect(0).Height = Tra33QBMP(0).Height
                'ボタン1の下の罫線
                Tra33HRect(0).Width = Me.Width
                Tra33HRect(0).Height = 40
                Tra33HRect(0).X = Tra33QRect(0).X
                Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height

                'ボタン2の画像
                Tra33QRect(1).X = 312
                Tra33QRect(1).Y = 195
                Tra33QRect(1).Width = Tra33QBMP(1).Width
                Tra33QRect(1).Height = Tra33QBMP(1).Height
                'ボタン2の下の罫線
                Tra33HRect(1).Width = Me.Width
                Tra33HRect(1).Height = 80
                Tra33HRect(1).X = Tra33QRect(1).X
                Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height

                'ボタン3の画像
                Tra33QRect(2).X = 511
                Tra33QRect(2).Y = 195
                Tra33QRect(2).Width = Tra33QBMP(2).Width
                Tra33QRect(2).Height = Tra33QBMP(2).Height

                'ボタン3の下の罫線
                Tra33HRect(2).Width = Me.Width
                Tra33HRect(2).Height = 80
                Tra33HRect(2).X = Tra33QRect(2).X
                Tra33HRect(2).Y = Tra33QRect(2).Y + Tra33QRect(2).Height


        End Select

        '男の子、女の子のアイコンをセット
        For AA As Integer = 0 To Tra33qTaku - 1
            Tra341playMRect(AA).Width = Tra341playMBMP(AA).Width
            Tra341playMRect(AA).Height = Tra341playMBMP(AA).Height
            Tra341playMRect(AA).X = Tra33QRect(AA).X + 20
            Tra341playMRect(AA).Y = Tra33QRect(AA).Y + 118

            Tra341playFRect(AA).X = Tra341playMRect(AA).X + Tra341playMRect(AA).Width + 3
            Tra341playFRect(AA).Y = Tra33QRect(AA).Y + 118
            Tra341playFRect(AA).Width = Tra341playFBMP(AA).Width
            Tra341playFRect(AA).Height = Tra341playFBMP(AA).Height
        Next

        'ビジュアナルコーチ
        Tra34visualcochRect.X = 279
        Tra34visualcochRect.Y = 421
        Tra34visualcochRect.Width = Tra34visualcochBMP.Width
        Tra34visualcochRect.Height = Tra34visualcochBMP.Height

        '茄子のリバーのサイズ
        Tra341ReverRect.X = 400 - (Tra341ReverBMP.Width / 2)
        Tra341ReverRect.Y = 380 - (Tra341ReverBMP.Height / 2)
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height

        '目標アイコンの素材をつかむ
        TargtIocnSet()

        '目標アイコンの位置を決める
        For AA As Integer = 0 To TraTargetIconCnt - 1
            TraTargetIconRect(AA).X = TraTargetIconBaseRect.X + (TraTargetIconBMP(0).Width * AA)
            TraTargetIconRect(AA).Y = TraTargetIconBaseRect.Y
            TraTargetIconRect(AA).Width = TraTargetIconBMP(AA).Width
            TraTargetIconRect(AA).Height = TraTargetIconBMP(AA).Height
        Next

        '背景の描写
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Prepares the video screen and starts the first clip at once: the layout comes first, then
    ''' the player is loaded, reset to position 0, given the saved volume and played.
    ''' </summary>
    Private Sub ModeSet442()
        '3_4_2  動画で確認( アニメ準備中のためダミー・1個のみ)
        '背景とマスクを取り込む
        TraIndexSet() '項目名を変更

        BakpicBmp = My.Resources._3_4_2_bak

        'フォトの素材をとる
        AxWindowsMediaPlayer1.uiMode = "none"  'コントラーラーを消す
        TravideoBaseBmp = My.Resources._3_4_2_videoBak
        TravideoPlayBmp = My.Resources._3_4_2_videoPlay
        TravideoPlogBmp = My.Resources._3_4_2_videoplogbar
        TravideoVolmBmp = My.Resources._3_4_2_videovolmbar
        TravideoPlogBtnBmp = My.Resources._3_4_2_videoPlogBtn
        TravideoVolmBtnBmp = My.Resources._3_4_2_videoVolmBtn

        '問回数
        Tra33qcntBMP = My.Resources._3_3_qcnt
        'スクロール問回数
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height
        '現在の問回数
        TraQcntRect(0).X = 756
        TraQcntRect(0).Y = 33
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height

        'Videoのベースの座標
        TraVideoBaseRect.X = 183
        TraVideoBaseRect.Y = 129
        TraVideoBaseRect.Width = TravideoBaseBmp.Width
        TraVideoBaseRect.Height = TravideoBaseBmp.Height

        'Videoの再生ボタン
        TraVideoPlayRect.X = TraVideoBaseRect.X + 2
        TraVideoPlayRect.Y = TraVideoBaseRect.Y + 325
        TraVideoPlayRect.Width = TravideoPlayBmp.Width
        TraVideoPlayRect.Height = TravideoPlayBmp.Height

        '動画バー(Seek)
        TraVideoPlogRect.X = TraVideoBaseRect.X + 50
        TraVideoPlogRect.Y = TraVideoBaseRect.Y + 326
        TraVideoPlogRect.Width = TravideoPlogBmp.Width
        TraVideoPlogRect.Height = TravideoPlogBmp.Height

        '動画バー(Volume)
        TraVideoVolmRect.X = TraVideoBaseRect.X + 333
        TraVideoVolmRect.Y = TraVideoBaseRect.Y + 326
        TraVideoVolmRect.Width = TravideoVolmBmp.Width
        TraVideoVolmRect.Height = TravideoVolmBmp.Height

        '動画つまみの位置(Seekつまみ)
        TraVideoPlogBtnRect.X = TraVideoPlogRect.X
        TraVideoPlogBtnRect.Y = TraVideoPlogRect.Y
        TraVideoPlogBtnRect.Width = TravideoPlogBtnBmp.Width
        TraVideoPlogBtnRect.Height = TravideoPlogBtnBmp.Height

        '動画つまみの位置(valumeつまみ)
        TraVideoVolmBtnRect.X = TraVideoVolmRect.X + gCurWMPMaxVolume
        TraVideoVolmBtnRect.Y = TraVideoVolmRect.Y
        TraVideoVolmBtnRect.Width = TravideoVolmBtnBmp.Width
        TraVideoVolmBtnRect.Height = TravideoVolmBtnBmp.Height

        'エラートラップ
        If TraVideoVolmBtnRect.X < TraVideoVolmRect.X - TraVideoVolmBtnRect.Width / 2 Then
            TraVideoVolmBtnRect.X = TraVideoVolmRect.X - TraVideoVolmBtnRect.Width / 2
        End If
        If TraVideoVolmBtnRect.X > TraVideoVolmRect.X + TraVideoVolmRect.Width - TraVideoVolmBtnRect.Width / 2 Then
            TraVideoVolmBtnRect.X = (TraVideoVolmRect.X + TraVideoVolmRect.Width) - (TraVideoVolmBtnRect.Width / 2)
        End If

        ' Places the player control 2 px inside the base image at a fixed 432 x 322, whatever size
        ' the base bitmap has.
        AxWindowsMediaPlayer1.Left = TraVideoBaseRect.X + 2
        AxWindowsMediaPlayer1.Top = TraVideoBaseRect.Y + 2
        AxWindowsMediaPlayer1.Width = 432
        AxWindowsMediaPlayer1.Height = 322

        '動画リストの素材をとる
        For AA = 0 To 2
            Tra342PlayBmp(AA) = My.Resources._3_4_2_PlayButton_def
        Next
        Tra342ReturnBmp = My.Resources._3_4_2_return_def
        '動画リストの位置をつかむ
        Tra342PlayRect(0).X = 49
        Tra342PlayRect(0).Y = 156
        Tra342PlayRect(0).Width = Tra342PlayBmp(0).Width
        Tra342PlayRect(0).Height = Tra342PlayBmp(0).Height

        Tra342PlayRect(1).X = 49
        Tra342PlayRect(1).Y = 196
        Tra342PlayRect(1).Width = Tra342PlayBmp(1).Width
        Tra342PlayRect(1).Height = Tra342PlayBmp(1).Height

        Tra342PlayRect(2).X = 49
        Tra342PlayRect(2).Y = 236
        Tra342PlayRect(2).Width = Tra342PlayBmp(2).Width
        Tra342PlayRect(2).Height = Tra342PlayBmp(2).Height

        Tra342ReturnRect.X = 635
        Tra342ReturnRect.Y = 432
        Tra342ReturnRect.Width = Tra342ReturnBmp.Width
        Tra342ReturnRect.Height = Tra342ReturnBmp.Height

        '目標アイコンの素材をつかむ
        TargtIocnSet()

        '目標アイコンの位置を決める
        For AA As Integer = 0 To TraTargetIconCnt - 1
            TraTargetIconRect(AA).X = TraTargetIconBaseRect.X + (TraTargetIconBMP(0).Width * AA)
            TraTargetIconRect(AA).Y = TraTargetIconBaseRect.Y
            TraTargetIconRect(AA).Width = TraTargetIconBMP(AA).Width
            TraTargetIconRect(AA).Height = TraTargetIconBMP(AA).Height
        Next

        'ビデオ質量決め
        Tra342PlayCnt = 0

        '動画はじめる。
        Tra342PlaySW = True

        ' Because playback starts right away, the main button shows the pause image and list entry
        ' 0 shows its playing image.
        TravideoPlayBmp = My.Resources._3_4_2_videoPause '再生一時停止
        Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_Play '動画1再生中

        ' Play followed by stop, then position 0, leaves clip 0 loaded at its start, with
        ' TraTrackValue and the volume set before the final play call.
        AxWindowsMediaPlayer1.URL = Tra342VideoStr(0)
        AxWindowsMediaPlayer1.Ctlcontrols.play()
        AxWindowsMediaPlayer1.Ctlcontrols.stop()

        'ビデオの現在位置をゼロにする
        TraTrackValue = 0
        TraPichcont()

        '再生位置をゼロにする
        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

        'Setting音量をセットする
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

        'カーソルを砂時計にする
        Cursor.Current = Cursors.WaitCursor

        ' Playback begins only after layout, position and volume are all set; the repaint is
        ' requested afterwards.
        AxWindowsMediaPlayer1.Ctlcontrols.play()

        '第0問目をはじめる。終わったら3_3ヘ

        TraDspWait = 14

        '背景の描写
        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Builds the result table screen. TraClassInt picks the background and cell image (1 or any
    ''' other value), and TraCategoryInt = 3 switches to the alternative next button, grey folder
    ''' icons, the Tra35hyokaRect layout and an active scroll bar.
    ''' </summary>
    Private Sub ModeSet45()
        '3_5二択問題（登録問題)

        '背景とマスクを取り込む
        TraIndexSet() '項目名を変更

        If TraClassInt = 1 Then
            BakpicBmp = My.Resources._3_5_1_bak
        Else
            BakpicBmp = My.Resources._3_5_2_bak
        End If

        MaskpicBmp = My.Resources._3_5_2_Flont

        Tra35ReTryBmp = My.Resources._3_5_retry_def
        Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_def
        If TraCategoryInt = 3 Then
            Tra35NextTryBmp = My.Resources._3_5_otherTry_def
        Else
            Tra35NextTryBmp = My.Resources._3_5_nexttry_def
        End If

        Tra35toBoinmenuBmp = My.Resources._3_5_tosiinmenu_def
        ' Ten slots of each icon kind get the same default image; with category 3 the folder icons
        ' use the grey one.
        For AA = 0 To 9
            Tra35VoiceIconBmp(AA) = My.Resources._3_5_voiceIcon_def
            Tra35VideoIconBmp(AA) = My.Resources._3_5_videoIcon_def
            If TraCategoryInt = 3 Then
                Tra35MyFolderIconBmp(AA) = My.Resources._3_5_MyFolder_gry
            Else
                Tra35MyFolderIconBmp(AA) = My.Resources._3_5_MyFolder_def
            End If
        Next
        Tra35maruBmp = My.Resources._3_5_maru
        Tra35batuBmp = My.Resources._3_5_batu
        Tra341ReverBMP = My.Resources._3_4_1_PichRever
        If TraClassInt = 1 Then
            TraSclCellBMP = My.Resources._3_5_1_Cellbak
        Else
            TraSclCellBMP = My.Resources._3_5_2_Cellbak
        End If

        'ReTaryボタン
        Tra35ReTryRect.X = 211
        Tra35ReTryRect.Y = 453
        Tra35ReTryRect.Width = Tra35ReTryBmp.Width
        Tra35ReTryRect.Height = Tra35ReTryBmp.Height

        'Next問題ボタン
        Tra35NextTryRect.X = 409
        Tra35NextTryRect.Y = 453
        Tra35NextTryRect.Width = Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Tra35NextTryBmp.Height

        '基礎編メニューへ
        Tra35toKisomenuRect.X = 651
        Tra35toKisomenuRect.Y = 476
        Tra35toKisomenuRect.Width = Tra35toKisomenuBmp.Width
        Tra35toKisomenuRect.Height = Tra35toKisomenuBmp.Height

        '応用編メニューへ
        Tra35toBoinmenuRect.X = 651
        Tra35toBoinmenuRect.Y = 447
        Tra35toBoinmenuRect.Width = Tra35toBoinmenuBmp.Width
        Tra35toBoinmenuRect.Height = Tra35toBoinmenuBmp.Height

        'セルバック
        For AA As Integer = 0 To Tra33syutudaiMax - 1
            TraSclCellRect(AA).Width = TraSclCellBMP.Width
            TraSclCellRect(AA).Height = TraSclCellBMP.Height
            TraSclCellRect(AA).X = 60
            TraSclCellRect(AA).Y = TraSclCellRect(AA).Height * AA

            '〇×の位置セット
            Tra35maruBatuRect(AA).Width = Tra35maruBmp.Width
            Tra35maruBatuRect(AA).Height = Tra35maruBmp.Height
            ' The mark is centred on x = cell X + 65 = 125 and on the row's middle; for row 3 with
            ' a 40 px cell and a 20 px mark, Y = 120 + 20 - 10 = 130.
            Tra35maruBatuRect(AA).X = TraSclCellRect(AA).X + 65 - (Tra35maruBmp.Width / 2)
            Tra35maruBatuRect(AA).Y = TraSclCellRect(AA).Height * AA + (TraSclCellRect(AA).Height / 2) - (Tra35maruBatuRect(AA).Height / 2)

            'VoiceKーコンのセット
            Tra35VoiceIconRect(AA).Width = Tra35VoiceIconBmp(AA).Width
            Tra35VoiceIconRect(AA).Height = Tra35VoiceIconBmp(AA).Height
            ' Voice, video and folder icons sit 32 px apart at cell X + 560, 592 and 624, each
            ' centred vertically in its row the same way as the mark.
            Tra35VoiceIconRect(AA).X = TraSclCellRect(AA).X + 560
            Tra35VoiceIconRect(AA).Y = TraSclCellRect(AA).Height * AA + (TraSclCellRect(AA).Height / 2) - (Tra35VoiceIconRect(AA).Height / 2)

            'VideoKーコンのセット
            Tra35VideoIconRect(AA).Width = Tra35VideoIconBmp(AA).Width
            Tra35VideoIconRect(AA).Height = Tra35VideoIconBmp(AA).Height
            Tra35VideoIconRect(AA).X = TraSclCellRect(AA).X + 560 + 32
            Tra35VideoIconRect(AA).Y = TraSclCellRect(AA).Height * AA + (TraSclCellRect(AA).Height / 2) - (Tra35VideoIconRect(AA).Height / 2)

            'MyFldericonのセット
            Tra35MyFolderIconRect(AA).Width = Tra35MyFolderIconBmp(AA).Width
            Tra35MyFolderIconRect(AA).Height = Tra35MyFolderIconBmp(AA).Height
            Tra35MyFolderIconRect(AA).X = TraSclCellRect(AA).X + 560 + 64
            Tra35MyFolderIconRect(AA).Y = TraSclCellRect(AA).Height * AA + (TraSclCellRect(AA).Height / 2) - (Tra35MyFolderIconRect(AA).Height / 2)

            'Txetのセット
            Tra35TxetRect(AA, 0).X = TraSclCellRect(AA).X + 87
            Tra35TxetRect(AA, 0).Width = 87
            Tra35TxetRect(AA, 0).Height = TraSclCellRect(AA).Height
            Tra35TxetRect(AA, 0).Y = TraSclCellRect(AA).Height * AA

            Tra35TxetRect(AA, 1).X = TraSclCellRect(AA).X + 174
            Tra35TxetRect(AA, 1).Width = 74
            Tra35TxetRect(AA, 1).Height = TraSclCellRect(AA).Height
            Tra35TxetRect(AA, 1).Y = TraSclCellRect(AA).Height * AA

            Tra35TxetRect(AA, 2).X = TraSclCellRect(AA).X + 248
            Tra35TxetRect(AA, 2).Width = 308
            Tra35TxetRect(AA, 2).Height = TraSclCellRect(AA).Height
            Tra35TxetRect(AA, 2).Y = TraSclCellRect(AA).Height * AA
        Next

        '問回数
        Tra33qcntBMP = My.Resources._3_3_qcnt
        'スクロール問回数
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height
        '現在の問回数
        TraQcntRect(1).X = 685
        TraQcntRect(1).Y = 31
        TraQcntRect(1).Width = Tra33qcntBMP.Width
        TraQcntRect(1).Height = Tra33qcntBMP.Height
        '総問数
        TraQcntRect(2).X = 763
        TraQcntRect(2).Y = 31
        TraQcntRect(2).Width = Tra33qcntBMP.Width
        TraQcntRect(2).Height = Tra33qcntBMP.Height

        '逆再生Pichの座標
        Tra341ReverRect.X = 400 - (Tra341ReverBMP.Width / 2)    '400はこの頁の横方向中心
        Tra341ReverRect.Y = 412 - (Tra341ReverBMP.Height / 2)  '412は逆再生エフェクターのVerBase位置
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height

        'トレーニング結果目標ICON素材をとる
        For AA = 0 To 3
            TraTargetIconRect(4 + AA).X = 680 + (TraTargetIconBMP(0).Width * AA)
            TraTargetIconRect(4 + AA).Y = 108 + TraTargetIconBMP(0).Height + 2
            TraTargetIconRect(4 + AA).Width = TraTargetIconBMP(0).Width
            TraTargetIconRect(4 + AA).Height = TraTargetIconBMP(0).Height
        Next

        'Kakuninn Tesutu
        If TraCategoryInt = 3 Then
            Tra35hyokaRect.Width = Tra35hyokaBmp.Width
            Tra35hyokaRect.Height = Tra35hyokaBmp.Height
            Tra35hyokaRect.X = 720 - Tra35hyokaRect.Width
            Tra35hyokaRect.Y = 81
        End If

        ' The scrolling area is 680 px wide and as tall as all Tra33syutudaiMax rows together, and
        ' the scroll position starts at its top-left corner.
        TraSclFormRect.X = 60
        TraSclFormRect.Y = 115
        TraSclFormRect.Width = 680
        TraSclFormRect.Height = TraSclCellBMP.Height * Tra33syutudaiMax

        TraSclBarPos.X = TraSclFormRect.X
        TraSclBarPos.Y = TraSclFormRect.Y

        'ScloolBar_baseBMP素材をとる
        TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base_gry

        'ScloolBar_baseRect位置をとる
        TraSclBarBaseRect(0).X = 724
        TraSclBarBaseRect(0).Y = 115
        TraSclBarBaseRect(0).Width = TraSclBarBaseBMP(0).Width
        TraSclBarBaseRect(0).Height = TraSclBarBaseBMP(0).Height

        '問題数が多かったら追加
        If TraCategoryInt = 3 Then
            TraSclBarBMP = My.Resources.ScloolBar
            TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base
            TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
            TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

            'ScloolBar_baseRect位置をとる
            TraSclBarBaseRect(1).X = TraSclBarBaseRect(0).X
            TraSclBarBaseRect(1).Y = TraSclBarBaseRect(0).Y
            TraSclBarBaseRect(1).Width = TraSclBarBaseBMP(1).Width
            TraSclBarBaseRect(1).Height = TraSclBarBaseBMP(1).Height

            'ScloolBar_baseRect位置をとる
            TraSclBarBaseRect(2).X = TraSclBarBaseRect(0).X
            TraSclBarBaseRect(2).Y = TraSclBarBaseRect(0).Y + (TraSclBarBaseRect(0).Height - TraSclBarBaseBMP(2).Height)
            TraSclBarBaseRect(2).Width = TraSclBarBaseBMP(2).Width
            TraSclBarBaseRect(2).Height = TraSclBarBaseBMP(2).Height

            'バーの位置をセット
            TraSclBarRect.X = TraSclBarBaseRect(0).X
            TraSclBarRect.Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
            TraSclBarRect.Width = TraSclBarBMP.Width
            TraSclBarRect.Height = TraSclBarBMP.Height

        End If

        'ビデオの現在位置をゼロにする
        TraTrackValue = 0
        TraPichcont()

        Me.Invalidate()
        PlaySound(SEWavFolderStr & "16score-in.wav", SoundBuffer.Se1, False, -1)

    End Sub

    ''' <summary>
    ''' Paints the certificate through an off-screen bitmap: background, result image and user name
    ''' go into the buffer, the buffer is copied to the screen in one call, and the menu path is
    ''' then drawn directly on top.
    ''' </summary>
    Private Sub imagDsp47(ByVal e As PaintEventArgs)
        '修了証のDSP
        Dim ecv As Graphics = e.Graphics 'ecvに描画するのでe.Graphicsは使わない

        'メモリデバイスコンテキストに画像を描画
        Dim ImageBuffer As Bitmap = New Bitmap(Me.Width, Me.Height)

        Dim MG As Graphics = Graphics.FromImage(ImageBuffer)

        '背景のセット
        MG.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        MG.DrawImage(Tra37seisekiBmp, Tra37seisekiRect)

        MG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' PointToPixel converts the 18 pt size, and GraphicsUnit.Pixel makes the Font read that
        ' value as pixels.
        Dim TtlFont As Font = New Font("MS Pゴシック", PointToPixel(18), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim strFormat As StringFormat = New StringFormat()
        ' Far alignment makes the name end at x 520 instead of starting there, so longer names
        ' grow to the left.
        strFormat.Alignment = StringAlignment.Far
        MG.DrawString(TraUserNameStr, TtlFont, Brushes.Black, 520, 178, strFormat)
        TtlFont.Dispose()
        strFormat.Dispose()

        'バックバッファを表示デバイスにコピー
        ecv.DrawImage(ImageBuffer, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        ' ecv is the same object as e.Graphics, so this hint also applies to the text PaintMenu
        ' draws through e next.
        ecv.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        'インデックスを表示する
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' The buffer, its Graphics, the font and the format are created on every paint, so each is
        ' disposed here rather than holding GDI+ resources between paints.
        ImageBuffer.Dispose()
        MG.Dispose()

    End Sub

    ''' <summary>
    ''' Prepares the certificate screen for imagDsp47: it sets the menu path directly instead of
    ''' calling TraIndexSet, picks the result image by TraCompretSW and stores the user name to
    ''' print.
    ''' </summary>
    Private Sub ModeSet47()
        '修了証書
        TraIndexStr = "メニュー > 基礎編 > 子音の聞きトレ > 修了証書"

        BakpicBmp = My.Resources._4_7_syousyo
        If TraCompretSW = True Then
            Tra37seisekiBmp = My.Resources._3_7_seiseki_def '完修
        Else
            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def '復習
        End If

        '証明書の位置
        Tra37seisekiRect.X = 524
        Tra37seisekiRect.Y = 365
        Tra37seisekiRect.Width = Tra37seisekiBmp.Width
        Tra37seisekiRect.Height = Tra37seisekiBmp.Height
        ' GetUser returns Object; when it is Nothing a new default structUser is used, so
        ' TraUserNameStr receives the name field of a default structure.
        Dim dtUser As Object = gUserDB.GetUser
        Dim udtUser As userDB.structUser
        If dtUser Is Nothing Then
            udtUser = New userDB.structUser
        Else
            udtUser = CType(dtUser, userDB.structUser)
        End If
        TraUserNameStr = udtUser.name

        ' The repaint is requested only after TraUserNameStr is set, because imagDsp47 reads it.
        Me.Invalidate()

        'SE追加を追加
        PlaySound(SEWavFolderStr & "harp-up.wav", SoundBuffer.Se2, False, -1)
    End Sub
End Class

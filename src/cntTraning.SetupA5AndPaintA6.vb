' Prepares and paints a results screen that lists each question of a run with its ○ or × mark and
' its text, shows the correct and incorrect totals and fills a progress meter. ModeSetA5 loads
' bitmaps and sets the screen rectangles from those bitmaps' sizes. It also reads eight dates,
' eight answered/total strings and eight double-circle flags from the user and question databases,
' then invalidates the control. imagDspA6 is the paint step: it reads the fields ModeSetA5 filled,
' along with other fields of the control, draws everything onto an off-screen bitmap and copies
' that bitmap to the screen. ModeSetA5 has to run before imagDspA6 paints this screen.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    'Tra_3_sec2

    'Tra_3_sec4

    '3_6-2
    '3_7-2

#Region "ModeSetA5（演習問題初期設定)"
    ''' <summary>
    ''' The set-up runs in a required order: each bitmap is assigned before the rectangle that
    ''' copies its Width and Height, and the database values are read before Invalidate asks for a
    ''' repaint.
    ''' </summary>
    Private Sub ModeSetA5()
        '一覧から全体復習に行き、戻ると状態が引き継がれてしまう不具合対応
        TraMaruNoInt = 0

        '科目をＤＢから取得
        TraIndexSet()
        '背景設定
        BakpicBmp = My.Resources._9_5_bak
        '「もどる」イメージ設定
        Tra93NextQBmp = My.Resources._3_4_2_return_def
        '枠設定
        Tra95ToSelectBmp = My.Resources.A_3_otono_def
        Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def

        '「回答年月日」のイメージの設定
        Tra33qcntBMP = My.Resources._3_3_qcnt
        '章の番号イメージ設定
        TraMenuBmp = My.Resources.A_5_menu
        'クラス名イメージ設定
        TramenuClassBMP = My.Resources.A_5_oto_Title
        '「回答年月日」のイメージの設定
        Tra33qcntBMP = My.Resources._3_3_qcnt

        '枠設定（シーン進捗枠座標）　マスク済み画像
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        ' The base frame and the four count slots below all take their size from the same count
        ' bitmap, so swapping that resource resizes every slot.
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        '枠設定（シーン進捗枠座標）　１問目
        Dim qno As Integer = 0
        ' Slots 0 to 2 sit in one row near y 31 to 32, and slot 3 (the total) sits lower at y 88;
        ' the paint step writes the correct count at slot 1 and the incorrect count at slot 2.
        TraQcntRect(qno).X = 606
        TraQcntRect(qno).Y = 32
        TraQcntRect(qno).Width = Tra33qcntBMP.Width
        TraQcntRect(qno).Height = Tra33qcntBMP.Height
        '枠設定（シーン進捗枠座標）　2問目
        qno = 1
        TraQcntRect(qno).X = 685
        TraQcntRect(qno).Y = 31
        TraQcntRect(qno).Width = Tra33qcntBMP.Width
        TraQcntRect(qno).Height = Tra33qcntBMP.Height
        '枠設定（シーン進捗枠座標）　3問目
        qno = 2
        TraQcntRect(qno).X = 763
        TraQcntRect(qno).Y = 31
        TraQcntRect(qno).Width = Tra33qcntBMP.Width
        TraQcntRect(qno).Height = Tra33qcntBMP.Height
        '枠設定（シーン進捗枠座標）　合計
        qno = 3
        TraQcntRect(qno).X = 720
        TraQcntRect(qno).Y = 88
        TraQcntRect(qno).Width = Tra33qcntBMP.Width
        TraQcntRect(qno).Height = Tra33qcntBMP.Height

        'メニューエリア大きさを設定
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        'メニューエリア開始座標の設定
        TraMenuRect.X = 8
        TraMenuRect.Y = 26

        '枠設定（科目選択に戻る）
        Tra95ToSelectRect.X = 651
        Tra95ToSelectRect.Y = 454
        Tra95ToSelectRect.Width = Tra95ToSelectBmp.Width
        Tra95ToSelectRect.Height = Tra95ToSelectBmp.Height
        '枠設定（教材選択に戻る）
        Tra95ToMenuRect.X = 651
        Tra95ToMenuRect.Y = 483
        Tra95ToMenuRect.Width = Tra95ToMenuBmp.Width
        Tra95ToMenuRect.Height = Tra95ToMenuBmp.Height

        '枠設定（戻る）
        Tra93NextQRect.X = 12
        Tra93NextQRect.Y = 451
        Tra93NextQRect.Width = Tra93NextQBmp.Width
        Tra93NextQRect.Height = Tra93NextQBmp.Height

        redNijyumaruBMP = My.Resources.Nijyu_Maru
        whNijyumaruBMP = My.Resources.Nijyu_Maru_def

        '章の演習イメージ
        Tra31subBMP(0) = My.Resources.A_5_seiseki1_def
        ' Eight item images are held at indexes 0 to 7; only image 0 is measured later, and it
        ' sets the size of every grid cell.
        Tra31subBMP(1) = My.Resources.A_5_seiseki2_def
        Tra31subBMP(2) = My.Resources.A_5_seiseki3_def
        Tra31subBMP(3) = My.Resources.A_5_seiseki4_def
        Tra31subBMP(4) = My.Resources.A_5_seiseki5_def
        Tra31subBMP(5) = My.Resources.A_5_seiseki6_def
        Tra31subBMP(6) = My.Resources.A_5_seiseki7_def
        Tra31subBMP(7) = My.Resources.A_5_seiseki8_def

        '章の選択時実施日取得
        Dim hDate As Date = Nothing
        Dim Tarydate As Date

        '２重丸描画ﾌﾗｸﾞ取得
        Dim CompFlg As Boolean
        Dim indxstr_1 As String
        Dim indxstr_2 As String
        '正答率に使用する回答数
        Dim AnsweredCnt As Integer
        Dim m As Integer

        '1~8章の日付文字取得
        '1問目
        Tarydate = gUserDB.GetStudyDay(4, 0, -1, -1, 1)
        ' Assigning Nothing to a Date gives its default value, so a returned day equal to that
        ' default is shown as a dash; any other day is formatted as a four-digit year, month and
        ' day joined by dots. The eight blocks differ only in the last argument (1 to 8) and the
        ' target index (0 to 7).
        If Tarydate = hDate Then
            Tra31subStr(0) = "－"
        Else
            Tra31subStr(0) = Tarydate.ToString("yyyy.MM.dd")
        End If
        '２問目
        Tarydate = gUserDB.GetStudyDay(4, 0, -1, -1, 2)
        If Tarydate = hDate Then
            Tra31subStr(1) = "－"
        Else
            Tra31subStr(1) = Tarydate.ToString("yyyy.MM.dd")
        End If
        '3問目
        Tarydate = gUserDB.GetStudyDay(4, 0, -1, -1, 3)
        If Tarydate = hDate Then
            Tra31subStr(2) = "－"
        Else
            Tra31subStr(2) = Tarydate.ToString("yyyy.MM.dd")
        End If
        '４問目
        Tarydate = gUserDB.GetStudyDay(4, 0, -1, -1, 4)
        If Tarydate = hDate Then
            Tra31subStr(3) = "－"
        Else
            Tra31subStr(3) = Tarydate.ToString("yyyy.MM.dd")
        End If
        '５問目
        Tarydate = gUserDB.GetStudyDay(4, 0, -1, -1, 5)
        If Tarydate = hDate Then
            Tra31subStr(4) = "－"
        Else
            Tra31subStr(4) = Tarydate.ToString("yyyy.MM.dd")
        End If
        '６問目
        Tarydate = gUserDB.GetStudyDay(4, 0, -1, -1, 6)
        If Tarydate = hDate Then
            Tra31subStr(5) = "－"
        Else
            Tra31subStr(5) = Tarydate.ToString("yyyy.MM.dd")
        End If
        '７問目
        Tarydate = gUserDB.GetStudyDay(4, 0, -1, -1, 7)
        If Tarydate = hDate Then
            Tra31subStr(6) = "－"
        Else
            Tra31subStr(6) = Tarydate.ToString("yyyy.MM.dd")
        End If
        '８問目
        Tarydate = gUserDB.GetStudyDay(4, 0, -1, -1, 8)
        If Tarydate = hDate Then
            Tra31subStr(7) = "－"
        Else
            Tra31subStr(7) = Tarydate.ToString("yyyy.MM.dd")
        End If

        '解答数／問題数の文字列取得
        '1問目
        indxstr_1 = gUserDBUtil.GetAnsweredNum(4, 0, -1, -1, 1)
        ' Each entry joins the answered count and the question count for the same number with a
        ' slash, so "3" and "10" give "3/10"; both values are used as strings.
        indxstr_2 = gKitrDB.GetCasualKisokuQuestionNum(1)
        Tra31sub2Str(0) = indxstr_1 + "/" + indxstr_2
        '2問目
        indxstr_1 = gUserDBUtil.GetAnsweredNum(4, 0, -1, -1, 2)
        indxstr_2 = gKitrDB.GetCasualKisokuQuestionNum(2)
        Tra31sub2Str(1) = indxstr_1 + "/" + indxstr_2
        '3問目
        indxstr_1 = gUserDBUtil.GetAnsweredNum(4, 0, -1, -1, 3)
        indxstr_2 = gKitrDB.GetCasualKisokuQuestionNum(3)
        Tra31sub2Str(2) = indxstr_1 + "/" + indxstr_2
        '4問目
        indxstr_1 = gUserDBUtil.GetAnsweredNum(4, 0, -1, -1, 4)
        indxstr_2 = gKitrDB.GetCasualKisokuQuestionNum(4)
        Tra31sub2Str(3) = indxstr_1 + "/" + indxstr_2
        '5問目
        indxstr_1 = gUserDBUtil.GetAnsweredNum(4, 0, -1, -1, 5)
        indxstr_2 = gKitrDB.GetCasualKisokuQuestionNum(5)
        Tra31sub2Str(4) = indxstr_1 + "/" + indxstr_2
        '6問目
        indxstr_1 = gUserDBUtil.GetAnsweredNum(4, 0, -1, -1, 6)
        indxstr_2 = gKitrDB.GetCasualKisokuQuestionNum(6)
        Tra31sub2Str(5) = indxstr_1 + "/" + indxstr_2
        '7問目
        indxstr_1 = gUserDBUtil.GetAnsweredNum(4, 0, -1, -1, 7)
        indxstr_2 = gKitrDB.GetCasualKisokuQuestionNum(7)
        Tra31sub2Str(6) = indxstr_1 + "/" + indxstr_2
        '8問目
        indxstr_1 = gUserDBUtil.GetAnsweredNum(4, 0, -1, -1, 8)
        indxstr_2 = gKitrDB.GetCasualKisokuQuestionNum(8)
        Tra31sub2Str(7) = indxstr_1 + "/" + indxstr_2

        '2重丸格納（２重丸を描画しないならFALSEを格納）
        '章の選択数取得（１個目）
        CompFlg = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 1, 1)
        ' The date and count arrays use indexes 0 to 7, but the double-circle flags are stored at
        ' indexes 1 to 8, matching the number passed to the query; code that reads them must use
        ' the same offset.
        TraNijyumaruCompleteSW_BOX(1) = CompFlg
        '章の選択数取得（２個目）
        CompFlg = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 2, 1)
        TraNijyumaruCompleteSW_BOX(2) = CompFlg
        '章の選択数取得（３個目）
        CompFlg = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 3, 1)
        TraNijyumaruCompleteSW_BOX(3) = CompFlg
        '章の選択数取得（４個目）
        CompFlg = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 4, 1)
        TraNijyumaruCompleteSW_BOX(4) = CompFlg
        '章の選択数取得（５個目）
        CompFlg = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 5, 1)
        TraNijyumaruCompleteSW_BOX(5) = CompFlg
        '章の選択数取得（６個目）
        CompFlg = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 6, 1)
        TraNijyumaruCompleteSW_BOX(6) = CompFlg
        '章の選択数取得（７個目）
        CompFlg = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 7, 1)
        TraNijyumaruCompleteSW_BOX(7) = CompFlg
        '章の選択数取得（８個目）
        CompFlg = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 8, 1)
        TraNijyumaruCompleteSW_BOX(8) = CompFlg

        '選択表示枠設定・・・1-1
        For m = 0 To 2
            '要素(m,n)設定
            For n = 0 To 4
                '枠設定（演習問題選択項目枠座標）
                Tra95subRect(m, n).X = 104 + 200 * m
                ' The grid has 3 columns and 5 rows: columns step 200 pixels from x 104 and rows
                ' step 60 pixels from y 129, so cell (2, 4) starts at (504, 369); every cell takes
                ' the size of the first item image.
                Tra95subRect(m, n).Y = 129 + 60 * n
                Tra95subRect(m, n).Width = Tra31subBMP(0).Width
                Tra95subRect(m, n).Height = Tra31subBMP(0).Height
            Next n
        Next m

        TraSeikaiInt = 0
        TraMatigaiInt = 0
        Dim i As Integer
        For i = 0 To Tra33syutudaiMax - 1
            Select Case TraSeiHiBox(i)
                Case "○"
                    TraSeikaiInt = TraSeikaiInt + 1
                Case "×"
                    TraMatigaiInt = TraMatigaiInt + 1
            End Select
        Next i

        'METERイメージ設定
        Tra95MeterBmp(0) = My.Resources.A_5_meter_enpty
        Tra95MeterBmp(1) = My.Resources._9_5_meter_Full
        Dim n1 As Integer = 0
        '枠設定メーター
        Tra95MeterRect(n1).X = 225
        ' Both meter rectangles start at the same point, so the filled image lies over the empty
        ' one; the filled rectangle's width is recomputed below.
        Tra95MeterRect(n1).Y = 470
        Tra95MeterRect(n1).Width = Tra95MeterBmp(0).Width
        Tra95MeterRect(n1).Height = Tra95MeterBmp(0).Height
        n1 = 1
        '枠設定メーター
        Tra95MeterRect(n1).X = 225
        Tra95MeterRect(n1).Y = 470
        Tra95MeterRect(n1).Width = Tra95MeterBmp(1).Width
        Tra95MeterRect(n1).Height = Tra95MeterBmp(1).Height

        'メーターが満杯になる解答数
        Const MaxSeigen As Integer = 40

        '正解率から、目盛の算定
        '正解数算出
        TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.CasualKisoku)
        ' The correct and incorrect totals come from the database for the whole group, and these
        ' are the values the paint step draws in the count slots.
        TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.CasualKisoku)

        '解答数
        AnsweredCnt = TraSeikaiInt + TraMatigaiInt

        Dim PerCent As Integer
        ' The meter reaches 100 at 40 answers, so each answer adds 2.5; CInt rounds halves to
        ' even, so 9 answers give 22.5, which becomes 22, and 3 answers give 7.5, which becomes 8.
        PerCent = CInt(100 / MaxSeigen * AnsweredCnt)

        ' The filled width is that share of the full bitmap's width, so a 300-pixel bitmap at 22
        ' gives 66 pixels; the paint step draws into this rectangle, so the full image is scaled
        ' to fit rather than cropped.
        Tra95MeterRect(1).Width = Tra95MeterBmp(1).Width / 100 * PerCent

        '再描画
        Me.Invalidate()

        ' Invalidate only marks the control for repainting, so the music stops here before the new
        ' screen is actually drawn.
        StopSound(SoundBuffer.Bgm1)

    End Sub
#End Region

#Region "描画処理（imagDspA6）"
    ''' <summary>
    ''' Layers are painted in a fixed order onto a temporary bitmap the size of the control, and
    ''' later layers cover earlier ones; the bitmap is then copied to the paint surface in one call,
    ''' so half-drawn layers never reach the screen.
    ''' </summary>
    Private Sub imagDspA6(ByVal e As System.Windows.Forms.PaintEventArgs)
        'フォント設定
        Dim drawFString25 As System.Drawing.Font = New System.Drawing.Font("Times New Roman", PointToPixel(16), FontStyle.Bold, GraphicsUnit.Pixel)
        ' Font sizes are converted with PointToPixel and the fonts are made in pixel units, so
        ' text size follows that conversion rather than the Graphics DPI; every font and brush
        ' created here is disposed at the end.
        Dim font_classTitle As System.Drawing.Font = New System.Drawing.Font("Lucida Sans Unicode", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim selectjihoFont As System.Drawing.Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim drawFString20_Kisoku As System.Drawing.Font = New System.Drawing.Font("MS ゴシック", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim drawFString20_Kisoku_J As System.Drawing.Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim kisokuSetuzokuString15 As System.Drawing.Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim kisokuSetuzokuString20 As System.Drawing.Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim kisokuSetuzokuString30 As System.Drawing.Font = New System.Drawing.Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim strBrush As SolidBrush = New SolidBrush(System.Drawing.Color.FromArgb(64, 64, 64))
        Dim strBrushRed As SolidBrush = New SolidBrush(System.Drawing.Color.Red)


        Dim g As Graphics
        Dim tmpBmp As Bitmap
        Dim tmpGrp As Graphics
        Dim i As Integer

        g = e.Graphics

        '一時バッファの作成
        tmpBmp = New Bitmap(Me.Width, Me.Height)
        ' Text drawn into the buffer is anti-aliased because the hint is set on the buffer's
        ' Graphics; the on-screen Graphics gets its own hint later, only for the menu drawn on it
        ' directly.
        tmpGrp = Graphics.FromImage(tmpBmp)
        'スムージングモードを有効にする
        tmpGrp.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        Dim c As New System.Drawing.StringFormat()
        c.Alignment = System.Drawing.StringAlignment.Center

        '背景の描画
        tmpGrp.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        Dim FileNameszs As SizeF
        FileNameszs = New SizeF
        ' Each asked question gets one row. The cell background depends on the mark: ○, ×, or
        ' anything else, which uses an empty-cell image. Every y coordinate adds the scroll offset
        ' TraSclBarPos.Y, so all rows move together when scrolled.
        For i = 0 To Tra33syutudaiMax - 1
            Select Case TraSeiHiBox(i)
                Case "○"
                    '○と×の背景を描画
                    tmpGrp.DrawImage(TraSclCellBMP, TraSclCellRect(i).X, TraSclCellRect(i).Y + TraSclBarPos.Y, TraSclCellRect(i).Width, TraSclCellRect(i).Height)
                    tmpGrp.DrawImage(Tra35maruBmp, Tra35maruBatuRect(i).X, Tra35maruBatuRect(i).Y + TraSclBarPos.Y, Tra35maruBatuRect(i).Width, Tra35maruBatuRect(i).Height)

                Case "×"
                    '○と×の背景を描画
                    tmpGrp.DrawImage(TraSclCellBMP, TraSclCellRect(i).X, TraSclCellRect(i).Y + TraSclBarPos.Y, TraSclCellRect(i).Width, TraSclCellRect(i).Height)
                    tmpGrp.DrawImage(Tra35batuBmp, Tra35maruBatuRect(i).X, Tra35maruBatuRect(i).Y + TraSclBarPos.Y, Tra35maruBatuRect(i).Width, Tra35maruBatuRect(i).Height)

                Case Else

                    '○と×の背景を描画
                    tmpGrp.DrawImage(My.Resources._9_5_Cellbak_null, TraSclCellRect(i).X, TraSclCellRect(i).Y + TraSclBarPos.Y, TraSclCellRect(i).Width, TraSclCellRect(i).Height)

            End Select

            Dim FileNameszf As SizeF
            FileNameszf = New SizeF
            Dim str_mondai As String
            Dim FileName_size As Integer

            '問題が一桁のとき表示される文字をずらして表示
            FileName_size = Len(CStr(i + 1))

            ' One-digit numbers get a space after Q, so labels such as "Q 7" and "Q12" come out at
            ' similar widths.
            If FileName_size = 1 Then
                str_mondai = "Q " & CStr(i + 1)
            Else
                str_mondai = "Q" & CStr(i + 1)
            End If


            FileNameszf = tmpGrp.MeasureString(str_mondai, drawFString20_Kisoku)
            ' The label is centred on a point 22 pixels right of the cell's left edge and on the
            ' cell's vertical middle, so a label 30 pixels wide starts at the cell's X plus 7.
            tmpGrp.DrawString(str_mondai, drawFString20_Kisoku, strBrush, TraSclCellRect(i).X + (22 - FileNameszf.Width / 2), (TraSclCellRect(i).Y + TraSclCellRect(i).Height / 2) - FileNameszf.Height / 2 + TraSclBarPos.Y)


            'テキスト２色音声イメージ描画
            tmpGrp.DrawImage(Tra35VoiceIconBmp(i), Tra35VoiceIconRect(i).X, Tra35VoiceIconRect(i).Y + TraSclBarPos.Y, Tra35VoiceIconRect(i).Width, Tra35VoiceIconRect(i).Height)

            'マイフォルダ用紙イメージ描画
            tmpGrp.DrawImage(Tra35MyFolderIconBmp(i), Tra35MyFolderIconRect(i).X, Tra35MyFolderIconRect(i).Y + TraSclBarPos.Y, Tra35MyFolderIconRect(i).Width, Tra35MyFolderIconRect(i).Height)
            Select Case TraSeiHiBox(i)
                Case "○"

                    FileNameszs = tmpGrp.MeasureString(TraDB2str(i, 1, 0), kisokuSetuzokuString15)


                    Dim rec As Rectangle
                    ' The 600 by 64 text box starts 0.8 of a line height above the text cell's
                    ' vertical middle, so the first line sits mostly above the middle; the second
                    ' line is drawn one measured line lower and sits below it.
                    rec = New Rectangle(Tra35TxetRect(i, 0).X, CInt(Tra35TxetRect(i, 0).Y + Tra35TxetRect(i, 0).Height / 2 - FileNameszs.Height * 0.8 + TraSclBarPos.Y), 600, 64)

                    ' The first string goes through the shared text helper with the row's box,
                    ' while the second is a plain DrawString; rows with no mark draw no text.
                    gCmnText.DrawTextKakkoRed(tmpGrp, TraDB2str(i, 1, 0), kisokuSetuzokuString15, strBrush, rec)

                    tmpGrp.DrawString(TraDB2str(i, 5, 0), kisokuSetuzokuString15, strBrush, rec.X, rec.Y + FileNameszs.Height)

                Case "×"
                    FileNameszs = tmpGrp.MeasureString(TraDB2str(i, 1, 0), kisokuSetuzokuString15)

                    '文先頭・終端の調整
                    Dim rec As Rectangle
                    ' The × branch repeats the ○ layout exactly, so the two must be changed
                    ' together to keep the rows aligned.
                    rec = New Rectangle(Tra35TxetRect(i, 0).X, CInt(Tra35TxetRect(i, 0).Y + Tra35TxetRect(i, 0).Height / 2 - FileNameszs.Height * 0.8 + TraSclBarPos.Y), 600, 64)
                    gCmnText.DrawTextKakkoRed(tmpGrp, TraDB2str(i, 1, 0), kisokuSetuzokuString15, strBrush, rec)
                    tmpGrp.DrawString(TraDB2str(i, 5, 0), kisokuSetuzokuString15, strBrush, rec.X, rec.Y + FileNameszs.Height)

            End Select

        Next i

        '正解数（○）の集計
        Dim MaruCnt As Integer
        For i = 0 To 10 - 1

            If TraSeiHiBox(i) = "○" Then
                MaruCnt = MaruCnt + 1
            End If

        Next i


        '上スクロールバー
        tmpGrp.DrawImage(TraSclBarBaseBMP(0), TraSclBarBaseRect(0))
        '黒スクロールバー
        If Tra33syutudaiMax > 5 Then
            ' The upper scrollbar part is always drawn, but the rest of the bar appears only when
            ' more than five questions were asked.
            tmpGrp.DrawImage(TraSclBarBaseBMP(1), TraSclBarBaseRect(1))
            '下スクロールバー
            tmpGrp.DrawImage(TraSclBarBaseBMP(2), TraSclBarBaseRect(2))
            'スクロールバーイメージ
            tmpGrp.DrawImage(TraSclBarBMP, TraSclBarRect)
        End If

        'マスク済み背景「やり直し問題を選択」
        MaskpicBmp.MakeTransparent(Color.Yellow)
        ' Yellow pixels of the mask are made transparent, and the mask is drawn over the whole
        ' control after the list, so rows scrolled outside the list area are hidden under its
        ' opaque parts; anything drawn before this line can be covered by it.
        tmpGrp.DrawImage(MaskpicBmp, 0, 0, Me.Width, Me.Height)

        'テキストメニューを描画
        tmpGrp.DrawImage(TraMenuBmp, TraMenuRect)

        '科目選択イメージの描画
        Dim tmpImg As System.Drawing.Bitmap
        tmpImg = My.Resources.A_5_oto_TitleS

        '表示文字列の左寄せ対応
        tmpGrp.DrawImage(tmpImg, CInt((Me.Width / 2) - ((tmpImg.Width + TramenuClassBMP.Width) / 2)), 88, tmpImg.Width, tmpImg.Height)
        ' The two title images are centred as a pair: the first starts at half the control width
        ' minus half their combined width, and the second follows directly. For a width of 800
        ' with images 200 and 100 wide, they start at 250 and 450.
        tmpGrp.DrawImage(TramenuClassBMP, CInt((Me.Width / 2) - ((tmpImg.Width + TramenuClassBMP.Width) / 2)) + tmpImg.Width, 88, TramenuClassBMP.Width, TramenuClassBMP.Height)

        'テキストメニューを描画
        tmpGrp.DrawImage(Tra95ToMenuBmp, Tra95ToMenuRect)
        tmpGrp.DrawImage(Tra95ToSelectBmp, Tra95ToSelectRect)

        '「もう一度」ボタンを描画
        tmpGrp.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)

        'シーン進捗ベースを描画（マスク済み）
        tmpGrp.DrawImage(Tra33qcntBMP, TraQcntBaseRect)
        '正解数を描画（文字表示）
        tmpGrp.DrawString(CStr(TraSeikaiInt), kisokuSetuzokuString20, strBrush, TraQcntRect(1).X, TraQcntRect(1).Y, c)
        '不正解数を描画（文字表示）
        tmpGrp.DrawString(CStr(TraMatigaiInt), kisokuSetuzokuString20, strBrush, TraQcntRect(2).X, TraQcntRect(2).Y, c)


        '「METER」エンプティーイメージを描画
        tmpGrp.DrawImage(Tra95MeterBmp(0), Tra95MeterRect(0))
        ' Blue pixels of the filled meter become transparent, so the empty meter drawn just before
        ' shows through them; the filled image is scaled into the rectangle whose width ModeSetA5
        ' computed.
        Tra95MeterBmp(1).MakeTransparent(Color.Blue)
        'METERイメージ描画
        tmpGrp.DrawImage(Tra95MeterBmp(1), Tra95MeterRect(1))


        '「やり直し」イメージを描画
        tmpGrp.DrawImage(Tra341ReverBMP, Tra341ReverRect)


        'バッファの内容を画面にコピー
        g.DrawImage(tmpBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        'スムージングモードを有効にする
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        ' The menu is painted directly on the paint surface after the buffer copy, so it stays on
        ' top of the buffered image; drawing it earlier would let the copy overwrite it.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        '後始末
        drawFString25.Dispose()
        font_classTitle.Dispose()
        selectjihoFont.Dispose()
        kisokuSetuzokuString15.Dispose()
        kisokuSetuzokuString20.Dispose()
        drawFString20_Kisoku.Dispose()
        drawFString20_Kisoku_J.Dispose()
        kisokuSetuzokuString30.Dispose()
        strBrush.Dispose()
        strBrushRed.Dispose()
        c.Dispose()
        tmpImg.Dispose()

        ' The buffer bitmap and its Graphics exist only for this paint call and are released here,
        ' while the images held in fields stay for the next paint.
        tmpBmp.Dispose()
        tmpGrp.Dispose()
    End Sub
#End Region

End Class

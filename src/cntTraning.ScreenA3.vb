' Handles the A-3 typing-quiz screen of the training control. ModeSetA3 chooses the menu image for
' TraCategoryInt, loads the other bitmaps into shared fields, places each rectangle, recounts
' correct and wrong answers, resets the cursor and end flag, and then queues a repaint. imagDspA3
' runs on paint and reads those same fields (bitmaps, rectangles, the TraQBoxStr/TraABoxStr box
' strings, hint switches and counters) to draw the whole screen. imagDspA3 expects the bitmaps and
' rectangles that ModeSetA3 assigns to already be in place when the screen paints.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '=========
    '共通変数
    '=========

    '問題集

    'メニュー
    'ナビ

    'A-3変数

    'A3-1

    'A-3-4変数


    'A5

    '9-3
    '点数ミニ図




#Region "共通総合系"
#Region "A-3"



    ''' <summary>
    ''' Builds the whole frame in an off-screen bitmap the size of the control and copies it to
    ''' e.Graphics in one call. scrContentsBase.PaintMenu then draws straight onto e, so the menu
    ''' ends up on top of the composed image.
    ''' </summary>
    Private Sub imagDspA3(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        'フォント指定
        '一番大きい(46)L=イメージ 最小46
        Dim Font17 As New Font("Times New Roman", PointToPixel(44), FontStyle.Bold, GraphicsUnit.Pixel) 'demo
        '一番大きい(46)L=イメージ 最小46
        Dim Font16 As New Font("Times New Roman", PointToPixel(40), FontStyle.Bold, GraphicsUnit.Pixel) 'demo
        '一番ちっさい(9)L=再生時間 最小9
        Dim Font9 As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        '一番小さい(16)R=補足情報 9-3 最小16
        Dim Font11 As New Font("Times New Roman", PointToPixel(16), FontStyle.Regular, GraphicsUnit.Pixel) '補足情報
        '一番小さい(16)R=補足情報 9-3
        Dim Font11u As New Font("Times New Roman", PointToPixel(16), FontStyle.Underline, GraphicsUnit.Pixel) '補足情報
        '一番ちっさい(12)ナビ 集計1カウントマニュ 

        Dim font13 As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        'TEST
        '一番ちっさい(10)assertDB
        Dim font101 As New Font("Times New Roman", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        '一番小さい(16)R=補足情報 小
        Dim font111 As New Font("Times New Roman", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim Pen1 As New Pen(Color.Black) '枠線
        Dim PenWt As New Pen(Color.White)
        Dim PenLg As New Pen(Color.LightGray)
        Dim PenStB As New Pen(Color.SteelBlue)
        Dim Brel4 As New SolidBrush(Color.White) '面塗り
        Dim Brush1 As New SolidBrush(Color.FromArgb(64, 64, 64)) 'ベース
        Dim Brug As New SolidBrush(Color.Gray)
        Dim BrLG As New SolidBrush(Color.LightGreen)
        Dim Brsb As New SolidBrush(Color.SteelBlue)
        Dim Brpn As New SolidBrush(Color.Pink)
        Dim Brcy As New SolidBrush(Color.Cyan)
        Dim Brrg As New SolidBrush(Color.Orange)
        Dim Brre As New SolidBrush(Color.Red)

        Dim myBrush1 As New SolidBrush(Color.Black) '文字色
        'スクロールバックバッファの生成
        Dim bmp As New Bitmap(Me.Width, Me.Height)
        'ベースイメージ
        Dim myG1 As Graphics
        myG1 = Graphics.FromImage(bmp)
        ' The background is stretched to the full control size, which covers anything left from
        ' the last frame.
        myG1.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        '↓必要
        Dim sf3 As New StringFormat
        ' With Center alignment, DrawString centres the text on the given X. The TraQcntRect X
        ' values therefore act as centre points, not left edges.
        sf3.Alignment = StringAlignment.Center
        Dim sf4 As New StringFormat
        sf4.Alignment = StringAlignment.Far

        'コマンドボタン イメージ
        myG1.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        myG1.DrawImage(TraMenuBmp, TraMenuRect)
        '問題数カウント
        myG1.DrawString(Tra33qcnt + 1 & "/" & Tra33syutudaiMax, font13, Brush1, TraQcntRect(0).X, TraQcntRect(0).Y, sf3)
        '正解カウント
        myG1.DrawString(TraSeikaiInt, font13, Brush1, TraQcntRect(1).X, TraQcntRect(1).Y, sf3)
        '間違いカウント
        myG1.DrawString(TraMatigaiInt, font13, Brush1, TraQcntRect(2).X, TraQcntRect(2).Y, sf3)
        '再生時間
        Dim labelSecondStr As String, LabelMinutesStr As String, labelMsecondStr As String
        ' The time is TraRimtTimeInt / 10 written as "00.00", then split by position. For example,
        ' 754 gives 75.4, then "75.40", and the label reads "75:40": the first two characters are
        ' the whole part and characters 4–5 are the two fraction digits.
        labelMsecondStr = String.Format("{0:00.00}", TraRimtTimeInt / 10) '1/100秒
        LabelMinutesStr = Mid(labelMsecondStr, 1, 2) '分 
        labelSecondStr = Mid(labelMsecondStr, 4, 2) '秒
        ' Below 100 the whole part is under 10, and the label is drawn with the red brush instead
        ' of the dark grey one.
        If TraRimtTimeInt < 100 Then
            '1分切ったら赤く
            myG1.DrawString(LabelMinutesStr & ":" & labelSecondStr, font13, Brre, TraQcntRect(3).X, TraQcntRect(3).Y, sf3)
        Else
            myG1.DrawString(LabelMinutesStr & ":" & labelSecondStr, font13, Brush1, TraQcntRect(3).X, TraQcntRect(3).Y, sf3)
        End If

        '補足情報Q
        myG1.DrawString(Tra33QLBLstr, font13, Brush1, 32, 90)

        ' Only the first question box is upper-cased, and this happens before it is measured and
        ' drawn.
        TraQBoxStr(0) = UCase(TraQBoxStr(0))

        Dim StrSiz As SizeF : StrSiz = New SizeF
        '文字サイズの計測()
        Dim i As Integer
        Dim strChrStr As String '配列に文字を入れる
        Dim strchrABox As String


        ' Draws one cell per key slot, choosing by the answer string. A "_" answer shows the
        ' question character as fixed text, and a space draws nothing. "■" is a blank slot: steel
        ' blue at the cursor (TraiKeyPos), grey elsewhere, with a white border. Any other
        ' character is drawn in red; at the cursor it is underlined inside a steel-blue frame,
        ' elsewhere it gets a light-grey frame.
        For i = 0 To TraiKeyMax - 1
            StrSiz = myG1.MeasureString(TraQBoxStr(i), Font11)
            Select Case TraABoxStr(i)
                Case "_"

                    strchrABox = TraQBoxStr(i)
                    Select Case strchrABox
                        Case " "
                        Case Else
                            StrSiz = myG1.MeasureString(TraQBoxStr(i), Font11)
                            ' Centres the text in its cell: X = Tra93ZeroRect.X + cell X + (cell
                            ' width / 2 − text width / 2). For a 20-pixel cell and 12-pixel text,
                            ' the offset is 4. Only X is shifted by Tra93ZeroRect; Y comes from
                            ' the cell alone.
                            myG1.DrawString(TraQBoxStr(i), Font11, Brush1, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - StrSiz.Width / 2), Tra93BoxRect(i).Y)
                    End Select
                Case Else
                    strChrStr = TraQBoxStr(i)
                    Select Case strChrStr
                        Case "■"
                            If TraiKeyPos = i Then
                                myG1.FillRectangle(Brsb, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height) '選んでるエリアを白く塗って
                            Else
                                myG1.FillRectangle(Brug, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height) '選んでるエリアを白く塗って
                            End If
                            myG1.DrawRectangle(PenWt, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height) '選んでるエリアを白く塗って
                            ' With DebugSW on, the expected answer is printed over the blank slot.
                            If DebugSW Then
                                myG1.DrawString(TraABoxStr(i), Font11, Brushes.Blue, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - StrSiz.Width / 2), Tra93BoxRect(i).Y)
                            End If
                        Case " "
                        Case Else

                            StrSiz = myG1.MeasureString(TraQBoxStr(i), Font11)

                            If TraiKeyPos = i Then
                                myG1.DrawString(TraQBoxStr(i), Font11u, Brre, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - StrSiz.Width / 2), Tra93BoxRect(i).Y)
                                myG1.DrawRectangle(PenStB, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height) '選んでるエリアを白く塗って
                            Else
                                myG1.DrawString(TraQBoxStr(i), Font11, Brre, Tra93ZeroRect.X + Tra93BoxRect(i).X + CInt(Tra93BoxRect(i).Width / 2 - StrSiz.Width / 2), Tra93BoxRect(i).Y)
                                myG1.DrawRectangle(PenLg, Tra93ZeroRect.X + Tra93BoxRect(i).X, Tra93BoxRect(i).Y, Tra93BoxRect(i).Width, Tra93BoxRect(i).Height) '選んでるエリアを白く塗って
                            End If

                    End Select

            End Select

        Next


        '問題のハコ
        myG1.DrawImage(Tra33QBMP(0), Tra33QRect(0))
        myG1.DrawImage(Tra33QBMP(1), Tra33QRect(1))
        'Hint選択された
        '===================
        For i = 0 To TraQuestCnt - 1
            If TraHintSW(i) Then 'true:見せてる
                myG1.DrawRectangle(PenLg, TraHintRect(i))
                StrSiz = myG1.MeasureString(TraHintStr(i), font101)
                ' The hint text is placed 4 pixels below the top of its rectangle and centred
                ' horizontally on its measured width.
                myG1.DrawString(TraHintStr(i), font111, Brush1, TraHintRect(i).X + (TraHintRect(i).Width / 2 - StrSiz.Width / 2), (TraHintRect(i).Y + 4))

            Else '見せてない
                'まっくら
                myG1.FillRectangle(Brug, TraHintRect(i))
            End If
        Next
        myG1.DrawImage(Tra33QBMP(2), Tra33QRect(2))
        '9-3
        If Tra93HintSW(1) Then
            myG1.DrawString(Tra33Hstr(1), font101, Brush1, Tra33QRect(2).X + Tra33QRect(2).Width, Tra33QRect(2).Y + 4)
        End If
        myG1.DrawImage(TraA3kaisetuBmp, TraA3kaisetuRect)
        If Tra93HintSW(2) Then
            myG1.DrawString(Tra33Hstr(2), font101, Brush1, TraA3kaisetuRect.X + TraA3kaisetuRect.Width, TraA3kaisetuRect.Y + 4)
        End If
        myG1.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)

        ' The retry button is drawn only when Debug2SW is on.
        If Debug2SW Then 'デバッグ用
            myG1.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        End If
        ' The next button is hidden once ModeSetA3 has set TraA4endSW for the last question of
        ' category 8.
        If TraA4endSW = False Then
            myG1.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        End If
        myG1.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        myG1.DrawImage(TraNaviBMP, TraNaviRect)
        ' Centres the ○ or × image on the control. With a width of 800 and an image 200 wide, X =
        ' 300. MakeTransparent clears the yellow pixels so the frame below shows through.
        If TraQaSW(0) Then '表示してる場合は
            Select Case TraQaBox(0)
                Case "○"
                    MaruBmp.MakeTransparent(Color.Yellow)
                    myG1.DrawImage(MaruBmp, CInt(Me.Width / 2 - MaruBmp.Width / 2), CInt(Me.Height / 2 - MaruBmp.Height / 2), MaruBmp.Width, MaruBmp.Height)
                Case "×"
                    BatuBmp.MakeTransparent(Color.Yellow)
                    myG1.DrawImage(BatuBmp, CInt(Me.Width / 2 - BatuBmp.Width / 2), CInt(Me.Height / 2 - BatuBmp.Height / 2), BatuBmp.Width, BatuBmp.Height)
            End Select
        End If

        'スクロールバックバッファを描画
        g.DrawImage(bmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        'PaintMenuサブルーチンを呼び出す＊＊＊

        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)
        ' The fonts, pens and brushes created per paint are disposed here together with the back
        ' buffer and its Graphics.
        Font11.Dispose()
        sf3.Dispose()
        Pen1.Dispose()
        Brel4.Dispose()
        Brush1.Dispose()
        bmp.Dispose()
        myG1.Dispose()

    End Sub
#Region "モード変数の切り替えA-3"


    ''' <summary>
    ''' Prepares the A-3 screen state. Every value set here is read by imagDspA3 on the next paint.
    ''' </summary>
    Private Sub ModeSetA3()
        TraIndexSet()

        ''========================
        '4-1
        Select Case TraCategoryInt
            Case 1
                TraMenuBmp = My.Resources.A_3_menu1
            Case 2
                TraMenuBmp = My.Resources.A_3_menu2
            Case 3
                TraMenuBmp = My.Resources.A_3_menu3
            Case 4
                TraMenuBmp = My.Resources.A_3_menu4
            Case 5
                TraMenuBmp = My.Resources.A_3_menu5
            Case 6
                TraMenuBmp = My.Resources.A_3_menu6
            Case 7
                TraMenuBmp = My.Resources.A_3_menu7
            Case 8
                TraMenuBmp = My.Resources.A_3_menu8
        End Select

        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26
        '====新規追加
        BakpicBmp = My.Resources._9_3_bak

        'リプレイボタンOn
        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def

        Tra33QBMP(0) = My.Resources.A_3_HitAndWayakuBase
        Tra33QBMP(1) = My.Resources._9_3_hint_def
        Tra33QBMP(2) = My.Resources._9_3_wayaku_def
        TraA3kaisetuBmp = My.Resources.A_3_kaisetu_def


        '9.4
        Tra94seiseki_miniBmp = My.Resources._9_4_toSeiseki2_def

        '9.5
        Tra35NextTryBmp = My.Resources._9_3_next_def
        ' On the first question (Tra33qcnt < 1), the grey version of the retry image is used.
        If Tra33qcnt < 1 Then
            Tra35ReTryBmp = My.Resources._9_3_retren_gry
        Else
            Tra35ReTryBmp = My.Resources._9_3_retren_def
        End If

        'フィルタ
        Tra33qcntBMP = My.Resources._3_3_qcnt
        TraNaviBMP = My.Resources._9_3_enterHint

        'A3-4
        Tra341ReverBMP = My.Resources._3_4_1_PichRever

        '問題イメージ
        MaruBmp = My.Resources.TraQmaru
        BatuBmp = My.Resources.TraQbatu

        Tra33qcntBMP = My.Resources._3_3_qcnt

        '問題数カウント
        TraQcntBaseRect.X = 635 + 0
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        Dim i As Integer
        i = 0
        TraQcntRect(i).X = 635 - 30 + 1
        TraQcntRect(i).Y = 26 + 1 + 5
        TraQcntRect(i).Width = Tra33qcntBMP.Width
        TraQcntRect(i).Height = Tra33qcntBMP.Height

        i = 1
        TraQcntRect(i).X = 635 + 50
        TraQcntRect(i).Y = 26 + 5
        TraQcntRect(i).Width = Tra33qcntBMP.Width
        TraQcntRect(i).Height = Tra33qcntBMP.Height

        i = 2
        TraQcntRect(i).X = 635 + 128
        TraQcntRect(i).Y = 26 + 5
        TraQcntRect(i).Width = Tra33qcntBMP.Width
        TraQcntRect(i).Height = Tra33qcntBMP.Height

        i = 3
        TraQcntRect(i).X = 635 + 85
        TraQcntRect(i).Y = 88
        TraQcntRect(i).Width = Tra33qcntBMP.Width
        TraQcntRect(i).Height = Tra33qcntBMP.Height

        '9-3 問題ボックス
        i = 0
        ' Layout of the question area: the base image at 73, 286, with the other two images
        ' stacked at X = 84.
        Tra33QRect(i).X = 73
        Tra33QRect(i).Y = 286
        Tra33QRect(i).Width = Tra33QBMP(0).Width
        Tra33QRect(i).Height = Tra33QBMP(0).Height

        '9-3 Helpボックス
        i = 1
        Tra33QRect(i).X = 84
        Tra33QRect(i).Y = 290
        Tra33QRect(i).Width = Tra33QBMP(1).Width
        Tra33QRect(i).Height = Tra33QBMP(1).Height

        i = 2
        Tra33QRect(i).X = 84
        Tra33QRect(i).Y = 324
        Tra33QRect(i).Width = Tra33QBMP(2).Width
        Tra33QRect(i).Height = Tra33QBMP(2).Height

        TraA3kaisetuRect.X = 84
        ' The commentary image sits 3 pixels below the bottom of the third question image. For an
        ' image 30 high, Y = 324 + 30 + 3 = 357.
        TraA3kaisetuRect.Y = 324 + Tra33QRect(2).Height + 3
        TraA3kaisetuRect.Width = TraA3kaisetuBmp.Width
        TraA3kaisetuRect.Height = TraA3kaisetuBmp.Height


        'ReplayBoxイメージ
        Tra33ReplayRect.X = 334
        Tra33ReplayRect.Y = 383
        Tra33ReplayRect.Width = Tra33ReplayBMP.Width
        Tra33ReplayRect.Height = Tra33ReplayBMP.Height

        'RertyEndイメージ
        Tra35ReTryRect.X = 642 'リトライボタン
        Tra35ReTryRect.Y = 460
        Tra35ReTryRect.Width = Tra35ReTryBmp.Width
        Tra35ReTryRect.Height = Tra35ReTryBmp.Height
        ' The next button is placed one pixel to the right of a 70-pixel step from the retry
        ' button's X.
        Tra35NextTryRect.X = 642 + 70 + 1 'ネクストボタン
        Tra35NextTryRect.Y = 460
        Tra35NextTryRect.Width = Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Tra35NextTryBmp.Height

        '逆再生ボタン
        Tra341ReverRect.X = 400 - (Tra341ReverBMP.Width / 2)
        Tra341ReverRect.Y = 472 - (Tra341ReverBMP.Height / 2)
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height
        'NavigationImg
        TraNaviRect.X = 30
        TraNaviRect.Y = 431
        TraNaviRect.Width = TraNaviBMP.Width
        TraNaviRect.Height = TraNaviBMP.Height


        '音系の位置
        Tra33MusikuiRect.X = Me.Width / 2
        Tra33MusikuiRect.Y = 138
        Tra33MusikuiRect.Width = Me.Width / 2
        Tra33MusikuiRect.Height = 40


        i = 1
        Tra33HRect(i).Width = Me.Width
        Tra33HRect(i).Height = 40
        Tra33HRect(i).X = 156
        Tra33HRect(i).Y = 290

        i = 2
        Tra33HRect(i).Width = Me.Width
        Tra33HRect(i).Height = 40 * 2
        Tra33HRect(i).X = 156
        Tra33HRect(i).Y = 324

        '正解不正解判定 カウント制御
        TraSeikaiInt = 0
        TraMatigaiInt = 0
        For i = 0 To Tra33syutudaiMax - 1
            If TraSeiHiBox(i) = "○" Then
                TraSeikaiInt = TraSeikaiInt + 1
            End If
            If TraSeiHiBox(i) = "×" Then
                TraMatigaiInt = TraMatigaiInt + 1
            End If
        Next

        'タッチ対応
        TraiKeyPos = 0

        TraTrackValue = 0

        TraPichcont()

        ' The end flag is cleared on every call. It is set only in category 8 on the last
        ' question; for example, with Tra33syutudaiMax = 10 it is set when Tra33qcnt = 9.
        TraA4endSW = False
        If TraCategoryInt = 8 Then
            If Tra33qcnt = Tra33syutudaiMax - 1 Then
                Tra33qcnt = Tra33syutudaiMax - 1
                TraA4endSW = True
            End If
        End If

        ' Invalidate only queues a repaint, so TypeingGameSetA3 and StopSound below run before
        ' imagDspA3 draws the new state.
        Me.Invalidate()
        '初期位置にシークする
        TypeingGameSetA3()

        StopSound(SoundBuffer.Bgm1)

    End Sub

#End Region
#End Region
#End Region
End Class

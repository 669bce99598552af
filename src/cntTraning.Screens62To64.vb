' Prepares and paints two training screens on this control: a quiz screen with two or three answer
' buttons and a results screen. ModeSet62 reads the learner record from gUserDB to get the high
' score and current level, places the counter, start button, level meter and ranking button,
' repaints and starts looping background music. ModeSet63 loads the quiz images and lays out the
' answer buttons according to the question's type code and choice count, fills the timer bar,
' clears the answer marks, repaints and stops the music. imagDsp63 and imagDsp64 are paint
' routines that compose everything on an off-screen bitmap, copy it to the control in one call and
' then let scrContentsBase draw its side menu. imagDsp63 reads the rectangles and bitmaps that
' ModeSet63 fills, so ModeSet63 has to run before the quiz screen is painted.
Option Strict Off
Option Explicit On

Imports jalremex.userDB

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


    '6.3

    '6_2

    '6_1
    '3_2
    '3_1
    '4?   データベース用変数

    '3.2.2

    '3.3
    '3.3.1

    '3_5

    '5.1

    '5.2

    '6_1

    '6_3



    Private Sub imagDsp63(ByVal e As System.Windows.Forms.PaintEventArgs)

        '選択肢を二値化して表示処理
        Dim myimage As Bitmap
        Dim gr As Graphics '表示用
        Dim ds As Graphics '描画用（裏処理）
        Dim myFont As Font, myFont2 As Font

        Dim myFont62 As Font
        Dim myFont3 As Font
        Dim myFont5 As Font
        Dim myFont35 As Font
        Dim myBrush As SolidBrush
        Dim myBrush2 As SolidBrush
        Dim myBrush3 As SolidBrush
        Dim myBrush4 As SolidBrush
        Dim myBrush5 As SolidBrush
        Dim myBrush6 As SolidBrush
        Dim myBrush7 As SolidBrush
        Dim myBrush8 As SolidBrush
        Dim myPen As System.Drawing.Pen
        Dim i As Integer

        '文字描画に関する設定！？
        gr = e.Graphics

        'フォントを生成する
        myFont = New System.Drawing.Font("Times New Roman", _
                PointToPixel(44) _
                , FontStyle.Bold, _
                System.Drawing.GraphicsUnit.Pixel)

        myFont2 = New System.Drawing.Font("Times New Roman", _
                PointToPixel(40) _
                , FontStyle.Bold, _
                System.Drawing.GraphicsUnit.Pixel)

        myFont3 = New System.Drawing.Font("MS Pゴシック", _
            PointToPixel(9) _
            , FontStyle.Bold, _
            System.Drawing.GraphicsUnit.Pixel)

        myFont62 = New System.Drawing.Font("Times New Roman", _
                PointToPixel(20) _
                , FontStyle.Bold, _
                System.Drawing.GraphicsUnit.Pixel)

        myFont5 = New System.Drawing.Font("MS Pゴシック", _
                    PointToPixel(12) _
                    , FontStyle.Bold, _
                    System.Drawing.GraphicsUnit.Pixel)
        myFont35 = New System.Drawing.Font("Lucida Sans Unicode", _
                    PointToPixel(12) _
                    , FontStyle.Bold, _
                    System.Drawing.GraphicsUnit.Pixel)

        'ペンを生成する
        myPen = New System.Drawing.Pen(System.Drawing.Color.Black)

        'ブラシを生成する
        myBrush = New SolidBrush(Color.White)
        ' Dark grey is the normal text colour for scores, labels and choice text; white, light
        ' grey and the other brushes are created here for this paint call only.
        myBrush2 = New SolidBrush(Color.FromArgb(64, 64, 64))
        myBrush3 = New SolidBrush(Color.LightGray)
        myBrush4 = New SolidBrush(Color.LightGreen)
        myBrush5 = New SolidBrush(Color.Pink)
        myBrush6 = New SolidBrush(Color.Cyan)
        myBrush7 = New SolidBrush(Color.Orange)
        myBrush8 = New SolidBrush(Color.Red)

        '裏画面設定
        myimage = New Bitmap(Width, Height)
        ' All drawing goes to ds, backed by myimage at the control's full size, so the screen only
        ' receives a finished frame in the single copy near the end of this method.
        ds = Graphics.FromImage(myimage)

        '背景
        ds.DrawImage(BakpicBmp, 0, 0, Width, Height)


        ' sf centres text on the X passed to DrawString, and sf2 right-aligns it so that X becomes
        ' the text's right edge; the score below is therefore right-aligned on TraQcntRect(0).X.
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        Dim sf2 As New StringFormat()
        sf2.Alignment = StringAlignment.Far


        ' Anti-aliasing is set on the off-screen surface only; the hint on gr is set later and
        ' affects only what PaintMenu draws.
        ds.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        '文字表示

        ds.DrawImage(Tra51LvMeterBMP, Tra51LvMeterRect)

        '最高記録（右上）
        ds.DrawString(TraHiscoerInt, myFont5, myBrush2, TraQcntRect(0).X, TraQcntRect(0).Y, sf2)
        ds.DrawString(Tra33QLBLstr, myFont5, myBrush2, 32, 90)

        '選択肢の設置（1×、2×、3×）
        Dim rengthSize As Integer
        ' Type code 2 is the sentence-with-blank question: Tra33Musikuistr is split at its
        ' parentheses, and the bracketed part is covered by a light grey box instead of being
        ' drawn.
        If TraDB2str(Tra33qcnt, 13, 3) = 2 Then
            Dim kakko(2) As String
            Dim k, kakkoS1, kakkoF1 As Integer
            Dim kanji As String
            ' Each "(" or ")" found overwrites the saved position, so kakkoS1 and kakkoF1 end up
            ' at the last of each; the split below assumes the string holds a "(" that comes
            ' before a ")".
            For k = 1 To Len(Tra33Musikuistr)
                kanji = Mid(Tra33Musikuistr, k, 1)
                Select Case kanji
                    Case "("
                        kakkoS1 = k
                    Case ")"
                        kakkoF1 = k
                End Select
            Next

            ' Mid is 1-based here; for "ab(cd)ef" the positions are 3 and 6, giving "ab", then
            ' Mid(s,4,2)="cd", then Mid(s,7,2)="ef".
            kakko(0) = Mid(Tra33Musikuistr, 1, kakkoS1 - 1)
            kakko(1) = Mid(Tra33Musikuistr, kakkoS1 + 1, kakkoF1 - kakkoS1 - 1)
            kakko(2) = Mid(Tra33Musikuistr, kakkoF1 + 1, Len(Tra33Musikuistr) - kakkoF1)
            Dim sw0, sw1, sw2 As SizeF
            Dim textX As Integer
            sw0 = New SizeF
            sw1 = New SizeF
            sw2 = New SizeF
            sw0 = ds.MeasureString(kakko(0), myFont62)
            sw1 = ds.MeasureString(kakko(1), myFont62)
            sw2 = ds.MeasureString(kakko(2), myFont62)
            ' Centres the total measured width on Tra33MusikuiRect.X, which ModeSet63 sets to half
            ' the control width; because Option Strict is Off, the Single result is rounded into
            ' the Integer.
            textX = Tra33MusikuiRect.X - (sw0.Width + sw1.Width + sw2.Width) / 2
            rengthSize = sw0.Width + sw1.Width + sw2.Width

            ' A sentence as wide as the control minus a 64 px margin is squeezed to 80% width; for
            ' Width 800 and a total of 760, textX = 400 - 304 = 96, so the squeezed text spans 96
            ' to 704.
            If rengthSize >= Width - 64 Then
                textX = Width / 2 - (rengthSize * 0.8 / 2)

                ' The translation comes before the scale, so the offsets sw0.Width and sw1.Width
                ' below are in unscaled units and shrink along with the glyphs.
                ds.TranslateTransform(textX, Tra33MusikuiRect.Y)
                ds.ScaleTransform(0.8, 1)

                ds.DrawString(kakko(0), myFont62, myBrush2, 0, 0)
                ds.FillRectangle(myBrush3, 0 + sw0.Width, 0, sw1.Width, sw1.Height)
                ds.DrawString(kakko(2), myFont62, myBrush2, 0 + sw0.Width + sw1.Width, 0)
                ' Resets the transform so the choices and images drawn afterwards are not
                ' squeezed.
                ds.ResetTransform()

            Else
                ds.DrawString(kakko(0), myFont62, myBrush2, textX, Tra33MusikuiRect.Y)
                ' The grey box takes the measured size of the bracketed text, which leaves a blank
                ' exactly as wide as the hidden word.
                ds.FillRectangle(myBrush3, textX + sw0.Width, Tra33MusikuiRect.Y, sw1.Width, sw1.Height)
                ds.DrawString(kakko(2), myFont62, myBrush2, textX + sw0.Width + sw1.Width, Tra33MusikuiRect.Y)
            End If
        End If
        Dim strsize As Integer
        Dim sizem, size As SizeF
        sizem = New SizeF
        size = New SizeF
        ' Draws each choice button and centres its text on the button: X is the button's centre
        ' (with sf), and Y is the centre minus half the measured height of the unscaled text.
        For i = 0 To Tra33qTaku - 1
            ' Measuring with the unscaled font is enough here because only Height is used, and the
            ' horizontal scaling below does not change height.
            sizem = ds.MeasureString(Tra33Qstr(i), myFont)
            ds.DrawImage(Tra33QBMP(i), Tra33QRect(i))
            ' With Debug3SW on, the choice whose TraQaBox entry is "○" is drawn in blue, showing
            ' the correct answer; all other text is dark grey.
            If Debug3SW Then
                If TraQaBox(i) = "○" Then

                    strsize = Len(Tra33Qstr(i))
                    ' Select Case takes the first match, so lengths 6, 7 and 8 are squeezed to
                    ' 80%, the Is >= 8 branch catches only 9 or more (squeezed to 70%), and
                    ' shorter text is drawn unscaled.
                    Select Case strsize
                        Case 6 To 8
                            ' Translating to the button's centre point before scaling keeps the
                            ' centred text centred; it is then drawn at the local origin 0,0.
                            ds.TranslateTransform(Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2)
                            ds.ScaleTransform(0.8, 1)
                            ds.DrawString(Tra33Qstr(i), myFont, System.Drawing.Brushes.Blue, 0, 0, sf)
                            ds.ResetTransform()
                        Case Is >= 8
                            ds.TranslateTransform(Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2)
                            ds.ScaleTransform(0.7, 1)
                            ds.DrawString(Tra33Qstr(i), myFont, System.Drawing.Brushes.Blue, 0, 0, sf)
                            ds.ResetTransform()
                        Case Else
                            ds.DrawString(Tra33Qstr(i), myFont, System.Drawing.Brushes.Blue, Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2, sf)
                    End Select

                Else

                    strsize = Len(Tra33Qstr(i))
                    Select Case strsize
                        Case 6 To 8
                            ds.TranslateTransform(Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2)
                            ds.ScaleTransform(0.8, 1)
                            ds.DrawString(Tra33Qstr(i), myFont, myBrush2, 0, 0, sf)
                            ds.ResetTransform()
                        Case Is >= 8
                            ds.TranslateTransform(Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2)
                            ds.ScaleTransform(0.7, 1)
                            ds.DrawString(Tra33Qstr(i), myFont, myBrush2, 0, 0, sf)

                            ds.ResetTransform()
                        Case Else
                            ds.DrawString(Tra33Qstr(i), myFont, myBrush2, Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2, sf)
                    End Select

                End If
            Else
                strsize = Len(Tra33Qstr(i))
                Select Case strsize
                    Case 6 To 8
                        ds.TranslateTransform(Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2)
                        ds.ScaleTransform(0.8, 1)
                        ds.DrawString(Tra33Qstr(i), myFont, myBrush2, 0, 0, sf)
                        ds.ResetTransform()
                    Case Is >= 8
                        ds.TranslateTransform(Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2)
                        ds.ScaleTransform(0.7, 1)
                        ds.DrawString(Tra33Qstr(i), myFont, myBrush2, 0, 0, sf)
                        ds.ResetTransform()
                    Case Else
                        ds.DrawString(Tra33Qstr(i), myFont, myBrush2, Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - sizem.Height / 2, sf)
                End Select
            End If
        Next i


        '＝リプレイボタン
        ds.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)

        '＝制限時間表示
        ds.DrawImage(Tra33RimitTimeBMP(0), Tra33RimitTimeRect)
        ' The filled timer image is drawn over the empty one, stretched to TraRimtTimeInt pixels
        ' wide; ModeSet63 sets that to the full rectangle width, so the bar starts full, and 0
        ' shows it empty.
        ds.DrawImage(Tra33RimitTimeBMP(1), Tra33RimitTimeRect.X, Tra33RimitTimeRect.Y, TraRimtTimeInt, Tra33RimitTimeRect.Height)


        ' For each choice already answered (TraQaSW true), a circle or a cross image is centred on
        ' its button according to TraQaBox; any other mark value draws nothing.
        For i = 0 To Tra33qTaku - 1
            If TraQaSW(i) Then
                Select Case TraQaBox(i)
                    Case "○"
                        ' MakeTransparent turns yellow pixels of the shared bitmap transparent; it
                        ' runs on every paint, and it changes MaruBmp itself rather than a copy.
                        MaruBmp.MakeTransparent(System.Drawing.Color.Yellow)
                        ' Centring: button X plus half the button width minus half the image
                        ' width, rounded by CInt; a 180 px button at X 200 with an 80 px image
                        ' gives 250.
                        ds.DrawImage(MaruBmp, CInt(Tra33QRect(i).X + ((Tra33QRect(i).Width / 2) - (MaruBmp.Width / 2))), CInt(Tra33QRect(i).Y + ((Tra33QRect(i).Height / 2) - (MaruBmp.Height / 2))), MaruBmp.Width, MaruBmp.Height)
                    Case "×"
                        BatuBmp.MakeTransparent(System.Drawing.Color.Yellow)
                        ds.DrawImage(BatuBmp, CInt(Tra33QRect(i).X + ((Tra33QRect(i).Width / 2) - (BatuBmp.Width / 2))), CInt(Tra33QRect(i).Y + ((Tra33QRect(i).Height / 2) - (BatuBmp.Height / 2))), BatuBmp.Width, BatuBmp.Height)
                End Select

            End If
        Next i


        '表示処理（裏画面の出力）
        gr.DrawImage(myimage, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        ' Set after the frame copy, so it only affects the side-menu text drawn by PaintMenu.
        gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        '基本シーンの横つきのコンテンツ表示
        scrContentsBase.PaintMenu(e, TraIndexStr)

        ' Every font, brush, pen, string format, bitmap and Graphics created in this call is
        ' disposed here, because they are rebuilt on every paint; any new GDI object added above
        ' needs the same.
        myFont62.Dispose()
        myFont.Dispose()
        myFont2.Dispose()
        myFont3.Dispose()
        myFont5.Dispose()
        myFont35.Dispose()
        myBrush3.Dispose()
        myBrush4.Dispose()
        myBrush5.Dispose()
        myBrush6.Dispose()
        myBrush7.Dispose()
        myBrush8.Dispose()
        sf2.Dispose()
        sf.Dispose()
        myPen.Dispose()
        myBrush.Dispose()
        myBrush2.Dispose()
        myimage.Dispose()
        ds.Dispose()

    End Sub
    ''' <summary>
    ''' Paints the results screen with the same off-screen pattern: background, Tra63QcntInt
    ''' right-aligned at the counter position, the level meter and four result images at their
    ''' rectangles, then the frame copy and the side menu.
    ''' </summary>
    Private Sub imagDsp64(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim myimage As Bitmap
        Dim gr, ds As Graphics
        Dim myBrush2 As SolidBrush
        Dim myFont As Font
        Dim myFont3 As Font


        myFont = New System.Drawing.Font("MS Pゴシック", _
            PointToPixel(30) _
            , FontStyle.Bold, _
            System.Drawing.GraphicsUnit.Pixel)
        myFont3 = New System.Drawing.Font("MS Pゴシック", _
    PointToPixel(9) _
    , FontStyle.Bold, _
    System.Drawing.GraphicsUnit.Pixel)

        gr = e.Graphics
        myBrush2 = New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        myimage = New Bitmap(Width, Height)
        ds = Graphics.FromImage(myimage)
        ds.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        Dim sf2 As New StringFormat()
        sf2.Alignment = StringAlignment.Far


        ds.DrawImage(BakpicBmp, 0, 0, Width, Height)
        '最高記録（右上）
        ds.DrawString(Tra63QcntInt, myFont, myBrush2, TraQcntRect(0).X, TraQcntRect(0).Y, sf2)

        '評価
        ds.DrawImage(Tra51LvMeterBMP, Tra51LvMeterRect)
        ds.DrawImage(Tra35hyokaBmp, Tra35hyokaRect)
        ds.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        ds.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        ds.DrawImage(Tra35toKisomenuBmp, Tra35toKisomenuRect)

        '表示処理（裏画面の出力）
        gr.DrawImage(myimage, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        '基本シーンの横つきのコンテンツ表示
        scrContentsBase.PaintMenu(e, TraIndexStr)


        myimage.Dispose()
        ds.Dispose()
        myFont.Dispose()
        myFont3.Dispose()
        myBrush2.Dispose()
        sf.Dispose()
        sf2.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up the screen before the quiz: it calls TraIndexSet, reads the learner record and fills
    ''' the fields that hold the high score, level and button positions, then requests a repaint and
    ''' starts the BGM.
    ''' </summary>
    Private Sub ModeSet62()
        TraIndexSet()
        BakpicBmp = My.Resources._6_2_bak

        Dim LearnArry As New structLearn
        ' GetLearn's result replaces the structure created on the line above; from it, highScore
        ' and reserved1 (the current level) are used.
        LearnArry = gUserDB.GetLearn()

        TraHiscoerInt = LearnArry.highScore
        ' Reset to 0 each time this screen is set up; imagDsp64 shows this value in the top-right
        ' counter.
        Tra63QcntInt = 0 '旧最高記録
        'ボタン画像設定
        Tra33qcntBMP = My.Resources._3_3_qcnt

        'ボタン1つめ　右上隅
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height
        'ボタン初期位置
        'problem数ー1単位　ボタン1つめ　右上隅
        TraQcntRect(0).X = 756
        TraQcntRect(0).Y = 30
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height


        'テストスタートボタン
        Tra322StartBMP = My.Resources._3_2_2_start_def
        Tra322StartRect.X = 270
        Tra322StartRect.Y = 238
        Tra322StartRect.Width = Tra322StartBMP.Width
        Tra322StartRect.Height = Tra322StartBMP.Height

        '現在のレベル
        Tra61NowLvInt = LearnArry.reserved1
        ' Levels 1 to 5 pick the matching meter image; 0, negative or out-of-range values all fall
        ' back to the level-0 image.
        Select Case Tra61NowLvInt
            Case 1
                Tra51LvMeterBMP = My.Resources._6_2_nowLv1
            Case 2
                Tra51LvMeterBMP = My.Resources._6_2_nowLv2
            Case 3
                Tra51LvMeterBMP = My.Resources._6_2_nowLv3
            Case 4
                Tra51LvMeterBMP = My.Resources._6_2_nowLv4
            Case 5
                Tra51LvMeterBMP = My.Resources._6_2_nowLv5
            Case Else
                Tra51LvMeterBMP = My.Resources._6_2_nowLv0
        End Select
        Tra51LvMeterRect.Width = Tra51LvMeterBMP.Width
        Tra51LvMeterRect.Height = Tra51LvMeterBMP.Height
        ' Right-aligns the meter 32 px from the control's right edge; a 200 px meter on an 800 px
        ' control gets X = 568.
        Tra51LvMeterRect.X = Me.Width - Tra51LvMeterRect.Width - 32
        Tra51LvMeterRect.Y = 85

        'ランキングボタン
        Tra52webRnkingBmp = My.Resources._5_2_webRanking_def
        Tra52webRnkingRect.X = 636
        Tra52webRnkingRect.Y = 466
        Tra52webRnkingRect.Width = Tra52webRnkingBmp.Width
        Tra52webRnkingRect.Height = Tra52webRnkingBmp.Height



        ' Invalidate only queues a repaint, so the layout set above is drawn by the next paint
        ' call.
        Invalidate()

        '*******BGM**********
        PlaySound(BGMWavFolderStr + "6bangai.wav", SoundBuffer.Bgm1, True, -1) 'ステージ
        '******************
    End Sub
    ''' <summary>
    ''' Sets up one quiz question: it loads the button, timer and mark images, lays out the choices
    ''' for the question's type and choice count, then fills the timer, clears the marks, requests a
    ''' repaint and stops the BGM.
    ''' </summary>
    Private Sub ModeSet63()

        TraIndexSet()
        ' Zeroed first, then set to the timer's full width once the timer rectangle is known
        ' further down.
        TraRimtTimeInt = 0
        BakpicBmp = My.Resources._6_3_bak
        '＝リプレイボタン
        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def
        '＝制限時間表示
        Tra33RimitTimeBMP(0) = My.Resources._3_3_1_RimitTimerE

        Tra33RimitTimeBMP(1) = My.Resources._3_3_1_RimitTimerF
        'ボタン設定
        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def
        Tra33qcntBMP = My.Resources._3_3_qcnt

        'まる番号の設定
        Select Case TraMaruNoInt
            Case 1
                TramenuMaruNoBMP = My.Resources._3_2_maruNo1
            Case 2
                TramenuMaruNoBMP = My.Resources._3_2_maruNo2
            Case 3
                TramenuMaruNoBMP = My.Resources._3_2_maruNo3
            Case Else
                TramenuMaruNoBMP = My.Resources._3_2_maruNo1
        End Select


        MaruBmp = My.Resources.TraQmaru

        BatuBmp = My.Resources.TraQbatu

        'ボタン画像設定
        Tra33qcntBMP = My.Resources._3_3_qcnt

        'ボタン1つめ　左上から2つめ
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height
        'ボタン初期位置
        'problem数ー1単位　ボタン1つめ　左上から3つめ
        TraQcntRect(0).X = 756
        TraQcntRect(0).Y = 30
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height


        'タクによって異なる
        Select Case TraDB2str(Tra33qcnt, 13, 3)
            Case 1
                '判定用１（二項）
                '音声問題
                '選択肢(1×,2×)
                Select Case Tra33qTaku
                    ' Two choices sit at X 200 and 415, three at 113, 312 and 511, all at Y 195
                    ' and sized from their bitmaps; each Tra33HRect is a full-width strip just
                    ' below its button.
                    Case 2
                        '２択
                        '問題左上
                        Tra33QRect(0).X = 200
                        Tra33QRect(0).Y = 195
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        '左上文字設置HDやはりアンド君
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40
                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        '問題右上
                        Tra33QRect(1).X = 415
                        Tra33QRect(1).Y = 195
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        '左上文字設置
                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40
                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                    Case 3
                        '３択
                        '問題１左上
                        Tra33QRect(0).X = 113
                        Tra33QRect(0).Y = 195
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        '上段左一文字設置
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40
                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        '問題２中上
                        Tra33QRect(1).X = 312
                        Tra33QRect(1).Y = 195
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        '上段左アンド
                        Tra33HRect(1).Width = Me.Width
                        ' In the audio layout, the second and third strips are 80 px tall, while
                        ' the sentence layout uses 40 px for every strip.
                        Tra33HRect(1).Height = 80
                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                        '問題３右上
                        Tra33QRect(2).X = 511
                        Tra33QRect(2).Y = 195
                        Tra33QRect(2).Width = Tra33QBMP(2).Width
                        Tra33QRect(2).Height = Tra33QBMP(2).Height
                        Tra33HRect(2).Width = Me.Width
                        Tra33HRect(2).Height = 80
                        Tra33HRect(2).X = Tra33QRect(2).X
                        Tra33HRect(2).Y = Tra33QRect(2).Y + Tra33QRect(2).Height
                End Select

            Case 2
                'ビジュアル使用問題
                'setting
                Tra33MusikuiRect.X = Me.Width / 2
                Tra33MusikuiRect.Y = 138
                Tra33MusikuiRect.Width = Me.Width / 2
                Tra33MusikuiRect.Height = 40

                '選択肢(1×,2×)
                Select Case Tra33qTaku
                    Case 2
                        '２択
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                        '問題左上
                        Tra33QRect(0).X = 200
                        Tra33QRect(0).Y = 195
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        '問題右上
                        Tra33QRect(1).X = 415
                        Tra33QRect(1).Y = 195
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        '左上文字設置HDやはりアンド君
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40
                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        '左上文字設置
                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40
                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                    Case 3
                        '３択
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def
                        '問題１左上
                        Tra33QRect(0).X = 113
                        Tra33QRect(0).Y = 195
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        '上段左一文字設置
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40
                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        '問題２中上
                        Tra33QRect(1).X = 312
                        Tra33QRect(1).Y = 195
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        '上段左アンド
                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40
                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                        '問題３右上
                        Tra33QRect(2).X = 511
                        Tra33QRect(2).Y = 195
                        Tra33QRect(2).Width = Tra33QBMP(2).Width
                        Tra33QRect(2).Height = Tra33QBMP(2).Height
                        '上段左アンド
                        Tra33HRect(2).Width = Me.Width
                        Tra33HRect(2).Height = 40
                        Tra33HRect(2).X = Tra33QRect(2).X
                        Tra33HRect(2).Y = Tra33QRect(2).Y + Tra33QRect(2).Height
                End Select


        End Select


        Tra33ReplayRect.X = 332
        Tra33ReplayRect.Y = 395
        Tra33ReplayRect.Width = Tra33ReplayBMP.Width
        Tra33ReplayRect.Height = Tra33ReplayBMP.Height

        '＝制限時間
        Tra33RimitTimeRect.X = 304
        Tra33RimitTimeRect.Y = 474
        Tra33RimitTimeRect.Width = Tra33RimitTimeBMP(1).Width
        Tra33RimitTimeRect.Height = Tra33RimitTimeBMP(1).Height

        ' Starts the timer bar full: imagDsp63 stretches the filled image to this width, so it
        ' must equal the rectangle width at the start of each question.
        TraRimtTimeInt = Tra33RimitTimeRect.Width


        ' Uses the level read by ModeSet62 and not re-read here, so ModeSet62 has to have run
        ' first for the meter to show the learner's level.
        Select Case Tra61NowLvInt
            Case 1
                Tra51LvMeterBMP = My.Resources._6_2_nowLv1
            Case 2
                Tra51LvMeterBMP = My.Resources._6_2_nowLv2
            Case 3
                Tra51LvMeterBMP = My.Resources._6_2_nowLv3
            Case 4
                Tra51LvMeterBMP = My.Resources._6_2_nowLv4
            Case 5
                Tra51LvMeterBMP = My.Resources._6_2_nowLv5
            Case Else
                Tra51LvMeterBMP = My.Resources._6_2_nowLv0
        End Select
        Tra51LvMeterRect.Width = Tra51LvMeterBMP.Width
        Tra51LvMeterRect.Height = Tra51LvMeterBMP.Height
        ' Places the meter so its right edge is at 635, next to the counter base, which starts at
        ' X 635.
        Tra51LvMeterRect.X = 635 - Tra51LvMeterRect.Width
        Tra51LvMeterRect.Y = 25

        Dim i As Integer
        ' Clears all three answer flags, the most this screen lays out, so that no circle or cross
        ' from the previous question is drawn.
        For i = 0 To 2
            TraQaSW(i) = False
        Next
        TraTrackValue = 0
        TraPichcont()

        Invalidate()

        '*******BGM**********
        StopSound(SoundBuffer.Bgm1)
        '*******************
    End Sub

End Class

' Hit-tests pointer presses and paints several training screens of the user control. Each paint
' routine builds the whole frame in an off-screen bitmap the size of the control: the background
' image BakpicBmp first, then the images and text for that screen. It then copies the bitmap onto
' the paint event's Graphics in one call, and scrContentsBase.PaintMenu draws over it with
' TraIndexStr. The mouse-down routine reads the shared fields pos and TraMode and only raises
' state flags; on the video screen it also pauses playback and stops Timer1.
Option Strict Off
Option Explicit On

Imports System.Drawing.Imaging
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Chooses the controls to test by the string in TraMode. Each test is an inclusive bounds
    ''' check on pos, so a press exactly on the right or bottom edge still counts. For example, with
    ''' X=100 and Width=50, pos.X of 150 hits and 151 misses. A flag is only raised while it is
    ''' still False, and no branch here ever lowers one.
    ''' </summary>
    Private Sub inSwichTra30_MouseDown()
        Select Case TraMode
            Case "341"
                If TraReverOn = False Then
                    If pos.Y >= Tra341ReverRect.Y AndAlso pos.Y <= Tra341ReverRect.Y + Tra341ReverRect.Height Then
                        If pos.X >= Tra341ReverRect.X AndAlso pos.X <= Tra341ReverRect.X + Tra341ReverRect.Width Then
                            TraReverOn = True
                            ' Exit Select leaves the case at once, but nothing else in case "341"
                            ' follows, so the result is the same as falling through.
                            Exit Select
                        End If
                    End If
                End If
            Case "342"
                ' The plog-button test and the volume test below are independent. If the two
                ' rectangles overlap, one press can raise both flags.
                If Tra342PlogON = False Then
                    If pos.Y >= TraVideoPlogBtnRect.Y AndAlso pos.Y <= TraVideoPlogBtnRect.Y + TraVideoPlogBtnRect.Height Then
                        If pos.X >= TraVideoPlogBtnRect.X AndAlso pos.X <= TraVideoPlogBtnRect.X + TraVideoPlogBtnRect.Width Then
                            Tra342PlogON = True
                            ' Grabbing the plog button pauses the player, clears Tra342PlaySW and
                            ' disables Timer1 in the same step, so all three change together.
                            AxWindowsMediaPlayer1.Ctlcontrols.pause() : Tra342PlaySW = False : Timer1.Enabled = False
                        End If
                    End If
                End If

                If Tra342VolmON = False Then
                    If pos.Y >= TraVideoVolmRect.Y AndAlso pos.Y <= TraVideoVolmRect.Y + TraVideoVolmRect.Height Then
                        ' The volume hit area reaches 20 pixels past the rectangle's right edge.
                        ' With X=300 and Width=100, any pos.X from 300 to 420 is accepted.
                        If pos.X >= TraVideoVolmRect.X AndAlso pos.X <= TraVideoVolmRect.X + TraVideoVolmRect.Width + 20 Then
                            Tra342VolmON = True
                        End If
                    End If
                End If

            Case "35"
                ' Mode "35" uses the same reverse rectangle as mode "341". It also checks the
                ' scroll bar, and there is no Exit Select, so one press inside both rectangles
                ' raises both TraReverOn and TraSclBarOn.
                If TraReverOn = False Then
                    If pos.Y >= Tra341ReverRect.Y AndAlso pos.Y <= Tra341ReverRect.Y + Tra341ReverRect.Height Then
                        If pos.X >= Tra341ReverRect.X AndAlso pos.X <= Tra341ReverRect.X + Tra341ReverRect.Width Then
                            TraReverOn = True
                        End If
                    End If
                End If
                If TraSclBarOn = False Then
                    If pos.Y >= TraSclBarRect.Y AndAlso pos.Y <= TraSclBarRect.Y + TraSclBarRect.Height Then
                        If pos.X >= TraSclBarRect.X AndAlso pos.X <= TraSclBarRect.X + TraSclBarRect.Width Then

                            TraSclBarOn = True
                        End If
                    End If
                End If

        End Select

    End Sub


    ''' <summary>
    ''' Paints the main menu: four menu tiles, completion marks for the first three tiles, and the
    ''' value of TraHiscoerInt right-aligned.
    ''' </summary>
    Private Sub imagDsp21(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim offg As Graphics
        ' PointToPixel supplies each size, and GraphicsUnit.Pixel makes the font read that size as
        ' pixels, not points.
        Dim Font13 As New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Font10 As New Font("MS Pゴシック", PointToPixel(11), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Font9 As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim Pen As New Pen(Color.Black)
        Dim CreamBrs As New SolidBrush(Color.White)
        Dim blackBrs As New SolidBrush(Color.Black)
        Dim GrayBrs As New SolidBrush(Color.LightGray)
        'サイズ＝「20」を作成
        Dim sf As New StringFormat() 'ターゲット名
        ' The background is stretched to the control's current Width and Height, whatever size
        ' BakpicBmp has.
        Dim bmp As Bitmap, img As Image = BakpicBmp
        bmp = New Bitmap(Width, Height)
        offg = Graphics.FromImage(bmp)
        offg.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        offg.DrawImage(img, 0, 0, Width, Height)
        ' With Far alignment, the X passed to DrawString is the right edge of the text, so the
        ' count ends at TraHiscoerRect.X; the Y is nudged down by 2 pixels.
        sf.Alignment = StringAlignment.Far
        '背景ミニメイン画像?
        offg.DrawImage(TraMenuBmp, TraMenuRect)

        'キャラ選択１の１のタイトル＆名前
        For i As Integer = 0 To 3
            offg.DrawImage(Tra21menuBmp(i), Tra21menuRect(i))
        Next

        '完了チェック

        If TraMainCompleteSW_BOX(0) = True Then
            ' The bitmap already held in TraMainCompMarkBMP is disposed before the field takes a
            ' new resource bitmap. MakeTransparent(Color.Yellow) turns yellow pixels clear so the
            ' mark lies over the tile image.
            If TraMainCompMarkBMP IsNot Nothing Then TraMainCompMarkBMP.Dispose()
            TraMainCompMarkBMP = My.Resources._2_1_Compret_Maek
            TraMainCompMarkBMP.MakeTransparent(Color.Yellow)
            offg.DrawImage(TraMainCompMarkBMP, Tra21menuRect(0))
        End If
        If TraMainCompleteSW_BOX(1) = True Then
            If TraMainCompMarkBMP IsNot Nothing Then TraMainCompMarkBMP.Dispose()
            TraMainCompMarkBMP = My.Resources._2_1_Compret_Maek
            TraMainCompMarkBMP.MakeTransparent(Color.Yellow)
            offg.DrawImage(TraMainCompMarkBMP, Tra21menuRect(1))
        End If
        If TraMainCompleteSW_BOX(2) = True Then
            If TraMainCompMarkBMP IsNot Nothing Then TraMainCompMarkBMP.Dispose()
            ' The third tile gets the green variant of the mark; the first two use the plain one.
            TraMainCompMarkBMP = My.Resources._2_1_Compret_Maek_Green
            TraMainCompMarkBMP.MakeTransparent(Color.Yellow)
            offg.DrawImage(TraMainCompMarkBMP, Tra21menuRect(2))
        End If


        '人数
        offg.DrawString(TraHiscoerInt, Font10, blackBrs, TraHiscoerRect.X, TraHiscoerRect.Y + 2, sf)

        ' Copies the region of bmp given by ClientRectangle to the top-left of the screen, so the
        ' visible frame changes in a single draw call.
        e.Graphics.DrawImage(bmp, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' PaintMenu draws straight onto e.Graphics after the copy, so its output sits above the
        ' composed frame.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        Font13.Dispose()
        Font10.Dispose()
        Font9.Dispose()
        sf.Dispose()
        Pen.Dispose()
        CreamBrs.Dispose()
        blackBrs.Dispose()
        GrayBrs.Dispose()

        bmp.Dispose()
        offg.Dispose()


    End Sub
    ''' <summary>
    ''' Paints the subcategory screen. When TraCategoryInt is 5, only sub slots 1 and 4 are drawn,
    ''' under a "説明" label. For any other value, eight target icons and six sub slots are drawn.
    ''' Both cases then draw the menu, six list images, five sakura marks, the description text and
    ''' the navigator image.
    ''' </summary>
    Private Sub imagDsp31(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim offg As Graphics
        Dim FontA As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim Font10 As New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim Font13 As New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim Pen As New Pen(Color.Black)
        Dim CreamBrs As New SolidBrush(Color.White)
        Dim GrayBrs As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim GrayBrs2 As New SolidBrush(Color.LightGray)
        Dim MidGBrs As New SolidBrush(Color.LightGreen)
        'サイズ＝「20」を作成
        Dim sf As New StringFormat() 'ターゲット名
        Dim sf2 As New StringFormat()

        Dim bmp As Bitmap, img As Image = BakpicBmp
        bmp = New Bitmap(Width, Height)
        offg = Graphics.FromImage(bmp)
        offg.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        offg.DrawImage(img, 0, 0, Width, Height)
        sf.Alignment = StringAlignment.Center
        sf2.Alignment = StringAlignment.Far
        'サブメニュー種類
        '説明String
        Select Case TraCategoryInt
            Case 5
                offg.DrawString("説明", Font10, GrayBrs, 360, 87)
                ' Tra31subBMP is indexed one below Tra31subRect: image 0 goes in rect 1 and image
                ' 3 in rect 4. The loop in the other branch follows the same offset.
                offg.DrawImage(Tra31subBMP(0), Tra31subRect(1))
                ' The red double-circle marks a completed slot and the white one an open slot;
                ' either is drawn over the slot image. The label uses the slot's midpoint with
                ' Center alignment, which centres only horizontally. For a rect at X=40, W=120,
                ' Y=200, H=40, the text is centred on x=100 and its top is at y=220.
                If TraNijyumaruCompleteSW_BOX(1) = True Then
                    redNijyumaruBMP.MakeTransparent(Color.Yellow)
                    offg.DrawImage(redNijyumaruBMP, Tra31subRect(1))
                Else
                    whNijyumaruBMP.MakeTransparent(Color.Yellow)
                    offg.DrawImage(whNijyumaruBMP, Tra31subRect(1))
                End If
                offg.DrawString(Tra31subStr(1), Font10, GrayBrs, Tra31subRect(1).X + Tra31subRect(1).Width / 2, Tra31subRect(1).Y + Tra31subRect(1).Height / 2, sf)

                offg.DrawImage(Tra31subBMP(3), Tra31subRect(4))
                If TraNijyumaruCompleteSW_BOX(4) = True Then
                    redNijyumaruBMP.MakeTransparent(Color.Yellow)
                    offg.DrawImage(redNijyumaruBMP, Tra31subRect(4))
                Else
                    whNijyumaruBMP.MakeTransparent(Color.Yellow)
                    offg.DrawImage(whNijyumaruBMP, Tra31subRect(4))
                End If
                offg.DrawString(Tra31subStr(4), Font10, GrayBrs, Tra31subRect(4).X + Tra31subRect(4).Width / 2, Tra31subRect(4).Y + Tra31subRect(4).Height / 2, sf)

            Case Else
                offg.DrawString("ターゲット:", Font10, GrayBrs, 360, 87)
                'ターゲット
                For i As Integer = 0 To 7
                    ' Exactly eight target icons are drawn here, so TraTargetIconBMP and
                    ' TraTargetIconRect need at least eight entries.
                    offg.DrawImage(TraTargetIconBMP(i), TraTargetIconRect(i))
                Next

                'ハッテン%
                For i As Integer = 0 To 5
                    offg.DrawImage(Tra31subBMP(i), Tra31subRect(i + 1))
                Next
                ' Runs from 1 to 6 to match the rect indices that the previous loop filled from
                ' images 0 to 5. TraNijyumaruCompleteSW_BOX and Tra31subStr use the same 1-based
                ' slot numbers.
                For i As Integer = 1 To 6
                    If TraNijyumaruCompleteSW_BOX(i) = True Then
                        redNijyumaruBMP.MakeTransparent(Color.Yellow)
                        offg.DrawImage(redNijyumaruBMP, Tra31subRect(i))
                    Else
                        whNijyumaruBMP.MakeTransparent(Color.Yellow)
                        offg.DrawImage(whNijyumaruBMP, Tra31subRect(i))
                    End If
                    offg.DrawString(Tra31subStr(i), Font10, GrayBrs, Tra31subRect(i).X + Tra31subRect(i).Width / 2, Tra31subRect(i).Y + Tra31subRect(i).Height / 2, sf)
                Next
        End Select
        '背景ミニメイン画像?
        offg.DrawImage(TraMenuBmp, TraMenuRect)
        'キャラ選択１の１のタイトル＆名前

        For i As Integer = 0 To 5
            ' Six list images are drawn, but the completion loop below marks only the first five
            ' rows.
            offg.DrawImage(Tra31ListBmp(i), Tra31ListRect(i))
        Next
        '完了チェック
        For i As Integer = 0 To 4
            If TraCategoryCompleteSW_BOX(i) = True Then
                ' Each pass takes a fresh resource bitmap, clears its yellow pixels, draws it and
                ' disposes it at once, so no mark bitmap outlives the loop.
                Dim bmpMark As Bitmap = My.Resources._3_1_sakura_on
                bmpMark.MakeTransparent(Color.Yellow)
                offg.DrawImage(bmpMark, Tra31ListMarkRect(i))
                bmpMark.Dispose()
            Else
                Dim bmpMark As Bitmap = My.Resources._3_1_sakura_off
                bmpMark.MakeTransparent(Color.Yellow)
                offg.DrawImage(bmpMark, Tra31ListMarkRect(i))
                bmpMark.Dispose()
            End If

        Next

        '説明
        offg.DrawString(Tra31subStr(0), Font10, GrayBrs, Tra31subRect(0))

        'ナビゲータ?
        offg.DrawImage(TraNaviBMP, TraNaviRect)

        ' The frame reaches the screen only here, after every layer is in bmp.
        e.Graphics.DrawImage(bmp, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)

        Font13.Dispose()
        sf.Dispose()
        Pen.Dispose()
        CreamBrs.Dispose()
        GrayBrs.Dispose()
        FontA.Dispose()
        Font10.Dispose()
        GrayBrs2.Dispose()
        MidGBrs.Dispose()
        sf2.Dispose()

        bmp.Dispose()
        offg.Dispose()

    End Sub
    ''' <summary>
    ''' Paints the start screen. Category 5 shows the single Tra322Start button and the bare menu
    ''' image. Any other category shows the two Tra32Start buttons plus the class and MaruNo images,
    ''' placed side by side to the right of the menu, each 1 pixel above it.
    ''' </summary>
    Private Sub imagDsp32(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim offg As Graphics
        Dim Font10 As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim GrayBrs2 As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim bmp As Bitmap, img As Image = BakpicBmp
        bmp = New Bitmap(Width, Height)
        offg = Graphics.FromImage(bmp)
        offg.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        offg.DrawImage(img, 0, 0, Width, Height)
        'スタート
        If TraCategoryInt = 5 Then
            ' The category-5 start button is drawn before the menu, so the menu covers it wherever
            ' the two overlap.
            offg.DrawImage(Tra322StartBMP, Tra322StartRect)
        Else
            offg.DrawImage(Tra32StartMBMP, Tra32StartMRect)
            offg.DrawImage(Tra32StartFBMP, Tra32StartFRect)
        End If
        'メニュー
        If TraCategoryInt = 5 Then
            '背景ミニメイン画像?
            offg.DrawImage(TraMenuBmp, TraMenuRect)
        Else
            '背景ミニメイン画像?
            offg.DrawImage(TraMenuBmp, TraMenuRect)
            'クラス
            offg.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, TramenuClassBMP.Width, TramenuClassBMP.Height)
            '丸野
            offg.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        End If


        ' PaintMenu runs after the copy, as in the other screens, so the menu overlay is never
        ' hidden by the composed bitmap.
        e.Graphics.DrawImage(bmp, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)

        Font10.Dispose()
        GrayBrs2.Dispose()
        bmp.Dispose()
        offg.Dispose()
    End Sub
    ''' <summary>
    ''' Paints the question screen. It draws the menu strip, an "n/max" counter and the question
    ''' label. For class 2 it shows a sentence with its parenthesised part blanked out. It then
    ''' draws Tra33qTaku answer tiles, each with a main word and a hint, followed by the replay
    ''' button, the time bar and the ○/× result marks.
    ''' </summary>
    Private Sub imagDsp33(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim offg As Graphics
        Dim Font18 As New Font("Times New Roman", PointToPixel(44), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Font10 As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Font13 As New Font("Times New Roman", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Font14 As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim Font15 As New Font("Lucida Sans Unicode", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim Pen As New Pen(Color.Black)

        Dim CreamBrh As New SolidBrush(Color.White)
        Dim GrayBrs As New SolidBrush(Color.FromArgb(64, 64, 64))
        Dim GrayBrs2 As New SolidBrush(Color.LightGray)
        Dim MidGBrs As New SolidBrush(Color.LightGreen)
        Dim OranBrs As New SolidBrush(Color.Pink)
        Dim AquaBrs As New SolidBrush(Color.Cyan)
        Dim yellBrs As New SolidBrush(Color.Orange)
        Dim redBrs As New SolidBrush(Color.Red)
        Dim sj As Integer, sk, sz As Integer, mojz, mojk As Integer 'JK
        Dim feedW, qhelfW As SizeF

        'サイズ＝「20」を作成
        Dim sf2 As New StringFormat() '問題文
        Dim sf3 As New StringFormat()

        Dim bmp As Bitmap, img As Image = BakpicBmp

        bmp = New Bitmap(Width, Height)

        offg = Graphics.FromImage(bmp)
        offg.DrawImage(img, 0, 0, Width, Height)
        sf2.Alignment = StringAlignment.Center
        sf3.Alignment = StringAlignment.Far
        offg.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        If TraCategoryInt = 5 Then
            '背景ミニメイン画像?
            offg.DrawImage(TraMenuBmp, TraMenuRect)
        Else
            '背景ミニメイン画像?
            offg.DrawImage(TraMenuBmp, TraMenuRect)
            'クラス
            offg.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, TramenuClassBMP.Width, TramenuClassBMP.Height)
            '丸野
            offg.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        End If
        'キャラ選択１の１のタイトル＆名前

        offg.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, Font14, GrayBrs, TraQcntRect(0).X, TraQcntRect(0).Y, sf2)

        '%String
        offg.DrawString(Tra33QLBLstr, Font14, GrayBrs, 32, 90)
        '問題文
        Dim sgetu1 As String = Nothing, sgetu2 As String = Nothing, sgetu3 As String = Nothing
        ' Scans the sentence one character at a time with 1-based Mid. sj ends on the last "(" and
        ' sk on the last ")". For "ab(cd)ef", sj=3 and sk=6, which gives "ab", "cd" and "ef". If
        ' the sentence has no "(", sj stays 0, and Mid is called with length -1, which raises
        ' ArgumentException.
        If TraClassInt = 2 Then
            Dim strings As String
            Dim mojiLen As Integer
            mojiLen = Len(Tra33Musikuistr)
            For i As Integer = 1 To mojiLen
                strings = Mid(Tra33Musikuistr, i, 1)
                Select Case strings
                    Case "("
                        sj = i
                    Case ")"
                        sk = i
                End Select
            Next
            sgetu1 = Mid(Tra33Musikuistr, 1, sj - 1)
            sgetu2 = Mid(Tra33Musikuistr, sj + 1, sk - sj - 1)
            sgetu3 = Mid(Tra33Musikuistr, sk + 1, mojiLen - sk)

            Dim fW1 As SizeF
            Dim fW2 As SizeF
            Dim fW3 As SizeF

            fW1 = New SizeF()
            fW2 = New SizeF()
            fW3 = New SizeF()
            fW1 = offg.MeasureString(sgetu1, Font13)
            fW2 = offg.MeasureString(sgetu2, Font13)
            fW3 = offg.MeasureString(sgetu3, Font13)

            'case2の時
            Dim sx As Integer
            ' sx is the left edge that centres all three measured pieces on Tra33MusikuiRect.X.
            ' With widths 60, 40 and 50 and X=400, sx is 325. The box starts at 385 and the last
            ' piece at 425.
            sx = Tra33MusikuiRect.X - (fW1.Width + fW2.Width + fW3.Width) / 2
            offg.DrawString(sgetu1, Font13, GrayBrs, sx, Tra33MusikuiRect.Y)
            ' The middle piece is never drawn. A light-gray box of its measured size stands in its
            ' place, so the blank is exactly as wide as the hidden text.
            offg.FillRectangle(GrayBrs2, sx + fW1.Width, Tra33MusikuiRect.Y, fW2.Width, fW2.Height)
            offg.DrawString(sgetu3, Font13, GrayBrs, (sx + fW1.Width) + fW2.Width, Tra33MusikuiRect.Y)
        End If


        feedW = New SizeF()
        qhelfW = New SizeF()
        Dim stel As Integer
        ' The main word and the hint are measured first so that their combined height can be
        ' centred in the tile. For a tile at Y=100, H=120, with heights 50 and 20, the word's top
        ' is 160-35=125 and the hint's top is 125+50=175.
        For i As Integer = 0 To (Tra33qTaku - 1)
            feedW = offg.MeasureString(Tra33Qstr(i), Font18)
            qhelfW = offg.MeasureString(Tra33Hstr(i), Font15)

            offg.DrawImage(Tra33QBMP(i), Tra33QRect(i))
            ' With Debug3SW set, a tile whose TraQaBox entry is "○" gets its word in blue; every
            ' other tile and mode uses gray. The hint is drawn the same way in both modes.
            If Debug3SW = True Then
                If TraQaBox(i) = "○" Then
                    'Tra33Qstr(i)の文字列中の文字数を得ます
                    stel = Len(Tra33Qstr(i))

                    ' A word of six or more UTF-16 characters is squeezed to 80% width. The origin
                    ' moves to the anchor and X is scaled, then the word is drawn at 0,0 so it
                    ' stays centred on the anchor. ResetTransform must follow, or every later
                    ' drawing would be shifted and scaled.
                    If stel >= 6 Then
                        offg.TranslateTransform(Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (feedW.Height + qhelfW.Height) / 2)
                        offg.ScaleTransform(0.8, 1)
                        offg.DrawString(Tra33Qstr(i), Font18, Brushes.Blue, 0, 0, sf2)
                        offg.ResetTransform()
                    Else
                        offg.DrawString(Tra33Qstr(i), Font18, Brushes.Blue, Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (feedW.Height + qhelfW.Height) / 2, sf2)
                    End If
                Else
                    'Tra33Qstr(i)の文字列中の文字数を得ます
                    stel = Len(Tra33Qstr(i))

                    If stel >= 6 Then
                        offg.TranslateTransform(Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (feedW.Height + qhelfW.Height) / 2)
                        offg.ScaleTransform(0.8, 1)
                        offg.DrawString(Tra33Qstr(i), Font18, GrayBrs, 0, 0, sf2)
                        offg.ResetTransform()
                    Else
                        offg.DrawString(Tra33Qstr(i), Font18, GrayBrs, Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (feedW.Height + qhelfW.Height) / 2, sf2)
                    End If
                End If

                ' The hint's horizontal centre is Tra33HRect X plus half the question tile's
                ' width; its top sits one word-height below the word's top.
                offg.DrawString(Tra33Hstr(i), Font15, GrayBrs, Tra33HRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (feedW.Height + qhelfW.Height) / 2 + feedW.Height, sf2)

            Else
                'Tra33Qstr(i)の文字列中の文字数を得ます
                stel = Len(Tra33Qstr(i))

                If stel >= 6 Then
                    offg.TranslateTransform(Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (feedW.Height + qhelfW.Height) / 2)
                    offg.ScaleTransform(0.8, 1)
                    offg.DrawString(Tra33Qstr(i), Font18, GrayBrs, 0, 0, sf2)
                    offg.ResetTransform()
                Else
                    offg.DrawString(Tra33Qstr(i), Font18, GrayBrs, Tra33QRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (feedW.Height + qhelfW.Height) / 2, sf2)
                End If

                offg.DrawString(Tra33Hstr(i), Font15, GrayBrs, Tra33HRect(i).X + Tra33QRect(i).Width / 2, Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - (feedW.Height + qhelfW.Height) / 2 + feedW.Height, sf2)
            End If

        Next
        '再生ボタン
        offg.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)
        '残り時間
        offg.DrawImage(Tra33RimitTimeBMP(0), Tra33RimitTimeRect)
        ' The full time-bar image is drawn first, then the second image over it, clipped to
        ' TraRimtTimeInt pixels from the left. That field is read as a width in pixels.
        offg.DrawImage(Tra33RimitTimeBMP(1), Tra33RimitTimeRect.X, Tra33RimitTimeRect.Y, TraRimtTimeInt, Tra33RimitTimeRect.Height)
        For i As Integer = 0 To (Tra33qTaku - 1)
            ' Only answered tiles get a mark. "○" and "×" pick the image, and any other TraQaBox
            ' value draws nothing. The image is centred on the tile at its own size, and CInt
            ' rounds the half-pixel positions.
            If TraQaSW(i) = True Then
                Select Case TraQaBox(i)
                    Case "○"
                        MaruBmp.MakeTransparent(Color.Yellow)
                        offg.DrawImage(MaruBmp, CInt(Tra33QRect(i).X + Tra33QRect(i).Width / 2 - MaruBmp.Width / 2), CInt(Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - MaruBmp.Height / 2), MaruBmp.Width, MaruBmp.Height)
                    Case "×"
                        BatuBmp.MakeTransparent(Color.Yellow)
                        offg.DrawImage(BatuBmp, CInt(Tra33QRect(i).X + Tra33QRect(i).Width / 2 - BatuBmp.Width / 2), CInt(Tra33QRect(i).Y + Tra33QRect(i).Height / 2 - BatuBmp.Height / 2), BatuBmp.Width, BatuBmp.Height)

                End Select
            End If
        Next
        ' g is e.Graphics, so this is the same single copy to the screen used by the other
        ' screens.
        g.DrawImage(bmp, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)

        Font13.Dispose()
        sf2.Dispose()
        Pen.Dispose()

        CreamBrh.Dispose()
        GrayBrs.Dispose()
        Font18.Dispose()
        Font10.Dispose()
        Font14.Dispose()
        Font15.Dispose()
        GrayBrs2.Dispose()
        MidGBrs.Dispose()
        OranBrs.Dispose()
        AquaBrs.Dispose()
        yellBrs.Dispose()
        redBrs.Dispose()
        sf3.Dispose()

        bmp.Dispose()
        offg.Dispose()

    End Sub

    ''' <summary>
    ''' Paints the voice-coach screen: the menu strip with its class and MaruNo images, the question
    ''' counter, and two base images on either side of the target-icon area. It then draws
    ''' TraTargetIconCnt icons and the coach image.
    ''' </summary>
    Private Sub imagDsp34(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim Font14 As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim offg As Graphics
        Dim Font10 As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim GrayBrs As New SolidBrush(Color.FromArgb(64, 64, 64))

        Dim i As Integer
        Dim sf As New StringFormat() 'ターゲット名

        sf.Alignment = StringAlignment.Center
        Dim bmp As Bitmap, img As Image = BakpicBmp
        bmp = New Bitmap(Width, Height)
        offg = Graphics.FromImage(bmp)
        offg.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        offg.DrawImage(img, 0, 0, Width, Height)

        '背景ミニメイン画像?
        offg.DrawImage(TraMenuBmp, TraMenuRect)
        'クラス
        offg.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, TramenuClassBMP.Width, TramenuClassBMP.Height)
        '丸野
        offg.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        ' Tra33qcnt counts from zero, so a value of 0 with a maximum of 10 shows "1/10". Center
        ' alignment centres that text on TraQcntRect(0).X.
        offg.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, Font14, GrayBrs, TraQcntRect(0).X, TraQcntRect(0).Y, sf)


        'ターゲットベース(左右)
        Dim targetBaseBmp As Bitmap = My.Resources.target_baseA
        ' Base A is drawn so that its right edge meets the icon area's left edge, and base B
        ' starts at the area's right edge. Each resource bitmap is disposed right after it is
        ' drawn.
        offg.DrawImage(targetBaseBmp, TraTargetIconBaseRect.X - targetBaseBmp.Width, TraTargetIconBaseRect.Y, targetBaseBmp.Width, targetBaseBmp.Height)
        targetBaseBmp.Dispose()
        targetBaseBmp = My.Resources.target_baseB
        offg.DrawImage(targetBaseBmp, TraTargetIconBaseRect.X + TraTargetIconBaseRect.Width, TraTargetIconBaseRect.Y, targetBaseBmp.Width, targetBaseBmp.Height)
        targetBaseBmp.Dispose()
        ' The icon count comes from TraTargetIconCnt here, where imagDsp31 always draws eight
        ' icons.
        For i = 0 To TraTargetIconCnt - 1
            'ターゲット?
            offg.DrawImage(TraTargetIconBMP(i), TraTargetIconRect(i))
        Next

        offg.DrawImage(Tra34VoiceCochBMP, Tra34VoiceCochRect)
        ' The fonts, brush and format are released before the copy to the screen; nothing after
        ' this point draws text into offg.
        Font14.Dispose()
        Font10.Dispose()
        GrayBrs.Dispose()
        sf.Dispose()


        g.DrawImage(bmp, 0, 0, ClientRectangle, GraphicsUnit.Pixel)
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        ' PaintMenu draws on e.Graphics after the composed frame, matching the order used by the
        ' other paint routines.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        bmp.Dispose()
        offg.Dispose()

    End Sub

End Class

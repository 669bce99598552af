' These routines paint three screens of the training control: the question screen, a result screen
' and a scrollable review list. Each routine builds its frame in an off-screen bitmap the size of
' the control. It copies that bitmap to the paint event's Graphics in one call, then calls
' scrContentsBase.PaintMenu so the menu is drawn over the copied frame. They only read class state
' such as Tra33Qstr, TraQaBox, TraSeiHiBox, TraSclBarPos and TraCategoryInt, so that state must be
' set before the paint event fires. Each routine creates and disposes its own fonts, brushes,
' StringFormat, bitmap and Graphics.
Option Strict Off
Option Explicit On
Imports System.Data.SQLite

Partial Public Class cntTraning

    Inherits System.Windows.Forms.UserControl

    '3.3QBOXに関する宣言
    '3.3Replayに関する宣言
    '3.3制限時間ゲージ
    '3.3QBOX BMP系
    '3.3問題管理用カウンタ

    '**** 3.41　リバー（グローバル） *****

    '**** 3.5に関するグローバル宣言 ****
    'ボタン系

    '錯誤回数に関する宣言

    'scroll bar

    'cell　

    Private Sub imagDsp53(ByVal e As System.Windows.Forms.PaintEventArgs)

        'せっかくなのでＧ系に切り替え


        Dim gpCL As Graphics                   '対象とするグラフィック
        Dim gP As Graphics                     'フォーム をメモリ上にコピーするためのグラフィック

        Dim memBmp As Bitmap                   '絵を描き切ってからガバッと画面に落とす虫目的用にコピーする先のビットマップ
        ' Font sizes go through PointToPixel and are given with GraphicsUnit.Pixel, so the numbers
        ' here are point sizes turned into pixels; this 44 one is used for the answer choice text.
        Dim fontQa1 As New Font("Times New Roman", PointToPixel(44), FontStyle.Bold, GraphicsUnit.Pixel) '小中兼用
        Dim fontQalbl As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim fontTuginokoto As New Font("Times New Roman", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel) '小中兼用
        Dim fontTuginokoto2 As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel) '小中兼用
        Dim fontCnt1 As New Font("Lucida Sans Unicode", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)

        Dim SCLpen As New Pen(Color.Black)
        Dim brushG As New SolidBrush(Color.White)       '白系
        Dim brushA As New SolidBrush(Color.FromArgb(64, 64, 64))         '黒塗りブラシー
        Dim brushB As New SolidBrush(Color.LightGray)       '白系
        Dim brushC As New SolidBrush(Color.LightGreen)      '青系
        Dim brushD As New SolidBrush(Color.Pink)         '黒塗りブラシー
        Dim brushE As New SolidBrush(Color.Cyan)        '赤系
        Dim brushF As New SolidBrush(Color.Orange)       '黒塗りブラシー
        Dim brushH As New SolidBrush(Color.Red)         '黄系

        Dim i As Integer
        Dim j As Integer
        Dim itmp As Integer
        Dim sSpaceString As SizeF
        Dim sSpaceString2 As SizeF

        Dim sMusikuiString0, sMusikuiString1, sMusikuiString2 As SizeF
        Dim itmp2 As Integer


        ' The bitmap uses the control's Width and Height. Everything is drawn here first and
        ' copied to the screen once, so a half-drawn frame is never shown.
        memBmp = New Bitmap(Me.Width, Me.Height)     'infoUtilityのSampleImageをそのまま表示の虫目的用ビットマップメモリ上に生成
        gP = Graphics.FromImage(memBmp)              'そのメモリ上のグラフィックをgPに

        'サウンド面のバックイメージをビットマップメモリ上に描画
        gP.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        'センタリングフォーマットの生成　虫目的　はたして必要かな？
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center

        'フロートフォーマットの生成　虫目的　はたして必要かな？
        Dim sf2 As New StringFormat
        sf2.Alignment = StringAlignment.Far

        'テキスト描画に際してはアンチエイリアスを有効にする
        gP.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias


        '**** 0.メニュー　転送　****  
        gP.DrawImage(TraMenuBmp, TraMenuRect)

        gP.DrawImage(Tra51LvMeterBMP, Tra51LvMeterRect)

        ' Shows the current question as 1-based: + binds tighter than &, so with Tra33qcnt 0 and
        ' Tra33syutudaiMax 10 this gives "1/10". The StringFormat centers the text on
        ' TraQcntRect(0).X.
        gP.DrawString(Tra33qcnt + 1 & "/" & Tra33syutudaiMax, fontTuginokoto2, brushA, TraQcntRect(0).X, TraQcntRect(0).Y, sf)

        '** Q33lbl出題数ラベル転送（5）　**
        gP.DrawString(Tra33QLBLstr, fontTuginokoto2, brushA, 32, 90)

        '** Q33QBOX　サウンド面表示（８）　**
        If TraCategoryInt >= 3 Then
            ' For categories 3 and up, Tra33Musikuistr holds a sentence with one part in
            ' parentheses. It is split into before, inside and after; the inside is hidden under a
            ' gray box.
            Dim vMusikuiSplit(2) As String
            Dim tmp1Int As Integer
            Dim tmpStr As String
            Dim bunkatuIchiint, bunkatuNIint, bunkatuSanint As Integer

            '分割　allmusikuiStr() のなかから　tmputStrの中のムシクイを検索する
            itmp2 = Len(Tra33Musikuistr)
            ' Every character is scanned, so if there are several pairs, the last "(" and the last
            ' ")" win. The string must contain "(" before ")", or the Mid calls below get a zero
            ' start or a negative length and raise an error.
            For tmp1Int = 1 To itmp2
                tmpStr = Mid(Tra33Musikuistr, tmp1Int, 1)
                Select Case tmpStr
                    Case "("
                        bunkatuIchiint = tmp1Int
                    Case ")"
                        bunkatuNIint = tmp1Int
                End Select
            Next

            '配列に一旦落とす
            vMusikuiSplit(0) = Mid(Tra33Musikuistr, 1, bunkatuIchiint - 1)
            ' Example: "ab(cd)e" has length 7, with "(" at 3 and ")" at 6. That gives part 0 =
            ' Mid(1,2) = "ab", part 1 = Mid(4,6-3-1) = "cd" and part 2 = Mid(7,7-6) = "e".
            vMusikuiSplit(1) = Mid(Tra33Musikuistr, bunkatuIchiint + 1, bunkatuNIint - bunkatuIchiint - 1)
            vMusikuiSplit(2) = Mid(Tra33Musikuistr, bunkatuNIint + 1, itmp2 - bunkatuNIint)


            '中央に表示するための座標取得
            sMusikuiString0 = New SizeF
            sMusikuiString1 = New SizeF
            sMusikuiString2 = New SizeF
            ' The measured sizes place the three parts side by side and size the gray box to the
            ' hidden text, so the blank is as wide as the answer.
            sMusikuiString0 = gP.MeasureString(vMusikuiSplit(0), fontTuginokoto)
            sMusikuiString1 = gP.MeasureString(vMusikuiSplit(1), fontTuginokoto)
            sMusikuiString2 = gP.MeasureString(vMusikuiSplit(2), fontTuginokoto)


            Dim sXint As Integer
            Dim sWidthSumInt As Integer
            ' Tra33MusikuiRect.X is used as the center of the whole sentence. The start x is that
            ' center minus half the total width, rounded to Integer by the implicit conversion.
            sXint = Tra33MusikuiRect.X - (sMusikuiString0.Width + sMusikuiString1.Width + sMusikuiString2.Width) / 2
            sWidthSumInt = sMusikuiString0.Width + sMusikuiString1.Width + sMusikuiString2.Width


            ' If the sentence comes within 64 pixels of the control width, it is squeezed to 80%
            ' horizontally and centered on the control. Example: width 640 and total 600 gives 600
            ' >= 576, so sXint = 320 - 240 = 80 and the drawn width is 480.
            If sWidthSumInt >= Me.Width - 64 Then

                sXint = Me.Width / 2 - sWidthSumInt * 0.8 / 2
                ' After the translate and scale, the code draws at local coordinates using the
                ' unscaled measured widths. The scale shrinks the widths along with the text, so
                ' the gray box stays aligned.
                gP.TranslateTransform(sXint, Tra33MusikuiRect.Y)
                gP.ScaleTransform(0.8, 1)

                gP.DrawString(vMusikuiSplit(0), fontTuginokoto, brushA, 0, 0)

                gP.FillRectangle(brushB, 0 + sMusikuiString0.Width, 0, sMusikuiString1.Width, sMusikuiString1.Height)
                gP.DrawString(vMusikuiSplit(2), fontTuginokoto, brushA, 0 + sMusikuiString0.Width + sMusikuiString1.Width, 0)

                ' The transform is reset here so that the answer choices drawn next are not
                ' squeezed or shifted.
                gP.ResetTransform()

            Else

                gP.DrawString(vMusikuiSplit(0), fontTuginokoto, brushA, sXint, Tra33MusikuiRect.Y)

                ' The gray box stands in place of the middle part. Its height is the measured
                ' height of that part.
                gP.FillRectangle(brushB, sXint + sMusikuiString0.Width, Tra33MusikuiRect.Y, sMusikuiString1.Width, sMusikuiString1.Height)
                gP.DrawString(vMusikuiSplit(2), fontTuginokoto, brushA, sXint + sMusikuiString0.Width + sMusikuiString1.Width, Tra33MusikuiRect.Y)

            End If

        End If

        sSpaceString = New SizeF
        sSpaceString2 = New SizeF
        ' Draws each of the Tra33qTaku choices: first its button image, then its text centered in
        ' Tra33QRect. sSpaceString's height is used to center the text vertically.
        For itmp = 0 To Tra33qTaku - 1
            sSpaceString = gP.MeasureString(Tra33Qstr(itmp), fontQa1)
            'Qタグ(+0)転送　**
            sSpaceString2 = gP.MeasureString(Tra33Hstr(itmp), fontCnt1)  '虫メモ　これは何のためかなあ？名前を変えよう　o=オレンジ面

            gP.DrawImage(Tra33QBMP(itmp), Tra33QRect(itmp))

            '問題あった!!
            If Debug3SW Then
                If TraQaBox(itmp) = "○" Then
                    i = Len(Tra33Qstr(itmp))
                    ' The text length picks a horizontal squeeze: 6 to 8 characters get 0.8, 9 and
                    ' more get 0.7, and shorter text is not scaled. Case 6 To 8 already takes 8,
                    ' so Case Is >= 8 only sees 9 or more. The origin is moved to the rect's
                    ' horizontal center, so drawing centered at x 0 keeps the squeezed text
                    ' centered.
                    Select Case i
                        Case 6 To 8
                            'この上の行に間隔調整オプションコードを埋め込む！！もっといい方法があるかも知れないが
                            gP.TranslateTransform(Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2)
                            gP.ScaleTransform(0.8, 1)
                            gP.DrawString(Tra33Qstr(itmp), fontQa1, Brushes.Blue, 0, 0, sf)
                            gP.ResetTransform()
                        Case Is >= 8
                            'この上の行に間隔調整オプションコードを埋め込む！！もっといい方法があるかも知れないが
                            gP.TranslateTransform(Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2)
                            gP.ScaleTransform(0.7, 1)
                            gP.DrawString(Tra33Qstr(itmp), fontQa1, Brushes.Blue, 0, 0, sf)
                            gP.ResetTransform()
                        Case Else
                            gP.DrawString(Tra33Qstr(itmp), fontQa1, Brushes.Blue, Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2, sf)
                    End Select
                Else
                    i = Len(Tra33Qstr(itmp))
                    Select Case i
                        Case 6 To 8
                            'この上の行に間隔調整オプションコードを埋め込む！！もっといい方法があるかも知れないが
                            gP.TranslateTransform(Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2)
                            gP.ScaleTransform(0.8, 1)
                            gP.DrawString(Tra33Qstr(itmp), fontQa1, brushA, 0, 0, sf)
                            gP.ResetTransform()
                        Case Is >= 8
                            'この上の行に間隔調整オプションコードを埋め込む！！もっといい方法があるかも知れないが
                            gP.TranslateTransform(Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2)
                            gP.ScaleTransform(0.7, 1)
                            gP.DrawString(Tra33Qstr(itmp), fontQa1, brushA, 0, 0, sf)
                            gP.ResetTransform()
                        Case Else
                            gP.DrawString(Tra33Qstr(itmp), fontQa1, brushA, Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2, sf)
                    End Select
                End If

            Else
                ' Same length rules as above, always with the dark gray brush.
                i = Len(Tra33Qstr(itmp))
                Select Case i
                    Case 6 To 8
                        'この上の行に間隔調整オプションコードを埋め込む！！もっといい方法があるかも知れないが
                        gP.TranslateTransform(Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2)
                        gP.ScaleTransform(0.8, 1)
                        gP.DrawString(Tra33Qstr(itmp), fontQa1, brushA, 0, 0, sf)
                        gP.ResetTransform()
                    Case Is >= 8
                        'この上の行に間隔調整オプションコードを埋め込む！！もっといい方法があるかも知れないが
                        gP.TranslateTransform(Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2)
                        gP.ScaleTransform(0.7, 1)
                        gP.DrawString(Tra33Qstr(itmp), fontQa1, brushA, 0, 0, sf)
                        gP.ResetTransform()
                    Case Else
                        gP.DrawString(Tra33Qstr(itmp), fontQa1, brushA, Tra33QRect(itmp).X + Tra33QRect(itmp).Width / 2, Tra33QRect(itmp).Y + Tra33QRect(itmp).Height / 2 - sSpaceString.Height / 2, sf)
                End Select
            End If


        Next
        '** Q33replayBOX　サウンド面表示（９）　**
        gP.DrawImage(Tra33ReplayBMP, Tra33ReplayRect)
        '** 制限時間タイム表示（１０）　**
        gP.DrawImage(Tra33RimitTimeBMP(0), Tra33RimitTimeRect)
        ' Time gauge: image 0 fills the whole gauge rect. Image 1 is stretched to a width of
        ' TraRimtTimeInt pixels at the same position, so the filled part follows that value.
        gP.DrawImage(Tra33RimitTimeBMP(1), Tra33RimitTimeRect.X, Tra33RimitTimeRect.Y, TraRimtTimeInt, Tra33RimitTimeRect.Height)

        ' Choices with TraQaSW set get the maru or batu image centered on their rect. Any other
        ' TraQaBox value draws nothing.
        For j = 0 To Tra33qTaku - 1
            If TraQaSW(j) = True Then
                Select Case TraQaBox(j)
                    Case "○"
                        ' Yellow is made transparent on the shared bitmap so only the mark shows
                        ' over the choice.
                        MaruBmp.MakeTransparent(Color.Yellow)
                        gP.DrawImage(MaruBmp, CInt(Tra33QRect(j).X + Tra33QRect(j).Width / 2 - MaruBmp.Width / 2), CInt(Tra33QRect(j).Y + Tra33QRect(j).Height / 2 - MaruBmp.Height / 2), MaruBmp.Width, MaruBmp.Height)
                    Case "×"
                        BatuBmp.MakeTransparent(Color.Yellow)
                        gP.DrawImage(BatuBmp, CInt(Tra33QRect(j).X + Tra33QRect(j).Width / 2 - BatuBmp.Width / 2), CInt(Tra33QRect(j).Y + Tra33QRect(j).Height / 2 - BatuBmp.Height / 2), BatuBmp.Width, BatuBmp.Height)
                End Select
            End If
        Next

        '****目的のスクリーンにイメージをコピー　虫*****
        gpCL = e.Graphics    '対象とするグラフィック
        ' Copies the ClientRectangle part of memBmp to the top-left of the screen. The text hint
        ' set after the copy only affects text drawn later on e.Graphics.
        gpCL.DrawImage(memBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        gpCL.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias


        ' PaintMenu is called after the copy and is passed e, so the menu lands on top of the
        ' finished frame.
        Call scrContentsBase.PaintMenu(e, TraIndexStr)


        'メモリの解放
        fontTuginokoto.Dispose()
        fontQa1.Dispose()
        fontQalbl.Dispose()
        fontTuginokoto2.Dispose()
        fontCnt1.Dispose()

        sf.Dispose()
        sf2.Dispose()

        SCLpen.Dispose()

        brushG.Dispose()
        brushA.Dispose()
        brushB.Dispose()
        brushC.Dispose()
        brushD.Dispose()
        brushE.Dispose()
        brushF.Dispose()
        brushH.Dispose()
        memBmp.Dispose()
        gP.Dispose()

    End Sub


    ''' <summary>
    ''' Result screen: draws the background, menu, level meter, the Tra54hapyoBmp panel and the
    ''' button leading to the score screen, with no text. It uses the same off-screen copy and the
    ''' same PaintMenu order as the question screen.
    ''' </summary>
    Private Sub imagDsp54(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim i As Integer
        Dim fontTuginokoto2 As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontTuginoLBL As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel) '小中兼用
        Dim memBmp As Bitmap                   '絵を描き切ってからガバッと画面に落とす虫目的用にコピーする先のビットマップ
        Dim gP As Graphics
        Dim gpCL As Graphics                   '対象とするグラフィック
        Dim brushG As New SolidBrush(Color.FromArgb(64, 64, 64))         '黒塗りブラシー

        gpCL = e.Graphics    '対象とするグラフィック
        'センタリングフォーマットの生成　虫目的　はたして必要かな？
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center
        ' The background must be drawn first because every later image is drawn over it.
        memBmp = New Bitmap(Me.Width, Me.Height)     'infoUtilityのSampleImageをそのまま表示の虫目的用ビットマップメモリ上に生成
        gP = Graphics.FromImage(memBmp)              'そのメモリ上のグラフィックをgPに
        gP.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        'サウンド面のバックイメージをビットマップメモリ上に描画
        gP.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        'メニュー
        gP.DrawImage(TraMenuBmp, TraMenuRect)
        'Bjud
        gP.DrawImage(Tra51LvMeterBMP, Tra51LvMeterRect)
        '判定メーター
        gP.DrawImage(Tra54hapyoBmp, Tra54hapyoRect)

        'sclcall 
        gP.DrawImage(Tra54toSeisekiBmp, Tra54toSeisekiRect)
        '****目的のスクリーンにイメージをコピー　虫*****
        gpCL.DrawImage(memBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        gpCL.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        Call scrContentsBase.PaintMenu(e, TraIndexStr)

        fontTuginokoto2.Dispose()
        fontTuginoLBL.Dispose()
        brushG.Dispose()
        sf.Dispose()
        memBmp.Dispose()
        gP.Dispose()


    End Sub



    ''' <summary>
    ''' Review list: one row per question with a label, a mark and icons, plus descriptive text
    ''' chosen by category. A mask, the scroll bar, buttons and a correct-answer count are then
    ''' drawn over the rows.
    ''' </summary>
    Private Sub imagDsp55(ByVal e As System.Windows.Forms.PaintEventArgs)


        'せっかくなのでＧ系に切り替え
        Dim fontCnt1 As New Font("Lucida Sans Unicode", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim memBmp As Bitmap                   '絵を描き切ってからガバッと画面に落とす虫目的用にコピーする先のビットマップ
        Dim fontQa3 As New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)

        Dim fontQalbl As New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontQC2 As New Font("MS ゴシック", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fontTinginoR As New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fontQa1 As New Font("Times New Roman", PointToPixel(16), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontTuginokoto2 As New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontTuginokoto As New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim fontTuginokotoLBL As New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)


        Dim brushG As New SolidBrush(Color.FromArgb(64, 64, 64))         '黒塗りブラシー

        Dim gpcl As Graphics
        Dim gP As Graphics                     'フォーム をメモリ上にコピーするためのグラフィック

        Dim i As Integer
        Dim itmp As Integer


        gpcl = e.Graphics
        memBmp = New Bitmap(Me.Width, Me.Height)     'infoUtilityのSampleImageをそのまま表示の虫目的用ビットマップメモリ上に生成
        gP = Graphics.FromImage(memBmp)              'そのメモリ上のグラフィックをgPに
        'テキスト描画に際してはアンチエイリアスを有効にする
        gP.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias  'スクリーン直あて

        'センタリングフォーマットの生成　虫目的　はたして必要かな？
        Dim sf As New StringFormat
        sf.Alignment = StringAlignment.Center


        'サウンド面のバックイメージをビットマップメモリ上に描画
        gP.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        'ついならの縮小表示
        Dim Tra35hyokaSizeF As SizeF
        ' Every row's parts are shifted by TraSclBarPos.Y so scrolling moves the whole row
        ' together. The rows are drawn before the mask at 438, which covers them wherever the mask
        ' is not yellow.
        For i = 0 To Tra33syutudaiMax - 1
            gP.DrawImage(TraSclCellBMP, TraSclCellRect(i).X, TraSclCellRect(i).Y + TraSclBarPos.Y, TraSclCellRect(i).Width, TraSclCellRect(i).Height)

            'スピンを押すたびに16ピクセルあたまが上にあがるのだ

            Dim TraHyokaString As SizeF = New SizeF

            Dim StrSub As String            '一時退避

            Dim StrSubLen As Integer             '文字列
            ' One-digit numbers get a space so every label has three characters: 3 gives "Q 3" and
            ' 12 gives "Q12".
            StrSubLen = Len(CStr(i + 1))
            If StrSubLen = 1 Then
                StrSub = "Q " & (i + 1)
            Else
                StrSub = "Q" & (i + 1)
            End If

            TraHyokaString = gP.MeasureString(StrSub, fontQC2)

            ' The label is centered on a point 22 pixels right of the cell's left edge and
            ' centered vertically in the cell.
            gP.DrawString(StrSub, fontQC2, brushG, TraSclCellRect(i).X + (22 - TraHyokaString.Width / 2), TraSclCellRect(i).Y + TraSclCellRect(i).Height / 2 - TraHyokaString.Height / 2 + TraSclBarPos.Y)

            ' "○" or "×" in TraSeiHiBox picks the mark image. Any other value leaves the mark area
            ' empty.
            Select Case TraSeiHiBox(i)
                Case "○"
                    gP.DrawImage(Tra35maruBmp, Tra35maruBatuRect(i).X, Tra35maruBatuRect(i).Y + TraSclBarPos.Y, Tra35maruBatuRect(i).Width, Tra35maruBatuRect(i).Height)
                Case "×"
                    gP.DrawImage(Tra35batuBmp, Tra35maruBatuRect(i).X, Tra35maruBatuRect(i).Y + TraSclBarPos.Y, Tra35maruBatuRect(i).Width, Tra35maruBatuRect(i).Height)
            End Select
            gP.DrawImage(Tra35VoiceIconBmp(i), Tra35VoiceIconRect(i).X, Tra35VoiceIconRect(i).Y + TraSclBarPos.Y, Tra35VoiceIconRect(i).Width, Tra35VoiceIconRect(i).Height)
            gP.DrawImage(Tra35VideoIconBmp(i), Tra35VideoIconRect(i).X, Tra35VideoIconRect(i).Y + TraSclBarPos.Y, Tra35VideoIconRect(i).Width, Tra35VideoIconRect(i).Height)
            gP.DrawImage(Tra35MyFolderIconBmp(i), Tra35MyFolderIconRect(i).X, Tra35MyFolderIconRect(i).Y + TraSclBarPos.Y, Tra35MyFolderIconRect(i).Width, Tra35MyFolderIconRect(i).Height)

            ' Categories up to 2 show TraDB2str columns 4 and 6. Column 4 is centered in text rect
            ' 0, and column 6 starts at the left of text rect 2 and is centered vertically.
            If TraCategoryInt <= 2 Then
                '####ケース１#####
                '一番上の説明文を転送
                'インデックス = Tra35hyoka(要素数, 何列目, 何行目）　何列目が必要なのは1個にまとめた虫だから
                Tra35hyokaSizeF = New SizeF
                ' The size is measured first so the text can be centered on the middle of rect 0.
                Tra35hyokaSizeF = gP.MeasureString(TraDB2str(i, 4, 0), fontQa1)

                gP.DrawString(TraDB2str(i, 4, 0), fontQa1, brushG, Tra35TxetRect(i, 0).X + Tra35TxetRect(i, 0).Width / 2 - Tra35hyokaSizeF.Width / 2, Tra35TxetRect(i, 0).Y + Tra35TxetRect(i, 0).Height / 2 - Tra35hyokaSizeF.Height / 2 + TraSclBarPos.Y)

                '二番目の説明文を転送
                Tra35hyokaSizeF = gP.MeasureString(TraDB2str(i, 6, 0), fontQa3)
                gP.DrawString(TraDB2str(i, 6, 0), fontQa3, brushG, Tra35TxetRect(i, 2).X, Tra35TxetRect(i, 2).Y + Tra35TxetRect(i, 2).Height / 2 - Tra35hyokaSizeF.Height / 2 + TraSclBarPos.Y)
            Else
                '#####ケース３######
                '一番上の説明文を転送
                Dim tmputSizeF As SizeF
                ' Categories above 2 show column 0 through gCmnText.DrawTextKakkoRed, then column
                ' 9 one measured line height below it.
                tmputSizeF = gP.MeasureString(TraDB2str(i, 0, 0), fontTinginoR)
                Dim tmpputRect As Rectangle
                ' The box top is the middle of text rect 0, minus 0.8 of one line height, plus the
                ' scroll offset. Its width of 600 and height of 64 are fixed.
                tmpputRect = New Rectangle(Tra35TxetRect(i, 0).X, CInt(Tra35TxetRect(i, 0).Y + Tra35TxetRect(i, 0).Height / 2 - tmputSizeF.Height * 0.8 + TraSclBarPos.Y), 600, 64)

                gCmnText.DrawTextKakkoRed(gP, TraDB2str(i, 0, 0), fontTinginoR, brushG, tmpputRect)

                '二番目の説明文を転送
                gP.DrawString(TraDB2str(i, 9, 0), fontTinginoR, brushG, tmpputRect.X, tmpputRect.Y + tmputSizeF.Height)

            End If

        Next

        ' Counts "○" entries at indices 0 to 9 only, whatever Tra33syutudaiMax is. TraSeiHiBox
        ' must hold at least 10 entries. itmp starts at 0 as a local Integer.
        For i = 0 To 9
            If TraSeiHiBox(i) = "○" Then
                '正解数を数えてみる
                itmp = itmp + 1
            End If
        Next

        ' Yellow areas of the mask become transparent, so the list shows only through those areas.
        MaskpicBmp.MakeTransparent(Color.Yellow)
        gP.DrawImage(MaskpicBmp, 0, 0, Me.Width, Me.Height)

        ' The scroll bar base and thumb are drawn after the mask so it does not hide them.
        gP.DrawImage(TraSclBarBaseBMP(0), TraSclBarBaseRect(0))
        gP.DrawImage(TraSclBarBaseBMP(1), TraSclBarBaseRect(1))
        gP.DrawImage(TraSclBarBaseBMP(2), TraSclBarBaseRect(2))

        gP.DrawImage(TraSclBarBMP, TraSclBarRect)

        'メニュー
        gP.DrawImage(TraMenuBmp, TraMenuRect)
        '次のボタン転送（24）　**

        If Tra55compretSW Then
            gP.DrawImage(Tra55NextLvBmp, Tra55NextLvRect)
        Else
            gP.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
            gP.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        End If
        gP.DrawImage(Tra35toBoinmenuBmp, Tra35toBoinmenuRect)

        gP.DrawImage(Tra35toKisomenuBmp, Tra35toKisomenuRect)

        '問題出題管理カウンター転送

        gP.DrawImage(Tra33qcntBMP, TraQcntBaseRect)
        ' Shows the correct count and the total at the centered points TraQcntRect(1) and (2).
        ' Option Strict Off lets these Integers pass to DrawString as text.
        gP.DrawString(itmp, fontTuginokoto2, brushG, TraQcntRect(1).X, TraQcntRect(1).Y, sf)

        gP.DrawString(Tra33syutudaiMax, fontTuginokoto2, brushG, TraQcntRect(2).X, TraQcntRect(2).Y, sf)

        gP.DrawImage(Tra55HyokaBmp, Tra35hyokaRect)

        gP.DrawImage(Tra341ReverBMP, Tra341ReverRect)

        ' One copy of the finished frame to the screen, then the menu is drawn over it.
        gpcl.DrawImage(memBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        gpcl.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        Call scrContentsBase.PaintMenu(e, TraIndexStr)
        'メモリの解放
        fontQa1.Dispose()
        fontCnt1.Dispose()

        fontQa3.Dispose()
        fontTinginoR.Dispose()

        fontTuginokoto.Dispose()
        fontQalbl.Dispose()
        fontQC2.Dispose()
        fontTuginokoto2.Dispose()
        fontTuginokotoLBL.Dispose()
        brushG.Dispose()
        sf.Dispose()
        memBmp.Dispose()

        gP.Dispose()
    End Sub


End Class

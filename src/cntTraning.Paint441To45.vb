' Paints three training screens of the control. Each frame is composed in an off-screen bitmap the
' size of the control and copied onto the paint surface in a single DrawImage call, after which
' scrContentsBase.PaintMenu draws the shared menu directly over it. imagDsp441 shows the current
' question's choices with their play buttons. imagDsp442 shows the choices beside video playback
' controls. imagDsp45 shows a scrollable list of every question with its right/wrong mark and the
' score. All three read class-level bitmaps, rectangles, strings and counters filled elsewhere,
' and each releases its off-screen bitmap and its Graphics before returning.
Partial Class cntTraning
    Inherits System.Windows.Forms.UserControl


    '配列[ 1~30, 1~18,1~3] 1~30（問題数）, 1~18（1:問題番号 2:質問
    ' 3:選択肢1 4:選択肢2 5:選択肢3 6:選択肢4
    ' 7:正解番号 8:解説 9:キーワード 10:全文テキスト
    ' 11:日本語訳 12:音声ファイル 13:シンボルマーク
    ' 14:シンボルマーク番号 15:ビデオファイルマーク
    ' 16:画像マーク 17:ビデオファイル 18:保存フォルダ
    '1~3（1:正答 2:誤答）

    'Tra34 動作

    '質問（裏）

    'Tra342用



    '主要ボタン表示

    '画面下

    '主要ボタン表示

    Private Sub imagDsp441(ByVal e As PaintEventArgs)   '4-1-1　フレーズ選択 
        ' Draws the choice screen: background, menu header, question counter, target icons, an
        ' optional fill-in-the-blank sentence, then each choice with its text, a smaller line
        ' beneath it and two play buttons. Everything goes into AnsBmp first and is copied to
        ' e.Graphics in one call, so the screen is not shown half-drawn.
        Dim StrW As SolidBrush
        Dim StrBK As SolidBrush  '作成文字色
        Dim StrGY As SolidBrush  '作成文字色
        Dim StrLGY As SolidBrush  '作成文字色
        Dim StrLGN As SolidBrush '淡緑用
        Dim StrPK As SolidBrush '薄赤用
        Dim StrCY As SolidBrush '水色用
        Dim StrOR As SolidBrush '橙色用
        Dim StrR As SolidBrush '赤用

        Dim gh3 As Graphics '作成イメージ描画面
        Dim grCanvas As Graphics

        Dim AnsBmp As Bitmap

        Dim StrS15BF As Font  '作成フォント
        Dim StrS15RF As Font  '作成フォント
        Dim StrS20BF As Font  '作成フォント
        Dim StrS13ROF As Font  '作成フォント
        Dim StrS12BF As Font  '作成フォント
        Dim StrS12RF As Font  '作成フォント
        Dim StrS9BF As Font  '作成フォント
        Dim StrS10RF As Font  '作成フォント

        Dim PenBK As Pen '作成ペン
        Dim sft As New StringFormat
        Dim sft2 As New StringFormat
        StrS15BF = New Font("Times New Roman", PointToPixel(44), FontStyle.Bold, GraphicsUnit.Pixel)
        StrS15RF = New Font("Times New Roman", PointToPixel(40), FontStyle.Bold, GraphicsUnit.Pixel)
        StrS20BF = New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)

        StrS13ROF = New Font("Lucida Sans Unicode", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)
        StrS12BF = New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        StrS9BF = New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)


        PenBK = New Pen(Color.Black)
        StrW = New SolidBrush(Color.White)
        StrBK = New SolidBrush(Color.FromArgb(64, 64, 64)) '作成文字色
        StrLGY = New SolidBrush(Color.LightGray)
        StrLGN = New SolidBrush(Color.LightGreen)
        StrPK = New SolidBrush(Color.Pink)
        StrCY = New SolidBrush(Color.Cyan)
        StrOR = New SolidBrush(Color.Orange)
        StrR = New SolidBrush(Color.Red)
        grCanvas = e.Graphics

        ' The frame is composed here at the control's full size. It can be disposed at the end
        ' because its pixels have already been copied to the canvas by then.
        AnsBmp = New Bitmap(Me.Width, Me.Height)
        gh3 = Graphics.FromImage(AnsBmp)
        gh3.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        gh3.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        sft.Alignment = StringAlignment.Center
        sft2.Alignment = StringAlignment.Far

        gh3.DrawImage(TraMenuBmp, TraMenuRect)
        ' The class image sits immediately right of the menu image (X plus menu width), and the
        ' MaruNo image sits right of that; both are one pixel higher than the menu.
        gh3.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, _
                                        TramenuClassBMP.Width, TramenuClassBMP.Height)
        gh3.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, _
                                        TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        ' Tra33qcnt is zero-based, so one is added for display. With Tra33qcnt = 0 and
        ' Tra33syutudaiMax = 10 this draws "1/10", centered on TraQcntRect(0).X by sft.
        gh3.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, StrS12BF, StrBK, TraQcntRect(0).X, TraQcntRect(0).Y, sft)

        'target 挿入

        Dim TargetIcon As Bitmap = My.Resources.target_baseA

        ' target_baseA is placed so its right edge touches the left edge of TraTargetIconBaseRect.
        ' target_baseB, drawn next, starts at that rectangle's right edge, so the two frame the
        ' icon row drawn by the loop.
        gh3.DrawImage(TargetIcon, TraTargetIconBaseRect.X - TargetIcon.Width, TraTargetIconBaseRect.Y, _
            TargetIcon.Width, TargetIcon.Height)
        ' Each resource image is disposed right after drawing, and the variable is then reused for
        ' the second image.
        TargetIcon.Dispose()
        TargetIcon = My.Resources.target_baseB
        gh3.DrawImage(TargetIcon, TraTargetIconBaseRect.X + TraTargetIconBaseRect.Width, TraTargetIconBaseRect.Y, _
            TargetIcon.Width, TargetIcon.Height)
        TargetIcon.Dispose()


        Dim i As Integer

        For i = 0 To TraTargetIconCnt - 1
            gh3.DrawImage(TraTargetIconBMP(i), TraTargetIconRect(i))
        Next i

        Dim SclStr() As String, Space_cnt1 As Integer, Space_cnt2 As Integer
        Dim Wstr As String, st As Integer, W1Txtsize As SizeF, W2Txtsize As SizeF, W3Txtsize As SizeF
        ' For class 2 the sentence in Tra33Musikuistr is drawn with its parenthesized part
        ' replaced by a light gray box of the same measured size, leaving a blank in the sentence.
        If TraClassInt = 2 Then

            Dim WidCharStart As Integer
            ReDim SclStr(2)

            st = Len(Tra33Musikuistr)

            ' The scan keeps the last position of "(" and of ")", 1-based as Mid expects. The
            ' string must contain "(" before ")"; otherwise Mid gets a length below zero and
            ' raises an error.
            For i = 1 To st
                Wstr = Mid(Tra33Musikuistr, i, 1)
                Select Case Wstr
                    Case "("
                        Space_cnt1 = i
                    Case ")"
                        Space_cnt2 = i
                End Select
            Next
            ' Example: "I (am) here" has length 11 with "(" at 3 and ")" at 6. This gives "I ",
            ' then "am" (Mid from 4, length 2), then " here" (Mid from 7, length 5); the
            ' parentheses themselves are dropped.
            SclStr(0) = Mid(Tra33Musikuistr, 1, Space_cnt1 - 1)
            SclStr(1) = Mid(Tra33Musikuistr, Space_cnt1 + 1, Space_cnt2 - Space_cnt1 - 1)
            SclStr(2) = Mid(Tra33Musikuistr, Space_cnt2 + 1, st - Space_cnt2)

            W1Txtsize = New SizeF
            W2Txtsize = New SizeF
            W3Txtsize = New SizeF

            W1Txtsize = gh3.MeasureString(SclStr(0), StrS20BF)
            W2Txtsize = gh3.MeasureString(SclStr(1), StrS20BF)
            W3Txtsize = gh3.MeasureString(SclStr(2), StrS20BF)

            ' Tra33MusikuiRect.X is treated as the center: the start is X minus half the summed
            ' widths, rounded to Integer. For example, X = 500 with widths 120, 60 and 100 starts
            ' the text at 360, the gray box at 480 and the tail at 540.
            WidCharStart = Tra33MusikuiRect.X - (W1Txtsize.Width + W2Txtsize.Width + W3Txtsize.Width) / 2
            gh3.DrawString(SclStr(0), StrS20BF, StrBK, WidCharStart, Tra33MusikuiRect.Y)
            gh3.FillRectangle(StrLGY, WidCharStart + W1Txtsize.Width, Tra33MusikuiRect.Y, W2Txtsize.Width, W2Txtsize.Height)
            gh3.DrawString(SclStr(2), StrS20BF, StrBK, WidCharStart + W1Txtsize.Width + W2Txtsize.Width, Tra33MusikuiRect.Y)

        End If

        W1Txtsize = New SizeF
        W2Txtsize = New SizeF
        ' Each choice is laid out as two lines, the Tra33Qstr text and the Tra33Hstr text beneath
        ' it, vertically centered as a block in Tra33QRect(i): top = Y + Height/2 - (h1 + h2)/2.
        ' For Y = 100, Height = 80, h1 = 40 and h2 = 20, the first line starts at 110 and the
        ' second at 150.
        For i = 0 To Tra33qTaku - 1
            W1Txtsize = gh3.MeasureString(Tra33Qstr(i), StrS15BF)
            W2Txtsize = gh3.MeasureString(Tra33Hstr(i), StrS13ROF)
            gh3.DrawImage(Tra33QBMP(i), Tra33QRect(i))
            st = Len(Tra33Qstr(i))
            ' Texts of six or more characters are squeezed to 80% width. The origin is moved to
            ' the center point, the X axis is scaled, and the string is drawn centered at 0,0 so
            ' it stays centered after scaling. ResetTransform must follow, or every later drawing
            ' would stay shifted and compressed.
            If st >= 6 Then
                gh3.TranslateTransform(Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + ((Tra33QRect(i).Height / 2) - (W1Txtsize.Height + W2Txtsize.Height) / 2))
                gh3.ScaleTransform(0.8, 1)
                gh3.DrawString(Tra33Qstr(i), StrS15BF, StrBK, 0, 0, sft)
                gh3.ResetTransform()
            Else
                gh3.DrawString(Tra33Qstr(i), StrS15BF, StrBK, Tra33QRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + ((Tra33QRect(i).Height / 2) - (W1Txtsize.Height + W2Txtsize.Height) / 2), sft)
            End If
            ' The second line takes its X from Tra33HRect(i) and its half-width offset from
            ' Tra33QRect(i). It sits exactly one first-line height below the first line's top.
            gh3.DrawString(Tra33Hstr(i), StrS13ROF, StrBK, Tra33HRect(i).X + (Tra33QRect(i).Width / 2), Tra33QRect(i).Y + ((Tra33QRect(i).Height / 2) - (W1Txtsize.Height + W2Txtsize.Height) / 2) + W1Txtsize.Height, sft)

            ' Each choice has two play buttons, each drawn from its own bitmap and rectangle array
            ' indexed by the choice number.
            gh3.DrawImage(Tra341playMBMP(i), Tra341playMRect(i))

            gh3.DrawImage(Tra341playFBMP(i), Tra341playFRect(i))

        Next
        gh3.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        gh3.DrawImage(Tra34visualcochBMP, Tra34visualcochRect)

        ' The composed frame reaches the screen in this one call; nothing drawn on gh3 after it
        ' would be visible.
        grCanvas.DrawImage(AnsBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        ' Set after the copy, so it affects only text drawn later on e.Graphics, not the bitmap
        ' already composed with gh3's own hint.
        grCanvas.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' Called after the copy so the menu is layered over the frame; moving it earlier would let
        ' the frame cover it.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        StrS20BF.Dispose()
        StrS15BF.Dispose()
        StrS15RF.Dispose()
        StrS13ROF.Dispose()
        StrS12BF.Dispose()
        StrS9BF.Dispose()
        sft.Dispose()
        sft2.Dispose()
        PenBK.Dispose()
        StrLGY.Dispose()
        StrLGN.Dispose()
        StrPK.Dispose()
        StrCY.Dispose()
        StrOR.Dispose()
        StrR.Dispose()
        StrW.Dispose()
        StrBK.Dispose()
        AnsBmp.Dispose()
        gh3.Dispose()

    End Sub

    ''' <summary>
    ''' Draws the video screen: the same header, counter and target icons as imagDsp441, then the
    ''' video base, play button, progress and volume bars with their thumbs, one button per choice
    ''' with its text, and a return button.
    ''' </summary>
    Private Sub imagDsp442(ByVal e As PaintEventArgs)  '4-1:訓練Q16文型整理（詳細画面）2
        Dim StrBK As SolidBrush  '作成文字色
        Dim gh3 As Graphics '作成イメージ描画面
        Dim grCanvas As Graphics

        Dim AnsBmp As Bitmap

        Dim StrS12BF As Font  '作成フォント
        Dim StrS12RF As Font  '作成フォント
        Dim StrS9BF As Font  '作成フォント
        Dim i As Integer

        StrS12BF = New Font("Times New Roman", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        StrS12RF = New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        StrS9BF = New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)

        StrBK = New SolidBrush(Color.FromArgb(64, 64, 64)) '作成文字色

        grCanvas = e.Graphics

        AnsBmp = New Bitmap(Me.Width, Me.Height)

        gh3 = Graphics.FromImage(AnsBmp)
        gh3.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        Dim sft As New StringFormat
        sft.Alignment = StringAlignment.Center

        gh3.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        gh3.DrawImage(TraMenuBmp, TraMenuRect)
        gh3.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, _
                                        TramenuClassBMP.Width, TramenuClassBMP.Height)
        gh3.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, _
                                        TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        gh3.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, StrS12RF, StrBK, TraQcntRect(0).X, TraQcntRect(0).Y, sft)

        Dim TargetIcon As Bitmap = My.Resources.target_baseA

        gh3.DrawImage(TargetIcon, TraTargetIconBaseRect.X - TargetIcon.Width, TraTargetIconBaseRect.Y, _
            TargetIcon.Width, TargetIcon.Height)
        TargetIcon.Dispose()

        TargetIcon = My.Resources.target_baseB

        gh3.DrawImage(TargetIcon, TraTargetIconBaseRect.X + TraTargetIconBaseRect.Width, TraTargetIconBaseRect.Y, _
            TargetIcon.Width, TargetIcon.Height)
        TargetIcon.Dispose()

        For i = 0 To TraTargetIconCnt - 1
            gh3.DrawImage(TraTargetIconBMP(i), TraTargetIconRect(i))
        Next i

        'ビデオ再生関係
        gh3.DrawImage(TravideoBaseBmp, TraVideoBaseRect)  'ベース
        gh3.DrawImage(TravideoPlayBmp, TraVideoPlayRect)  'ビデオスタートボタン
        'ビデオプログレスーバー
        gh3.DrawImage(TravideoPlogBmp, TraVideoPlogRect.X, TraVideoPlogRect.Y, TraVideoPlogBtnRect.X - TraVideoPlogRect.X + 1, TraVideoPlogRect.Height)
        'ビデオボリュウムーバー
        gh3.DrawImage(TravideoVolmBmp, TraVideoVolmRect.X, TraVideoVolmRect.Y, TraVideoVolmBtnRect.X - TraVideoVolmRect.X + 1, TraVideoVolmRect.Height)

        ' Yellow in the thumb bitmaps is made transparent in place on the shared bitmap at each
        ' paint, so only the thumb shape is drawn over the bar.
        TravideoPlogBtnBmp.MakeTransparent(Color.Yellow)
        gh3.DrawImage(TravideoPlogBtnBmp, TraVideoPlogBtnRect)  'ビデオプログレスーバーボタン

        TravideoVolmBtnBmp.MakeTransparent(Color.Yellow)
        gh3.DrawImage(TravideoVolmBtnBmp, TraVideoVolmBtnRect)  'ビデオボリュウムーバーボタン

        Dim w1Txtsize As SizeF
        w1Txtsize = New SizeF

        ' Each choice text is centered on its button: X at the button's horizontal middle via sft,
        ' and Y at the vertical middle minus half the measured text height.
        For i = 0 To Tra33qTaku - 1
            w1Txtsize = gh3.MeasureString(Tra33Qstr(i), StrS12BF)
            gh3.DrawImage(Tra342PlayBmp(i), Tra342PlayRect(i))
            gh3.DrawString(Tra33Qstr(i), StrS12BF, StrBK, Tra342PlayRect(i).X + (Tra342PlayRect(i).Width / 2), Tra342PlayRect(i).Y + _
                           ((Tra342PlayRect(i).Height / 2) - w1Txtsize.Height / 2), sft)

        Next i

        gh3.DrawImage(Tra342ReturnBmp, Tra342ReturnRect)

        grCanvas.DrawImage(AnsBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        grCanvas.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        ' As in imagDsp441, the frame has already been copied, so the menu drawn here lands on top
        ' of it.
        scrContentsBase.PaintMenu(e, TraIndexStr)

        StrS12BF.Dispose()
        StrS12RF.Dispose()
        StrS9BF.Dispose()
        StrBK.Dispose()
        sft.Dispose()
        AnsBmp.Dispose()
        gh3.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the result list: one row per question scrolled by TraSclBarPos.Y, then a mask, the
    ''' scroll bar, the menu header, navigation buttons and the count of correct answers over the
    ''' total. Which bar parts, header images and buttons appear depends on TraCategoryInt and
    ''' TraMaruNoInt.
    ''' </summary>
    Private Sub imagDsp45(ByVal e As PaintEventArgs)  '4-1:訓練タテスクロール画面
        Dim StrS16BF As Font = New Font("Times New Roman", PointToPixel(16), FontStyle.Bold, GraphicsUnit.Pixel)  '作成フォント
        Dim StrW As SolidBrush
        Dim StrB As SolidBrush  '総合頭文字色
        Dim StrBK As SolidBrush  '作成文字色
        Dim StrGY As SolidBrush  '作成文字色
        Dim StrLGY As SolidBrush  '作成文字色
        Dim StrGR As SolidBrush '蛍光色用
        Dim StrR As SolidBrush '赤用
        Dim StrW25BF As Font  '作成フォント
        Dim StrW18RF As Font  '作成フォント
        Dim StrW18BF As Font  '作成フォント
        Dim StrW12BF As Font  '作成フォント
        Dim StrS13ROF As Font = New Font("Lucida Sans Unicode", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)  '作成フォント
        Dim StrS10RF As Font = New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)  '作成フォント
        Dim StrS12BF As Font  '作成フォント
        Dim StrS13RMGF As Font  '作成フォント
        Dim st As Integer
        Dim i As Integer
        Dim Solicnt As Integer
        Dim StrS12RMGF As Font  '作成フォント

        Dim PenGY As Pen '作成ペン
        Dim PenB As Pen '総合強調画面用ペン
        Dim PenBl As Pen '総合強調画面用ペン
        Dim gh3 As Graphics '作成イメージ描画面
        Dim grCanvas As Graphics
        Dim AnsBmp As Bitmap
        Dim StrS9BF As Font  '作成フォント
        Dim StrS10ROF As Font  '作成フォント
        Dim StrS12RF As Font  '作成フォント
        Dim StrS15BF As Font  '作成フォント
        Dim StrS20BF As Font  '作成フォント
        Dim sft As New StringFormat
        StrS12RMGF = New Font("MS ゴシック", PointToPixel(12), FontStyle.Regular, GraphicsUnit.Pixel)
        StrS9BF = New Font("MS Pゴシック", PointToPixel(9), FontStyle.Bold, GraphicsUnit.Pixel)
        StrS10ROF = New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)  '概念名
        StrS20BF = New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)
        StrS12BF = New Font("MS Pゴシック", PointToPixel(12), FontStyle.Bold, GraphicsUnit.Pixel)
        StrS15BF = New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)  '概念名

        StrBK = New SolidBrush(Color.FromArgb(64, 64, 64)) '作成文字色
        sft.Alignment = StringAlignment.Center
        grCanvas = e.Graphics

        AnsBmp = New Bitmap(Me.Width, Me.Height)
        gh3 = Graphics.FromImage(AnsBmp)
        gh3.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        gh3.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        ' Every row drawing adds TraSclBarPos.Y to its Y, so changing that one offset scrolls all
        ' rows together. Rows are drawn for indices 0 to Tra33syutudaiMax - 1, so every per-row
        ' array must hold at least that many entries.
        For i = 0 To Tra33syutudaiMax - 1  '枠数から動作

            gh3.DrawImage(TraSclCellBMP, TraSclCellRect(i).X, _
                          TraSclCellRect(i).Y + TraSclBarPos.Y, _
                          TraSclCellRect(i).Width, _
                          TraSclCellRect(i).Height)

            Dim CellTextBase As SizeF
            CellTextBase = New SizeF

            Dim CellText As String
            Dim Cellstr As Integer

            ' One-digit numbers get a space after "Q" so labels keep the same character count, as
            ' in "Q 5" beside "Q12", and line up in the fixed-pitch font. Each label is centered
            ' on X + 22 of its cell.
            Cellstr = Len(CStr(i + 1))
            If Cellstr = 1 Then
                CellText = "Q " & i + 1
            Else
                CellText = "Q" & i + 1
            End If

            CellTextBase = gh3.MeasureString(CellText, StrS12RMGF)
            gh3.DrawString(CellText, StrS12RMGF, StrBK, _
                        TraSclCellRect(i).X + (22 - CellTextBase.Width / 2), _
                        TraSclCellRect(i).Y + (TraSclCellRect(i).Height / 2 - CellTextBase.Height / 2) + TraSclBarPos.Y)

            ' "○" draws the correct mark and "×" the wrong mark; any other value leaves the mark
            ' slot empty.
            Select Case TraSeiHiBox(i)

                Case "○"
                    gh3.DrawImage(Tra35maruBmp, Tra35maruBatuRect(i).X, Tra35maruBatuRect(i).Y + TraSclBarPos.Y, _
                                  Tra35maruBatuRect(i).Width, Tra35maruBatuRect(i).Height)

                Case "×"
                    gh3.DrawImage(Tra35batuBmp, Tra35maruBatuRect(i).X, Tra35maruBatuRect(i).Y + TraSclBarPos.Y, _
                                  Tra35maruBatuRect(i).Width, Tra35maruBatuRect(i).Height)

            End Select

            gh3.DrawImage(Tra35VoiceIconBmp(i), Tra35VoiceIconRect(i).X, Tra35VoiceIconRect(i).Y + TraSclBarPos.Y, _
                          Tra35VoiceIconRect(i).Width, Tra35VoiceIconRect(i).Height)
            gh3.DrawImage(Tra35VideoIconBmp(i), Tra35VideoIconRect(i).X, Tra35VideoIconRect(i).Y + TraSclBarPos.Y, _
                          Tra35VideoIconRect(i).Width, Tra35VideoIconRect(i).Height)
            gh3.DrawImage(Tra35MyFolderIconBmp(i), Tra35MyFolderIconRect(i).X, Tra35MyFolderIconRect(i).Y + TraSclBarPos.Y, _
                          Tra35MyFolderIconRect(i).Width, Tra35MyFolderIconRect(i).Height)

            ' For class 1 three fields are drawn. The first two are centered in both directions in
            ' their text rectangles; the third is left-aligned and centered only vertically.
            If TraClassInt = 1 Then '93訓練内容

                Dim W1Txtsize As SizeF
                W1Txtsize = New SizeF
                W1Txtsize = gh3.MeasureString(TraDB2str(i, 4, 0), StrS16BF)
                gh3.DrawString(TraDB2str(i, 4, 0), StrS16BF, StrBK, _
                               Tra35TxetRect(i, 0).X + (Tra35TxetRect(i, 0).Width / 2 - W1Txtsize.Width / 2), _
                               Tra35TxetRect(i, 0).Y + (Tra35TxetRect(i, 0).Height / 2 - W1Txtsize.Height / 2) + TraSclBarPos.Y)

                W1Txtsize = gh3.MeasureString(TraDB2str(i, 5, 0), StrS13ROF)
                gh3.DrawString(TraDB2str(i, 5, 0), StrS13ROF, StrBK, _
                               Tra35TxetRect(i, 1).X + (Tra35TxetRect(i, 1).Width / 2 - W1Txtsize.Width / 2), _
                                Tra35TxetRect(i, 1).Y + (Tra35TxetRect(i, 1).Height / 2 - W1Txtsize.Height / 2) + TraSclBarPos.Y)


                W1Txtsize = gh3.MeasureString(TraDB2str(i, 6, 0), StrS10RF)

                gh3.DrawString(TraDB2str(i, 6, 0), StrS10RF, StrBK, _
                               Tra35TxetRect(i, 2).X, _
                               Tra35TxetRect(i, 2).Y + (Tra35TxetRect(i, 2).Height / 2 - W1Txtsize.Height / 2) + TraSclBarPos.Y)


            Else  '基本会話も和訳読み込み

                Dim W1Txtsize As SizeF

                ' Otherwise TraDB2str(i, 0, 0) is passed to gCmnText.DrawTextKakkoRed inside a 600
                ' x 64 box whose top sits 0.8 of a line height above the row's vertical middle.
                ' TraDB2str(i, 9, 0) is then drawn one measured line height below that top.
                W1Txtsize = gh3.MeasureString(TraDB2str(i, 0, 0), StrS10ROF)
                Dim Txtpos As Rectangle
                Txtpos = New Rectangle(Tra35TxetRect(i, 0).X, Tra35TxetRect(i, 0).Y + (Tra35TxetRect(i, 0).Height / 2) - (W1Txtsize.Height * 0.8) + TraSclBarPos.Y, 600, 64)
                gCmnText.DrawTextKakkoRed(gh3, TraDB2str(i, 0, 0), StrS10ROF, StrBK, Txtpos)

                gh3.DrawString(TraDB2str(i, 9, 0), StrS10ROF, StrBK, _
                               Txtpos.X, Txtpos.Y + W1Txtsize.Height)

            End If

        Next i


        ' Entries 0 to Tra33syutudaiMax - 1 are counted, one per row shown above.
        For i = 0 To Tra33syutudaiMax - 1
            ' Solicnt starts at 0 and counts only "○" entries. With 7 of 10 rows marked "○", the
            ' counter later shows 7 and 10.
            If TraSeiHiBox(i) = "○" Then Solicnt += 1
        Next

        ' The mask is drawn after all rows with its yellow made transparent, so its other pixels
        ' cover the rows beneath them. The bars, menu and buttons are drawn after it and stay on
        ' top.
        MaskpicBmp.MakeTransparent(Color.Yellow)
        gh3.DrawImage(MaskpicBmp, 0, 0, Me.Width, Me.Height)

        ' Category 3 draws all three bar-base images plus the scroll thumb; any other category
        ' draws only the first base image.
        If TraCategoryInt = 3 Then  '挿入位置変更
            gh3.DrawImage(TraSclBarBaseBMP(0), TraSclBarBaseRect(0))
            gh3.DrawImage(TraSclBarBaseBMP(1), TraSclBarBaseRect(1))
            gh3.DrawImage(TraSclBarBaseBMP(2), TraSclBarBaseRect(2))
            gh3.DrawImage(TraSclBarBMP, TraSclBarRect)
        Else
            gh3.DrawImage(TraSclBarBaseBMP(0), TraSclBarBaseRect(0))
        End If

        'メニュー
        If TraCategoryInt = 3 Then
            ' In category 3 only the menu image is drawn; otherwise the class and MaruNo images
            ' follow it, placed as on the other screens.
            gh3.DrawImage(TraMenuBmp, TraMenuRect)
        Else
            gh3.DrawImage(TraMenuBmp, TraMenuRect)
            gh3.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, _
                                        TramenuClassBMP.Width, TramenuClassBMP.Height)
            gh3.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, _
                                        TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)
        End If

        If TraCategoryInt = 3 Then  'テスト以外削除
            ' Tra35hyokaBmp is drawn only in category 3.
            gh3.DrawImage(Tra35hyokaBmp, Tra35hyokaRect)
        End If

        gh3.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)  'やり直し

        If TraMaruNoInt <> 3 Then  'レベル３以外は表示
            ' Any value of TraMaruNoInt other than 3, including 0, shows this button.
            gh3.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)  '次のレベルに進む
        End If
        gh3.DrawImage(Tra35toBoinmenuBmp, Tra35toBoinmenuRect)  '文型一覧に戻る
        gh3.DrawImage(Tra35toKisomenuBmp, Tra35toKisomenuRect)  '基本メニューに戻る

        gh3.DrawImage(Tra33qcntBMP, TraQcntBaseRect)
        ' Solicnt and Tra33syutudaiMax are Integers converted to text by DrawString. They are
        ' centered on TraQcntRect(1) and TraQcntRect(2) over the Tra33qcntBMP base drawn just
        ' before.
        gh3.DrawString(Solicnt, StrS12BF, StrBK, TraQcntRect(1).X, TraQcntRect(1).Y, sft)
        gh3.DrawString(Tra33syutudaiMax, StrS12BF, StrBK, TraQcntRect(2).X, TraQcntRect(2).Y, sft)

        gh3.DrawImage(Tra341ReverBMP, Tra341ReverRect)

        ' As on the other screens, the frame is copied once, and PaintMenu then draws over it on
        ' e.Graphics.
        grCanvas.DrawImage(AnsBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)
        grCanvas.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        scrContentsBase.PaintMenu(e, TraIndexStr)

        StrS16BF.Dispose()
        StrS12RMGF.Dispose()
        StrS9BF.Dispose()
        StrS12BF.Dispose()
        StrS15BF.Dispose()
        StrBK.Dispose()
        sft.Dispose()
        StrS13ROF.Dispose()
        StrS10RF.Dispose()
        StrS10ROF.Dispose()
        StrS20BF.Dispose()
        AnsBmp.Dispose()
        gh3.Dispose()

    End Sub
End Class

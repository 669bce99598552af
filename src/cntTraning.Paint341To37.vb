' Paints four screens of the training control: a question board with answer tiles, a video-player
' board, a scrollable results list, and a page that shows Tra37seisekiBmp with the user's name.
' Each routine takes the PaintEventArgs of a paint event and composes the whole frame on an
' off-screen bitmap the size of the control, starting from BakpicBmp. It copies the client area to
' e.Graphics in one call, then lets scrContentsBase.PaintMenu draw over it. Layout comes from the
' class's Rect fields and images from its Bmp fields, which must already be loaded; counters such
' as Tra33qTaku and Tra33syutudaiMax bound the loops. The fonts, brushes and formats each routine
' creates are disposed before it returns.
Partial Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '' トレーニングボード 3_2

    '' トレーニングボード 3_1

    '' トレーニングボード 3.3.1/3.3.2

    '' トレーニングボード 3.4.1

    '' トレーニングボード 3.4.2
    '' ビデオ再生用
    '' 再生用

    '' トレーニングボード 3.5

    '' トレーニングボード 3.6

    Private Sub imagDsp341(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Paints the board for the current question: title bar, question counter, target icons, an
        ' optional description with its bracketed part masked, and one tile per answer choice with
        ' its text, hint and two play buttons.
        Dim canvasBmp As System.Drawing.Bitmap
        Dim darkBrush, cyanBrush, greenBrush, grayBrush, orangeBrush, pinkBrush, redBrush, whiteBrush As System.Drawing.SolidBrush
        Dim cntFont As System.Drawing.Font
        Dim screenG As System.Drawing.Graphics = e.Graphics
        Dim canvasG As System.Drawing.Graphics
        Dim smallFont As System.Drawing.Font
        ' Sizes are given in points, converted by Module1.PointToPixel and created with
        ' GraphicsUnit.Pixel, so the drawn size follows that conversion rather than the DPI of the
        ' Graphics.
        Dim questionFont As New System.Drawing.Font("Times New Roman", Module1.PointToPixel(44.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim questionSubFont As New System.Drawing.Font("Times New Roman", Module1.PointToPixel(40.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim descFont As New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(20.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim idx As Integer
        Dim blackPen As System.Drawing.Pen
        Dim hintFont As New System.Drawing.Font("Lucida Sans Unicode", Module1.PointToPixel(12.0F), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        cntFont = New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(12.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        smallFont = New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(9.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        blackPen = New System.Drawing.Pen(System.Drawing.Color.Black)
        whiteBrush = New System.Drawing.SolidBrush(System.Drawing.Color.White)
        darkBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(64, 64, 64))
        grayBrush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)
        greenBrush = New System.Drawing.SolidBrush(System.Drawing.Color.LightGreen)
        pinkBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Pink)
        cyanBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Cyan)
        orangeBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Orange)
        redBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Red)
        ' The canvas matches the full control size; everything is drawn here first and copied to
        ' the screen in a single call near the end, so the screen receives only the finished
        ' frame.
        canvasBmp = New System.Drawing.Bitmap(Me.Width, Me.Height)
        canvasG = System.Drawing.Graphics.FromImage(canvasBmp)
        canvasG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' The background goes first and every later draw lands on top of it, so the order of the
        ' draws below decides what covers what.
        canvasG.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        Dim centerFmt As New System.Drawing.StringFormat()
        centerFmt.Alignment = System.Drawing.StringAlignment.Center
        Dim farFmt As New System.Drawing.StringFormat()
        farFmt.Alignment = System.Drawing.StringAlignment.Far

        'タイトルバー
        canvasG.DrawImage(TraMenuBmp, TraMenuRect)
        ' The class image sits directly right of the menu bar and the number image right of that,
        ' both raised one pixel; their own bitmap widths set the spacing.
        canvasG.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, TramenuClassBMP.Width, TramenuClassBMP.Height)
        canvasG.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)
        '問題回数
        canvasG.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, cntFont, darkBrush, TraQcntRect(0).X, TraQcntRect(0).Y, centerFmt)

        'ターゲットアイコン
        Dim baseBmp As System.Drawing.Bitmap = My.Resources.target_baseA
        ' Base image A is placed so its right edge meets the left side of TraTargetIconBaseRect,
        ' and B starts at that rectangle's right side, framing the icons drawn in the loop.
        canvasG.DrawImage(baseBmp, TraTargetIconBaseRect.X - baseBmp.Width, TraTargetIconBaseRect.Y, baseBmp.Width, baseBmp.Height)
        ' Each My.Resources access creates a new Bitmap, so disposing it right after drawing
        ' releases only this copy.
        baseBmp.Dispose()
        baseBmp = My.Resources.target_baseB
        canvasG.DrawImage(baseBmp, TraTargetIconBaseRect.X + TraTargetIconBaseRect.Width, TraTargetIconBaseRect.Y, baseBmp.Width, baseBmp.Height)
        baseBmp.Dispose()
        Dim qLen As Integer
        ' openPos and closePos start at 0 on every call and are set only by the bracket scan
        ' below.
        Dim openPos, closePos As Integer
        For idx = 0 To TraTargetIconCnt - 1
            canvasG.DrawImage(TraTargetIconBMP(idx), TraTargetIconRect(idx))
        Next

        '問題説明（括弧内は伏せる）
        If TraClassInt = 2 Then
            Dim parts(2) As String
            Dim descLen As Integer = Len(Tra33Musikuistr)
            Dim ch As String
            ' The scan keeps the position of the last '(' and the last ')' in the string; the
            ' split below needs a '(' that comes before a ')'.
            For pos As Integer = 1 To descLen
                ch = Mid(Tra33Musikuistr, pos, 1)
                Select Case ch
                    Case "("
                        openPos = pos
                    Case ")"
                        closePos = pos
                End Select
            Next
            ' Example: for "ab(cd)e", openPos = 3, closePos = 6 and descLen = 7, giving the parts
            ' "ab", "cd" and "e"; the brackets themselves are not drawn.
            parts(0) = Mid(Tra33Musikuistr, 1, openPos - 1)
            parts(1) = Mid(Tra33Musikuistr, openPos + 1, closePos - openPos - 1)
            parts(2) = Mid(Tra33Musikuistr, closePos + 1, descLen - closePos)
            Dim frontSize As New System.Drawing.SizeF
            Dim midSize As New System.Drawing.SizeF
            Dim backSize As New System.Drawing.SizeF
            frontSize = canvasG.MeasureString(parts(0), descFont)
            midSize = canvasG.MeasureString(parts(1), descFont)
            backSize = canvasG.MeasureString(parts(2), descFont)
            ' The three pieces are laid end to end and centered on Tra33MusikuiRect.X: startX is
            ' that X minus half their combined width, e.g. widths 100, 40 and 60 around X = 400
            ' give startX = 300.
            Dim startX As Integer = CInt(Tra33MusikuiRect.X - (frontSize.Width + midSize.Width + backSize.Width) / 2.0F)
            canvasG.DrawString(parts(0), descFont, darkBrush, startX, Tra33MusikuiRect.Y)
            ' The hidden part is measured so the gray box keeps its exact width and height; its
            ' own text is not drawn.
            canvasG.FillRectangle(grayBrush, startX + frontSize.Width, Tra33MusikuiRect.Y, midSize.Width, midSize.Height)
            canvasG.DrawString(parts(2), descFont, darkBrush, startX + frontSize.Width + midSize.Width, Tra33MusikuiRect.Y)
        End If

        '問題文・日本語・再生ボタン
        Dim qSize As New System.Drawing.SizeF
        Dim hSize As New System.Drawing.SizeF
        ' One tile per answer choice, Tra33qTaku in all; each array indexed by idx must hold at
        ' least that many entries.
        For idx = 0 To Tra33qTaku - 1
            ' Both strings are measured first so the question and its hint can be stacked and the
            ' pair centered vertically in the tile: the top of the pair is the tile's center Y
            ' minus half of qSize.Height + hSize.Height.
            qSize = canvasG.MeasureString(Tra33Qstr(idx), questionFont)
            hSize = canvasG.MeasureString(Tra33Hstr(idx), hintFont)
            canvasG.DrawImage(Tra33QBMP(idx), Tra33QRect(idx))
            qLen = Len(Tra33Qstr(idx))
            ' Texts of six or more characters are squeezed horizontally to 80%: the origin moves
            ' to the anchor point, X is scaled by 0.8, the string is drawn centered at (0, 0), and
            ' ResetTransform restores the identity so the following draws are not scaled.
            If qLen >= 6 Then
                canvasG.TranslateTransform(Tra33QRect(idx).X + Tra33QRect(idx).Width / 2, Tra33QRect(idx).Y + Tra33QRect(idx).Height / 2 - (qSize.Height + hSize.Height) / 2)
                canvasG.ScaleTransform(0.8F, 1.0F)
                canvasG.DrawString(Tra33Qstr(idx), questionFont, darkBrush, 0, 0, centerFmt)
                canvasG.ResetTransform()
            Else
                canvasG.DrawString(Tra33Qstr(idx), questionFont, darkBrush, Tra33QRect(idx).X + Tra33QRect(idx).Width / 2, Tra33QRect(idx).Y + Tra33QRect(idx).Height / 2 - (qSize.Height + hSize.Height) / 2, centerFmt)
            End If
            ' The hint starts one question-line height below the top of the pair; its center X is
            ' Tra33HRect's X plus half the question tile's width.
            canvasG.DrawString(Tra33Hstr(idx), hintFont, darkBrush, Tra33HRect(idx).X + Tra33QRect(idx).Width / 2, Tra33QRect(idx).Y + Tra33QRect(idx).Height / 2 - (qSize.Height + hSize.Height) / 2 + qSize.Height, centerFmt)
            ' Male and female play buttons for this choice come from parallel arrays, each at its
            ' own rectangle.
            canvasG.DrawImage(Tra341playMBMP(idx), Tra341playMRect(idx))
            canvasG.DrawImage(Tra341playFBMP(idx), Tra341playFRect(idx))
        Next
        canvasG.DrawImage(Tra341ReverBMP, Tra341ReverRect)
        canvasG.DrawImage(Tra34visualcochBMP, Tra34visualcochRect)

        ' Only the client area of the canvas is copied, from its top-left corner to (0, 0) on the
        ' screen.
        screenG.DrawImage(canvasBmp, 0, 0, Me.ClientRectangle, System.Drawing.GraphicsUnit.Pixel)
        screenG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        ' The menu is painted straight onto the screen Graphics after the canvas copy, so it lies
        ' above the board; the hint set just before applies to its text.
        scrContentsBase.PaintMenu(e, TraIndexStr)
        descFont.Dispose()
        centerFmt.Dispose()
        farFmt.Dispose()
        questionFont.Dispose()
        questionSubFont.Dispose()
        hintFont.Dispose()
        cntFont.Dispose()
        smallFont.Dispose()
        grayBrush.Dispose()
        greenBrush.Dispose()
        pinkBrush.Dispose()
        cyanBrush.Dispose()
        orangeBrush.Dispose()
        redBrush.Dispose()
        blackPen.Dispose()
        whiteBrush.Dispose()
        darkBrush.Dispose()
        ' Everything created in this call is released here; the Bmp fields drawn above are left
        ' loaded for the next paint.
        canvasBmp.Dispose()
        canvasG.Dispose()
    End Sub

    Private Sub imagDsp342(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Paints the video board: the same title bar, counter and target icons as imagDsp341, then
        ' a video player with progress and volume sliders, one labeled play button per choice, and
        ' a return button.
        Dim canvasBmp As System.Drawing.Bitmap
        Dim darkBrush As System.Drawing.SolidBrush
        Dim cntFont As System.Drawing.Font
        Dim screenG As System.Drawing.Graphics = e.Graphics
        Dim canvasG As System.Drawing.Graphics
        Dim smallFont As System.Drawing.Font
        Dim playFont As New System.Drawing.Font("Times New Roman", Module1.PointToPixel(12.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        cntFont = New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(12.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        smallFont = New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(9.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        darkBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(64, 64, 64))
        canvasBmp = New System.Drawing.Bitmap(Me.Width, Me.Height)
        canvasG = System.Drawing.Graphics.FromImage(canvasBmp)
        Dim idx As Integer
        Dim centerFmt As New System.Drawing.StringFormat()
        centerFmt.Alignment = System.Drawing.StringAlignment.Center
        canvasG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        canvasG.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)

        'タイトルバー
        canvasG.DrawImage(TraMenuBmp, TraMenuRect)
        canvasG.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, TramenuClassBMP.Width, TramenuClassBMP.Height)
        canvasG.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)
        '問題回数
        canvasG.DrawString((Tra33qcnt + 1) & "/" & Tra33syutudaiMax, cntFont, darkBrush, TraQcntRect(0).X, TraQcntRect(0).Y, centerFmt)

        'ターゲットアイコン
        Dim baseBmp As System.Drawing.Bitmap = My.Resources.target_baseA
        canvasG.DrawImage(baseBmp, TraTargetIconBaseRect.X - baseBmp.Width, TraTargetIconBaseRect.Y, baseBmp.Width, baseBmp.Height)
        baseBmp.Dispose()
        baseBmp = My.Resources.target_baseB
        canvasG.DrawImage(baseBmp, TraTargetIconBaseRect.X + TraTargetIconBaseRect.Width, TraTargetIconBaseRect.Y, baseBmp.Width, baseBmp.Height)
        baseBmp.Dispose()
        For idx = 0 To TraTargetIconCnt - 1
            canvasG.DrawImage(TraTargetIconBMP(idx), TraTargetIconRect(idx))
        Next

        'ビデオプレイヤー
        canvasG.DrawImage(TravideoBaseBmp, TraVideoBaseRect)
        canvasG.DrawImage(TravideoPlayBmp, TraVideoPlayRect)
        ' The progress fill is stretched from the track's left edge to the thumb's X plus one
        ' pixel, so its length follows the thumb; e.g. track at X 100 and thumb at 160 give a
        ' 61-pixel fill.
        canvasG.DrawImage(TravideoPlogBmp, TraVideoPlogRect.X, TraVideoPlogRect.Y, TraVideoPlogBtnRect.X - TraVideoPlogRect.X + 1, TraVideoPlogRect.Height)
        ' The volume fill uses the same rule with the volume track and its thumb.
        canvasG.DrawImage(TravideoVolmBmp, TraVideoVolmRect.X, TraVideoVolmRect.Y, TraVideoVolmBtnRect.X - TraVideoVolmRect.X + 1, TraVideoVolmRect.Height)
        ' MakeTransparent changes the thumb bitmap itself, so yellow pixels show as transparent in
        ' this and later paints.
        TravideoPlogBtnBmp.MakeTransparent(System.Drawing.Color.Yellow)
        canvasG.DrawImage(TravideoPlogBtnBmp, TraVideoPlogBtnRect)
        TravideoVolmBtnBmp.MakeTransparent(System.Drawing.Color.Yellow)
        canvasG.DrawImage(TravideoVolmBtnBmp, TraVideoVolmBtnRect)

        '再生ボタン
        Dim textSize As New System.Drawing.SizeF
        For idx = 0 To Tra33qTaku - 1
            ' Each label is centered horizontally on its button and vertically by moving half the
            ' measured text height up from the button's center.
            textSize = canvasG.MeasureString(Tra33Qstr(idx), playFont)
            canvasG.DrawImage(Tra342PlayBmp(idx), Tra342PlayRect(idx))
            canvasG.DrawString(Tra33Qstr(idx), playFont, darkBrush, Tra342PlayRect(idx).X + Tra342PlayRect(idx).Width / 2, Tra342PlayRect(idx).Y + Tra342PlayRect(idx).Height / 2 - textSize.Height / 2, centerFmt)
        Next
        canvasG.DrawImage(Tra342ReturnBmp, Tra342ReturnRect)

        screenG.DrawImage(canvasBmp, 0, 0, Me.ClientRectangle, System.Drawing.GraphicsUnit.Pixel)
        screenG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)
        playFont.Dispose()
        cntFont.Dispose()
        smallFont.Dispose()
        darkBrush.Dispose()
        centerFmt.Dispose()
        canvasBmp.Dispose()
        canvasG.Dispose()
    End Sub

    Private Sub imagDsp35(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Paints the results screen: one scrolled row per question with its number, ○/× mark,
        ' voice, video and folder icons and answer texts, then the mask, scrollbar, title bar,
        ' navigation buttons and the correct-answer count.
        Dim wordFont As New System.Drawing.Font("Times New Roman", Module1.PointToPixel(16.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim canvasBmp As System.Drawing.Bitmap
        Dim hintFont As New System.Drawing.Font("Lucida Sans Unicode", Module1.PointToPixel(12.0F), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Dim darkBrush As System.Drawing.SolidBrush
        Dim descFont As New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(10.0F), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Dim jpFont, cntFont As System.Drawing.Font
        Dim screenG, canvasG As System.Drawing.Graphics
        Dim smallFont, bigFont As System.Drawing.Font
        Dim idx, maruCnt As Integer
        Dim qNoFont As New System.Drawing.Font("MS ゴシック", Module1.PointToPixel(12.0F), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        smallFont = New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(9.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        jpFont = New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(10.0F), System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        cntFont = New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(12.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        bigFont = New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(20.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        darkBrush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(64, 64, 64))
        Dim centerFmt As New System.Drawing.StringFormat()
        centerFmt.Alignment = System.Drawing.StringAlignment.Center
        screenG = e.Graphics
        canvasBmp = New System.Drawing.Bitmap(Me.Width, Me.Height)
        canvasG = System.Drawing.Graphics.FromImage(canvasBmp)
        canvasG.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        canvasG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias

        '評価一覧
        For idx = 0 To Tra33syutudaiMax - 1
            ' Every row's Y is offset by TraSclBarPos.Y, which scrolls the whole list together;
            ' the mask drawn after the list covers the canvas wherever it is not yellow.
            canvasG.DrawImage(TraSclCellBMP, TraSclCellRect(idx).X, TraSclCellRect(idx).Y + TraSclBarPos.Y, TraSclCellRect(idx).Width, TraSclCellRect(idx).Height)
            Dim qNoSize As New System.Drawing.SizeF
            Dim qNoStr As String
            ' Single-digit numbers get a space after Q, so Q 1 to Q 9 have the same character
            ' count as Q10 and up; the label is centered 22 pixels right of the cell's left edge.
            Dim qNoLen As Integer = Len(CStr(idx + 1))
            If qNoLen = 1 Then
                qNoStr = "Q " & (idx + 1)
            Else
                qNoStr = "Q" & (idx + 1)
            End If
            qNoSize = canvasG.MeasureString(qNoStr, qNoFont)
            canvasG.DrawString(qNoStr, qNoFont, darkBrush, TraSclCellRect(idx).X + (22.0F - qNoSize.Width / 2), TraSclCellRect(idx).Y + TraSclCellRect(idx).Height / 2 - qNoSize.Height / 2 + TraSclBarPos.Y)

            '成否
            Select Case TraSeiHiBox(idx)
                Case "○"
                    canvasG.DrawImage(Tra35maruBmp, Tra35maruBatuRect(idx).X, Tra35maruBatuRect(idx).Y + TraSclBarPos.Y, Tra35maruBatuRect(idx).Width, Tra35maruBatuRect(idx).Height)
                Case "×"
                    canvasG.DrawImage(Tra35batuBmp, Tra35maruBatuRect(idx).X, Tra35maruBatuRect(idx).Y + TraSclBarPos.Y, Tra35maruBatuRect(idx).Width, Tra35maruBatuRect(idx).Height)
            End Select

            canvasG.DrawImage(Tra35VoiceIconBmp(idx), Tra35VoiceIconRect(idx).X, Tra35VoiceIconRect(idx).Y + TraSclBarPos.Y, Tra35VoiceIconRect(idx).Width, Tra35VoiceIconRect(idx).Height)
            canvasG.DrawImage(Tra35VideoIconBmp(idx), Tra35VideoIconRect(idx).X, Tra35VideoIconRect(idx).Y + TraSclBarPos.Y, Tra35VideoIconRect(idx).Width, Tra35VideoIconRect(idx).Height)
            canvasG.DrawImage(Tra35MyFolderIconBmp(idx), Tra35MyFolderIconRect(idx).X, Tra35MyFolderIconRect(idx).Y + TraSclBarPos.Y, Tra35MyFolderIconRect(idx).Width, Tra35MyFolderIconRect(idx).Height)

            ' For TraClassInt 1 the row shows columns 4, 5 and 6 of the question's TraDB2str
            ' record: the first two centered in their boxes, the third left-aligned and only
            ' centered vertically.
            If TraClassInt = 1 Then
                Dim textSize As New System.Drawing.SizeF
                textSize = canvasG.MeasureString(TraDB2str(idx, 4, 0), wordFont)
                canvasG.DrawString(TraDB2str(idx, 4, 0), wordFont, darkBrush, Tra35TxetRect(idx, 0).X + Tra35TxetRect(idx, 0).Width / 2 - textSize.Width / 2, Tra35TxetRect(idx, 0).Y + Tra35TxetRect(idx, 0).Height / 2 - textSize.Height / 2 + TraSclBarPos.Y)
                textSize = canvasG.MeasureString(TraDB2str(idx, 5, 0), hintFont)
                canvasG.DrawString(TraDB2str(idx, 5, 0), hintFont, darkBrush, Tra35TxetRect(idx, 1).X + Tra35TxetRect(idx, 1).Width / 2 - textSize.Width / 2, Tra35TxetRect(idx, 1).Y + Tra35TxetRect(idx, 1).Height / 2 - textSize.Height / 2 + TraSclBarPos.Y)
                textSize = canvasG.MeasureString(TraDB2str(idx, 6, 0), descFont)
                canvasG.DrawString(TraDB2str(idx, 6, 0), descFont, darkBrush, Tra35TxetRect(idx, 2).X, Tra35TxetRect(idx, 2).Y + Tra35TxetRect(idx, 2).Height / 2 - textSize.Height / 2 + TraSclBarPos.Y)
            Else
                ' Otherwise column 0 goes through gCmnText.DrawTextKakkoRed in a 600 by 64 box
                ' whose top sits 0.8 line heights above the cell's center, and column 9 is drawn
                ' one line height lower at the same X.
                Dim jpSize As System.Drawing.SizeF = canvasG.MeasureString(TraDB2str(idx, 0, 0), jpFont)
                Dim textRect As New System.Drawing.Rectangle(Tra35TxetRect(idx, 0).X, CInt(Tra35TxetRect(idx, 0).Y + Tra35TxetRect(idx, 0).Height / 2 - jpSize.Height * 0.8 + TraSclBarPos.Y), 600, 64)
                Module1.gCmnText.DrawTextKakkoRed(canvasG, TraDB2str(idx, 0, 0), jpFont, darkBrush, textRect)
                canvasG.DrawString(TraDB2str(idx, 9, 0), jpFont, darkBrush, textRect.X, textRect.Y + jpSize.Height)
            End If
        Next

        '正解数
        For idx = 0 To Tra33syutudaiMax - 1
            ' maruCnt is a local Integer that starts at 0 and counts the ○ entries; it feeds the
            ' score drawn below.
            If TraSeiHiBox(idx) = "○" Then
                maruCnt = maruCnt + 1
            End If
        Next

        ' Yellow in the mask is made transparent so the list shows through there while the rest of
        ' the mask is drawn over it; the mask must follow the rows and come before the bar and
        ' buttons.
        MaskpicBmp.MakeTransparent(System.Drawing.Color.Yellow)
        canvasG.DrawImage(MaskpicBmp, 0, 0, Me.Width, Me.Height)

        'スクロールバー
        If TraCategoryInt = 5 Then
            ' Category 5 gets the full scrollbar, three track pieces and the thumb; other
            ' categories get only the first track piece.
            canvasG.DrawImage(TraSclBarBaseBMP(0), TraSclBarBaseRect(0))
            canvasG.DrawImage(TraSclBarBaseBMP(1), TraSclBarBaseRect(1))
            canvasG.DrawImage(TraSclBarBaseBMP(2), TraSclBarBaseRect(2))
            canvasG.DrawImage(TraSclBarBMP, TraSclBarRect)
        Else
            canvasG.DrawImage(TraSclBarBaseBMP(0), TraSclBarBaseRect(0))
        End If

        'タイトルバー
        canvasG.DrawImage(TraMenuBmp, TraMenuRect)
        canvasG.DrawImage(TramenuClassBMP, TraMenuRect.X + TraMenuRect.Width, TraMenuRect.Y - 1, TramenuClassBMP.Width, TramenuClassBMP.Height)
        canvasG.DrawImage(TramenuMaruNoBMP, TraMenuRect.X + TraMenuRect.Width + TramenuClassBMP.Width, TraMenuRect.Y - 1, TramenuMaruNoBMP.Width, TramenuMaruNoBMP.Height)

        If TraCategoryInt = 5 Then
            ' The evaluation image likewise appears only for category 5.
            canvasG.DrawImage(Tra35hyokaBmp, Tra35hyokaRect)
        End If
        canvasG.DrawImage(Tra35ReTryBmp, Tra35ReTryRect)
        If TraMaruNoInt <> 3 Then
            ' The next-try button is left out when TraMaruNoInt is 3.
            canvasG.DrawImage(Tra35NextTryBmp, Tra35NextTryRect)
        End If
        canvasG.DrawImage(Tra35toBoinmenuBmp, Tra35toBoinmenuRect)
        canvasG.DrawImage(Tra35toKisomenuBmp, Tra35toKisomenuRect)

        '正解数／問題数
        canvasG.DrawImage(Tra33qcntBMP, TraQcntBaseRect)
        ' The score is two numbers centered at TraQcntRect(1) and TraQcntRect(2) over the
        ' Tra33qcntBMP base, e.g. 7 and 10 for seven ○ marks out of ten questions.
        canvasG.DrawString(CStr(maruCnt), cntFont, darkBrush, TraQcntRect(1).X, TraQcntRect(1).Y, centerFmt)
        canvasG.DrawString(CStr(Tra33syutudaiMax), cntFont, darkBrush, TraQcntRect(2).X, TraQcntRect(2).Y, centerFmt)
        canvasG.DrawImage(Tra341ReverBMP, Tra341ReverRect)

        screenG.DrawImage(canvasBmp, 0, 0, Me.ClientRectangle, System.Drawing.GraphicsUnit.Pixel)
        screenG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)
        wordFont.Dispose()
        qNoFont.Dispose()
        smallFont.Dispose()
        bigFont.Dispose()
        darkBrush.Dispose()
        centerFmt.Dispose()
        hintFont.Dispose()
        descFont.Dispose()
        jpFont.Dispose()
        cntFont.Dispose()
        canvasBmp.Dispose()
        canvasG.Dispose()
    End Sub

    Private Sub imagDsp37(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Paints a page made of the background, the Tra37seisekiBmp image and the user's name.
        Dim canvasBmp As System.Drawing.Bitmap
        Dim screenG As System.Drawing.Graphics = e.Graphics
        canvasBmp = New System.Drawing.Bitmap(Me.Width, Me.Height)
        Dim canvasG As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(canvasBmp)
        canvasG.DrawImage(BakpicBmp, 0, 0, Me.Width, Me.Height)
        canvasG.DrawImage(Tra37seisekiBmp, Tra37seisekiRect)
        canvasG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        Dim nameFont As New System.Drawing.Font("MS Pゴシック", Module1.PointToPixel(18.0F), System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Dim farFmt As New System.Drawing.StringFormat()
        farFmt.Alignment = System.Drawing.StringAlignment.Far
        ' Far alignment makes 520 the right edge of the name, so longer names extend to the left;
        ' the stock black brush is shared and is therefore not disposed.
        canvasG.DrawString(TraUserNameStr, nameFont, System.Drawing.Brushes.Black, 520.0F, 178.0F, farFmt)
        nameFont.Dispose()
        farFmt.Dispose()
        screenG.DrawImage(canvasBmp, 0, 0, Me.ClientRectangle, System.Drawing.GraphicsUnit.Pixel)
        screenG.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, TraIndexStr)
        canvasBmp.Dispose()
        canvasG.Dispose()
    End Sub
End Class

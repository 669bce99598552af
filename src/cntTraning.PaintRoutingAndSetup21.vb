' Draws the training control by passing each paint to a drawing routine chosen by the TraMode
' string code, and reacts to media-player state changes per mode. For the history-style modes, the
' Paint handler first runs a one-time setup guarded by the shared TraRirekiRootSW flag. Any
' unlisted code falls to ALLimagDsp, which composes the ○/× marks off-screen and then draws them
' in one step. ModeSet21 loads the 2-1 menu images and rectangles, reads the high score, and turns
' study flags from gUserDB into three completion flags. It then calls Invalidate, so the next
' paint draws with that state.
Option Explicit On
Imports System
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '----Qaボックス描画用変数----
  
    '-----------------------


    Private Sub cntTraning_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' TraMode is matched as an exact string, so "341" and "34" are different modes, and "34"
        ' itself has no case here.
        Select Case TraMode
            Case "21"
                imagDsp21(e)
            Case "31"
                imagDsp31(e)
            Case "32"
                imagDsp32(e)
            Case "33"
                imagDsp33(e)
            Case "34"
                imagDsp34(e)
            Case "341"
                imagDsp341(e)
            Case "342"
                imagDsp342(e)
            Case "35"
                imagDsp35(e)
            Case "37"
                ' TraRirekiRootSW is shared by every history-style mode ("37" through "B7"). Once
                ' one mode sets it, any other mode's ModeSet is skipped until the flag is False
                ' again, while that mode's drawing routine still runs.
                If TraRirekiRootSW = False Then
                    ModeSet37()
                    TraRirekiRootSW = True
                End If
                imagDsp37(e)
            Case "41"
                Call imagDsp41(e)
            Case "42"
                imagDsp42(e)
            Case "43"
                imagDsp43(e)
            Case "44"
                imagDsp44(e)
            Case "441"
                imagDsp441(e)
            Case "442"
                imagDsp442(e)
            Case "45"
                imagDsp45(e)
            Case "47"
                If TraRirekiRootSW = False Then
                    ModeSet47()
                    TraRirekiRootSW = True
                End If
                imagDsp47(e)
            Case "51"
                imagDsp51(e)
            Case "52"
                imagDsp52(e)
            Case "53"
                imagDsp53(e)
            Case "54"
                imagDsp54(e)
            Case "55"
                imagDsp55(e)
            Case "57"
                If TraRirekiRootSW = False Then
                    ModeSet57()
                    TraRirekiRootSW = True
                End If
                imagDsp57(e)
            Case "62"
                Call imagDsp62(e)
            Case "63"
                Call imagDsp63(e)
            Case "64"
                Call imagDsp64(e)
            Case "67"
                If TraRirekiRootSW = False Then
                    ModeSet67()
                    TraRirekiRootSW = True
                End If
                imagDsp67(e)
            Case "71"
                imagDsp71(e)
            Case "742"
                imagDsp742(e)
            Case "77"
                If TraRirekiRootSW = False Then
                    ModeSet77()
                    TraRirekiRootSW = True
                End If
                imagDsp77(e)
            Case "81"
                imagDsp81(e)
            ' Both sub-codes draw through the same routine, so any difference between them has to
            ' come from state that routine reads.
            Case "911", "912"
                imagDsp91(e)
            Case "92"
                imagDsp92(e)
            Case "931"
                imagDsp931(e)
            Case "932"
                imagDsp932(e)
            Case "94"
                ' Mode "94" has two drawing routines, and Tra93ZenbunSW picks between them on
                ' every paint.
                If Tra93ZenbunSW = False Then
                    imagDsp941(e)
                Else
                    imagDsp942(e)
                End If
            Case "95"

                imagDsp95(e)

            Case "96"
                imagDsp96(e)
            Case "97"
                If TraRirekiRootSW = False Then
                    ModeSet97()
                    TraRirekiRootSW = True
                End If
                imagDsp97(e)
            Case "A1"
                imagDspA1(e)
            Case "A2"
                imagDspA2(e)
            Case "A3"
                imagDspA3(e)
            Case "A4"
                imagdspA4(e)
            Case "A5"
                imagDspA5(e)
            Case "A6"
                imagDspA6(e)
            Case "A7"
                If TraRirekiRootSW = False Then
                    ModeSetA7()
                    TraRirekiRootSW = True
                End If
                imagDspA7(e)
            Case "B1"
                imagDspB1(e)
            Case "B2"
                imagDspB2(e)
            Case "B3"
                imagDspB3(e)
            Case "B4"
                imagdspB4(e)
            Case "B5"
                imagDspB5(e)
            Case "B6"
                imagDspB6(e)
            Case "B7"
                If TraRirekiRootSW = False Then
                    ModeSetB7()
                    TraRirekiRootSW = True
                End If
                imagDspB7(e)
            Case Else
                ' Catches every code not listed above. For example, "65" appears in the player
                ' handler but not here, so it is drawn by ALLimagDsp.
                ALLimagDsp(e)
        End Select
    End Sub
    Private Sub ALLimagDsp(ByVal e As PaintEventArgs)
        Dim g As Graphics
        Dim imageBuff As Bitmap
        Dim gBuff As Graphics
        Dim BackBrush As SolidBrush
        Dim BackBrush1 As SolidBrush
        Dim FrontBrush As SolidBrush
        Dim Pen As Pen

        Dim sf1 As New StringFormat
        Dim sf2 As New StringFormat

        Dim MenuFont As Font
        Dim QFont As Font
        Dim HiscoerFont As Font

        Dim QaBoxFont As Font
        Dim index As Integer

        HiscoerFont = New Font("MS Pゴシック", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)
        QaBoxFont = New Font("MS Pゴシック", PointToPixel(10), FontStyle.Regular, GraphicsUnit.Pixel)
        MenuFont = New Font("MS Pゴシック", PointToPixel(9), FontStyle.Regular, GraphicsUnit.Pixel)
        Pen = New Pen(Color.Black)
        FrontBrush = New SolidBrush(Color.White)
        BackBrush = New SolidBrush(Color.FromArgb(64, 64, 64))
        BackBrush1 = New SolidBrush(Color.LightGray)

        Dim BtnBrush1 As New SolidBrush(Color.LightGreen)


        g = e.Graphics
        '一時保存用
        imageBuff = New Bitmap(Me.Width, Me.Height)
        gBuff = System.Drawing.Graphics.FromImage(imageBuff)

        ' Checks three answer slots. TraQaSW gates each slot, TraQaBox holds its mark string and
        ' TraQaRect its position. A slot whose string is neither "○" nor "×" draws nothing.
        For index = 0 To 2
            If TraQaSW(index) = True Then
                Select Case TraQaBox(index)
                    Case "○"
                        ' MakeTransparent changes the shared bitmap itself, turning its yellow
                        ' pixels transparent. Repeating this on every paint gives the same image
                        ' each time.
                        MaruBmp.MakeTransparent(Color.Yellow)
                        gBuff.DrawImage(MaruBmp, TraQaRect(index))
                    Case "×"
                        BatuBmp.MakeTransparent(Color.Yellow)
                        gBuff.DrawImage(BatuBmp, TraQaRect(index))
                End Select

            End If
        Next index


        sf1.Alignment = StringAlignment.Center
        g.DrawImage(imageBuff, 0, 0)
        ' Every pen, brush, font, format and buffer created here is disposed. e.Graphics is not,
        ' because the paint event owns it.
        HiscoerFont.Dispose()
        QaBoxFont.Dispose()
        MenuFont.Dispose()
        sf1.Dispose()
        sf2.Dispose()
        Pen.Dispose()
        FrontBrush.Dispose()
        BackBrush.Dispose()
        BackBrush1.Dispose()
        BtnBrush1.Dispose()
        ' The buffer's Graphics is released before the bitmap it draws on.
        gBuff.Dispose()
        imageBuff.Dispose()
    End Sub
    ''' <summary>
    ''' Left empty so the control never erases its background before Paint. This avoids a flash
    ''' between the erase and the buffered draw, but it means the paint routines alone decide what
    ''' covers the surface.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)

    End Sub
    Private Sub AxWindowsMediaPlayer1_PlayStateChange1(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles AxWindowsMediaPlayer1.PlayStateChange

        ' newState is the player's numeric state. Only 8 (playback ended) and 3 (playing) are
        ' acted on, and every other state is ignored.
        Select Case e.newState
            Case 8 '再生終了

                Select Case TraMode
                    Case "33", "43", "53", "63"
                        ' Stopping explicitly returns the player to a stopped state before the
                        ' next step begins.
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()

                        '○or✕ボタン選択時にSEの再生がカブる時限があるため
                        If Timer1.Enabled OrElse TraMaruBatuTimer.Enabled Then
                        Else '再生中でなければ再生する
                            ' Skipped while either timer runs, so this sound never overlaps the
                            ' one started by a ○/× choice.
                            Call PlaySound(SEWavFolderStr & "5click5sec.wav", SoundBuffer.Se1, False, -1)
                        End If

                        ' Clearing TraPlaySW and enabling Timer1 hands control to the timer for
                        ' the next step once the audio has finished.
                        TraPlaySW = False
                        Timer1.Enabled = True
                    ' For these modes the player is hidden and its flag cleared rather than
                    ' stopped, and no timer is started at the end.
                    Case "342", "442", "742"
                        Tra342PlaySW = False
                        AxWindowsMediaPlayer1.Visible = False
                    ' Unlike the first group, these modes move on to the timer without the sound
                    ' effect.
                    Case "93", "931", "932", "A3", "B3"
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPlaySW = False
                        Timer1.Enabled = True

                    ' Mode "94" only stops and clears TraPlaySW, and Timer1 is not enabled here.
                    Case "94"
                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                        TraPlaySW = False
                End Select
            Case 3 '再生中
                Select Case TraMode
                    Case "33", "43", "53", "63", "93", "A3", "B3"
                        ' While playing, these modes reset the mouse cursor to the default arrow.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Case "341", "441"
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Case "35", "45", "55", "65"
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    Case "96", "A6", "B6"
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    ' TraTime2cnt is zeroed and Timer1 started when playback actually begins, so
                    ' any count Timer1 keeps runs from the real start of play.
                    Case "342", "442", "742"
                        TraTime2cnt = 0
                        Timer1.Enabled = True
                End Select
        End Select
    End Sub

#Region "modeset"
    'メニュー項目の描画と設定

    Private Sub ModeSet21()
        ' Runs before the rectangles are set, and the drawing for mode "21" depends on everything
        ' assigned below.
        Call TraIndexSet()
        BakpicBmp = My.Resources._2_1_Bak
        TraMenuBmp = My.Resources._2_1_kisoMenu
        TraMainCompMarkBMP = My.Resources._2_1_Compret_Maek

        ' The index strip spans the full control width and is 48 pixels tall.
        TraIndexRect.Width = Me.Width
        TraIndexRect.Height = 48
        TraIndexRect.X = 8
        TraIndexRect.Y = 4

        ' Sized from the bitmap, so replacing the resource image resizes the menu area with it.
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26


        Tra21menuBmp(0) = My.Resources._2_1_boin_def
        Tra21menuBmp(1) = My.Resources._2_1_siin_def
        Tra21menuBmp(2) = My.Resources._2_1_fukusyu_def
        Tra21menuBmp(3) = My.Resources._2_1_bangai_def

        ' The four menu buttons share x=165 and are stacked at y 156, 233, 310 and 389. Each
        ' rectangle takes its size from its bitmap, so the bitmaps must be loaded first.
        Tra21menuRect(0).X = 165
        Tra21menuRect(0).Y = 156
        Tra21menuRect(0).Width = Tra21menuBmp(0).Width
        Tra21menuRect(0).Height = Tra21menuBmp(0).Height

        Tra21menuRect(1).X = 165
        Tra21menuRect(1).Y = 233
        Tra21menuRect(1).Width = Tra21menuBmp(1).Width
        Tra21menuRect(1).Height = Tra21menuBmp(1).Height

        Tra21menuRect(2).X = 165
        Tra21menuRect(2).Y = 310
        Tra21menuRect(2).Width = Tra21menuBmp(2).Width
        Tra21menuRect(2).Height = Tra21menuBmp(2).Height

        Tra21menuRect(3).X = 165
        Tra21menuRect(3).Y = 389
        Tra21menuRect(3).Width = Tra21menuBmp(3).Width
        Tra21menuRect(3).Height = Tra21menuBmp(3).Height

        '最高得点
        '最高得点の取り出し
        Dim userLearn As userDB.structLearn = gUserDB.GetLearn
        ' The stored high score is shown in a fixed 400×40 box at (588, 421).
        TraHiscoerInt = userLearn.highScore
        TraHiscoerRect.X = 588
        TraHiscoerRect.Y = 421
        TraHiscoerRect.Width = 400
        TraHiscoerRect.Height = 40

        '2-1　ベースコードINDEXカウンター
        Dim QUESTionCnt21(1) As Integer
        Dim CodeCnt As Integer
        Dim woodCnt As Integer
        Dim trainCnt As Integer

        Dim codeLoopflag As Boolean
        '★ベースコード　文字学習
        QUESTionCnt21(0) = 0
        ' Each CheckStudyDayFlag that returns True adds one to the count for the first box. The
        ' loops pair second-argument values 0 and 1 for topic values 1 to 4, each with counter
        ' values 1 to 3.
        For CodeCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 0, 1, 1, CodeCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(0) += 1
            End If
        Next CodeCnt
        For CodeCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 1, 1, 1, CodeCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(0) += 1
            End If
        Next CodeCnt

        '文節学習
        For CodeCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 0, 1, 2, CodeCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(0) += 1
            End If
        Next CodeCnt
        For CodeCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 1, 1, 2, CodeCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(0) += 1
            End If
        Next CodeCnt

        'Krクラス　苦手文節
        For CodeCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 0, 1, 3, CodeCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(0) += 1
            End If
        Next CodeCnt
        For CodeCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 1, 1, 3, CodeCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(0) += 1
            End If
        Next CodeCnt

        '★ベースコード　熟語特訓
        For CodeCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 0, 1, 4, CodeCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(0) += 1
            End If
        Next CodeCnt
        For CodeCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 1, 1, 4, CodeCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(0) += 1
            End If
        Next CodeCnt

        '★ベースコード　追加以前の単語
        codeLoopflag = gUserDB.CheckStudyDayFlag(0, 0, 1, 5, 1, 1)
        ' Topic value 5 is checked only with counter value 1, once for each second-argument value.
        If codeLoopflag = True Then
            QUESTionCnt21(0) += 1
        End If

        codeLoopflag = gUserDB.CheckStudyDayFlag(0, 1, 1, 5, 1, 1)
        If codeLoopflag = True Then
            QUESTionCnt21(0) += 1
        End If

        'フラグはPlayModeに対応
        If QUESTionCnt21(0) = 26 Then
            ' 26 is the total number of checks above: 4 topic values × 2 × 3 counters = 24, plus 2
            ' single checks. The box is marked complete only when every one of them returned True.
            TraMainCompleteSW_BOX(0) = True
        Else
            TraMainCompleteSW_BOX(0) = False
        End If

        '★ウッドコード　五十音学習
        QUESTionCnt21(1) = 0
        ' Same counting for the second box, using third argument 2 in place of 1.
        For woodCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 0, 2, 1, woodCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(1) += 1
            End If
        Next woodCnt
        For woodCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 1, 2, 1, woodCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(1) += 1
            End If
        Next woodCnt

        '★ウッドコード　ウッドドリル
        For woodCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 0, 2, 2, woodCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(1) += 1
            End If
        Next woodCnt
        For woodCnt = 1 To 3
            codeLoopflag = gUserDB.CheckStudyDayFlag(0, 1, 2, 2, woodCnt, 1)
            If codeLoopflag = True Then
                QUESTionCnt21(1) += 1
            End If
        Next woodCnt
        'Kr　ウッド苦単語
        codeLoopflag = gUserDB.CheckStudyDayFlag(0, 0, 2, 3, 1, 1)
        If codeLoopflag = True Then
            QUESTionCnt21(1) += 1
        End If

        codeLoopflag = gUserDB.CheckStudyDayFlag(0, 1, 2, 3, 1, 1)
        If codeLoopflag = True Then
            QUESTionCnt21(1) += 1
        End If

        ' 14 is 2 topic values × 2 × 3 counters = 12, plus the 2 single checks for topic value 3,
        ' so this flag too needs every check to be True.
        If QUESTionCnt21(1) = 14 Then
            TraMainCompleteSW_BOX(1) = True
        Else
            TraMainCompleteSW_BOX(1) = False
        End If

        '★トレーニングを全てやったのかを判定
        codeLoopflag = gUserDB.CheckStudyDayFlag(1, 4, -1, -1, -1, 1)
        ' The third box takes the result of one call directly, with no counting.
        TraMainCompleteSW_BOX(2) = codeLoopflag
        ' Queues a repaint, so the Paint handler redraws using the rectangles and flags just set.
        Me.Invalidate()
        Call PlaySound(BGMWavFolderStr & "3menu2.wav", SoundBuffer.Bgm1, True, -1)
    End Sub

#End Region
End Class

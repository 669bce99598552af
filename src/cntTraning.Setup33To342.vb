' Sets up the drawing state for several training screens of a WinForms user control, one ModeSet
' routine per screen. Each routine calls TraIndexSet first, loads background and button bitmaps
' from the project resources, then builds layout rectangles at fixed pixel positions, sized from
' those bitmaps. The bitmaps and rectangles are class fields that other parts of the class read
' when painting. Bitmaps must be assigned before the rectangles that read their Width and Height.
' ModeSet33 and ModeSet341 lay out two or three answer buttons from Tra33qTaku, ModeSet34 starts a
' coach sound and Timer1, and ModeSet342 lays out a video panel and starts Windows Media Player
' playback.
Option Strict Off
Option Explicit On

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    '3_3_1ĪĪÉŌ¢ŠÅ¼æ╬‚╔Ś¬¢Ż‹īŹ§ĪĪÉŌ¢žqÉ¼â^â`Ą╚Ą┼Źh¢╩

    '3.4 ¢ĭéŲ¢łü[āhéŠéńÆ╝ÉŌæ╬É½

    '342├═▌▓▄▐ćÉnü[āh


    'ÉŌ¢Š¢éķé╠é¬éóé┴é─é½éķāéü[āhé­īł¢ŠÅ¼æ╬ēŲ¢╩
    Private Sub ModeSet33()
        ' Called first, before any bitmap or rectangle is assigned, as in the other three ModeSet
        ' routines.
        TraIndexSet()
        ' Cleared here, then overwritten at the end of the routine with the limit-timer bar's
        ' width.
        TraRimtTimeInt = 0
        BakpicBmp = My.Resources._3_3_1_bak '╚═¢Š├ŗ
        Tra33ReplayBMP = My.Resources._3_3_1_Replay_def 'źģ
        ' Two timer-bar images are loaded, but only index 1 is used later to size
        ' Tra33RimitTimeRect.
        Tra33RimitTimeBMP(0) = My.Resources._3_3_1_RimitTimerE 'łĘ▐ĆŹhō└░
        Tra33RimitTimeBMP(1) = My.Resources._3_3_1_RimitTimerF 'łĘ▐ĆŹhō└░
        ' All three answer slots get the same default image, so their rectangles get identical
        ' sizes. Slot 2 is loaded even when only two answers are laid out.
        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def
        Tra33qcntBMP = My.Resources._3_3_qcnt

        '═ŃöÚč▌▓ĆéķśaéŌŹ├Å>öÚč▌▓éĘéķ░Źé▐ =1 é╠éŲé½é╔@░ŲśaéŠé»╚Ū@ä½ÉÅé╔┼³é½Źņé”é®éńŹ╠ÉŽé╣é╚éóé█éŲé╔
        Select Case TraMaruNoInt
            Case 1
                TramenuMaruNoBMP = My.Resources._3_2_maruNo1 'ÉŁé╠ö═éé 1
            Case 2
                TramenuMaruNoBMP = My.Resources._3_2_maruNo2 'ÉŁé╠ö═éé 2
            Case 3
                TramenuMaruNoBMP = My.Resources._3_2_maruNo3 'ÉŁé╠ö═éé 3
            Case Else
                TramenuMaruNoBMP = My.Resources._3_2_maruNo1 ''ÉŁé╠ö═éé 1
        End Select


        MaruBmp = My.Resources.TraQmaru '╩em¢žOmāOāēātBābāPü[āW
        BatuBmp = My.Resources.TraQbatu '╩em¢žÄgāOāēātBābāPü[āW
        ' Same resource as the assignment a few lines above, so the bitmap used for sizing does
        ' not change.
        Tra33qcntBMP = My.Resources._3_3_qcnt ''qBĆĘ łÉ®öźwīi

        ' These base coordinates (635, 26) are replaced later in this routine by (636, 23). Only
        ' the later values remain when the routine returns.
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26

        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        ' NĢłÅę-NĢęé▒éŲ
        Dim i As Integer = 0 'āJāEāōālĆ░Žø╦Żų
        TraQcntRect(i).X = 756 + 0 * 0
        TraQcntRect(i).Y = 33 + 0 * 0

        TraQcntRect(i).Width = Tra33qcntBMP.Width
        TraQcntRect(i).Height = Tra33qcntBMP.Height


        '3_3_1ĪĪÉŌ¢ŠÅ¼æ╬‚╔Ś¬¢Ż‹īŹ§Źh¢╩
        '33─┌ÆŌÆģqÉ¼æŹÅŅäĮ
        ' Ģså─

        Select Case TraClassInt
            Case 1
                '# A=1,B=2,C=3Le#
                Select Case Tra33qTaku
                    Case 2
                        ' Mī┘ÉÕÆĘśa
                        ' A I MāŹāOĪ¢ I AĪ¢ I A āēāCāōÆĘśaÅŖöwīi
                        Tra33QRect(0).X = 200  'Num1X
                        Tra33QRect(0).Y = 195 'Num1Y
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        ' The hint width is the full control width but starts at the button's X.
                        ' Its right edge is therefore past the control's width, for example 200 +
                        ' Me.Width.
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40

                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height

                        ' BI MāŹāOĪ¢ I AĪ¢ I A
                        Tra33QRect(1).X = 415 'Num2X
                        Tra33QRect(1).Y = 195 'Num2Y
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40

                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height

                    Case 3
                        ' Mī╠é┌é╠É≈ÉFé¬ŹńĘługł░ĆgüAüAüf
                        ' A I MāŹāOĪ¢ I AĪ¢ I B āēāCāōÆĘśaÅŖöwīi
                        Tra33QRect(0).X = 113  'Num1X
                        Tra33QRect(0).Y = 195 'Num1Y
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40

                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                        ' BI
                        Tra33QRect(1).X = 312 'Num2X
                        Tra33QRect(1).Y = 195 'Num2Y
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        Tra33HRect(1).Width = Me.Width
                        ' In this class, hints B and C are 80 high, while hint A stays at 40.
                        Tra33HRect(1).Height = 80

                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                        ' C
                        Tra33QRect(2).X = 511 'Num2X
                        Tra33QRect(2).Y = 195 'Num2Y
                        Tra33QRect(2).Width = Tra33QBMP(2).Width
                        Tra33QRect(2).Height = Tra33QBMP(2).Height
                        Tra33HRect(2).Width = Me.Width
                        Tra33HRect(2).Height = 80

                        Tra33HRect(2).X = Tra33QRect(2).X
                        Tra33HRect(2).Y = Tra33QRect(2).Y + Tra33QRect(2).Height
                End Select

                'äeāvāŹāOāēā[älé­āZābāg(ö╗ö░Źhōxöη)
                Tra33ReplayRect.X = 332
                Tra33ReplayRect.Y = 371

                Tra33ReplayRect.Width = Tra33ReplayBMP.Width
                Tra33ReplayRect.Height = Tra33ReplayBMP.Height

            Case 2
                'Mōxöηől┬ŃĘ▐éÕ┬Ń
                Tra33MusikuiRect.X = Me.Width / 2 '┗ōw
                Tra33MusikuiRect.Y = 138
                Tra33MusikuiRect.Width = Me.Width / 2
                Tra33MusikuiRect.Height = 40

                'æwöηæMÆŌÆģqÉ¼
                'Ģså─
                Select Case Tra33qTaku
                    Case 2
                        ' Mī┘ÉÕÆĘśa
                        ' A I MāŹāOĪ¢ I AĪ¢ I A āēāCāōÆĘśaÅŖöwīi
                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def

                        Tra33QRect(0).X = 200  'Num1X
                        Tra33QRect(0).Y = 195 'Num1Y
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height

                        Tra33QRect(1).X = 415 'Num2X
                        Tra33QRect(1).Y = 195 'Num2Y
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height

                        ' Every hint rectangle in class 2 is 40 high, unlike the 80-high B and C
                        ' hints of the class 1 three-answer layout.
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40

                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height

                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40

                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height

                    Case 3
                        ' Mī╠é┌é╠É≈ÉFé¬ŹńĘługł░ĆgüAüAüf
                        ' A I MāŹāOĪ¢ I AĪ¢ I B āēāCāōÆĘśaÅŖöwīi

                        Tra33QBMP(0) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(1) = My.Resources._3_3_1_Abutton_def
                        Tra33QBMP(2) = My.Resources._3_3_1_Abutton_def

                        Tra33QRect(0).X = 113  'Num1X
                        Tra33QRect(0).Y = 195 'Num1Y
                        Tra33QRect(0).Width = Tra33QBMP(0).Width
                        Tra33QRect(0).Height = Tra33QBMP(0).Height
                        Tra33HRect(0).Width = Me.Width
                        Tra33HRect(0).Height = 40

                        Tra33HRect(0).X = Tra33QRect(0).X
                        Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height

                        Tra33QRect(1).X = 312 'Num2X
                        Tra33QRect(1).Y = 195 'Num2Y
                        Tra33QRect(1).Width = Tra33QBMP(1).Width
                        Tra33QRect(1).Height = Tra33QBMP(1).Height
                        Tra33HRect(1).Width = Me.Width
                        Tra33HRect(1).Height = 40

                        Tra33HRect(1).X = Tra33QRect(1).X
                        Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height

                        Tra33QRect(2).X = 511 'Num2X
                        Tra33QRect(2).Y = 195 'Num2Y
                        Tra33QRect(2).Width = Tra33QBMP(2).Width
                        Tra33QRect(2).Height = Tra33QBMP(2).Height
                        Tra33HRect(2).Width = Me.Width
                        Tra33HRect(2).Height = 40

                        Tra33HRect(2).X = Tra33QRect(2).X
                        Tra33HRect(2).Y = Tra33QRect(2).Y + Tra33QRect(2).Height
                End Select

                'äeāvāŹāOāēā[älé­āZābāg(ö╗ö░Źhōxöη)
                Tra33ReplayRect.X = 332
                Tra33ReplayRect.Y = 395

                Tra33ReplayRect.Width = Tra33ReplayBMP.Width
                Tra33ReplayRect.Height = Tra33ReplayBMP.Height
        End Select

        ' These final base coordinates (636, 23) win for this screen. The other ModeSet routines
        ' use (635, 26).
        TraQcntBaseRect.X = 636 '2005.07.10
        TraQcntBaseRect.Y = 23

        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height


        ' The limit-timer bar is placed at (304, 474) and sized from the index 1 image.
        Tra33RimitTimeRect.X = 304
        Tra33RimitTimeRect.Y = 474
        Tra33RimitTimeRect.Width = Tra33RimitTimeBMP(1).Width
        Tra33RimitTimeRect.Height = Tra33RimitTimeBMP(1).Height

        ' Starts the counter at the bar's full pixel width. A 200-pixel-wide image gives 200.
        TraRimtTimeInt = Tra33RimitTimeRect.Width

        '³Żssé═Źsé═éńēµÅņé¬fæPüiÅIüj
        If TraQaSW(0) = True Then
            Timer1.Enabled = False
        End If
        If TraQaSW(1) = True Then
            Timer1.Enabled = False
        End If
        If TraQaSW(2) = True Then
            Timer1.Enabled = False
        End If

        ' The flags are cleared only after the checks above. Clearing them first would stop those
        ' checks from ever disabling the timer.
        Dim cnt As Integer
        For cnt = 0 To 2
            TraQaSW(cnt) = False
        Next

        ' Invalidate only queues a repaint. The assignments below still take effect before the
        ' paint runs.
        Me.Invalidate()

        ' Zeroed before TraPichcont is called, so that call sees 0.
        TraTrackValue = 0
        TraPichcont()

        ' Stops the Bgm1 sound buffer when the screen is entered.
        StopSound(SoundBuffer.Bgm1)
    End Sub

    '3.4 ¢ĭéŲéūé½é­éĄé─é½éķāPü[āVā‗é®É·
    Private Sub ModeSet34()
        ' Same entry step as the other ModeSet routines.
        TraIndexSet()
        BakpicBmp = My.Resources._3_4_bak '╚═¢Š├ŗ
        Tra34VoiceCochBMP = My.Resources._3_4_voicecoch_def
        ' The voice-coach button is fixed at (279, 296) and sized from its bitmap.
        Tra34VoiceCochRect.X = 279
        Tra34VoiceCochRect.Y = 296
        Tra34VoiceCochRect.Width = Tra34VoiceCochBMP.Width
        Tra34VoiceCochRect.Height = Tra34VoiceCochBMP.Height

        Tra33qcntBMP = My.Resources._3_3_qcnt ''qBĆĘ łÉ®öźwīi

        ' Uses the (635, 26) base position, without the later override that ModeSet33 applies.
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26

        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        ' NĢłÅę-NĢęé▒éŲ
        Dim i As Integer = 0 'āJāEāōālĆ░Žø╦Żų
        TraQcntRect(i).X = 756 + 0 * 0
        TraQcntRect(i).Y = 33 + 0 * 0

        TraQcntRect(i).Width = Tra33qcntBMP.Width
        TraQcntRect(i).Height = Tra33qcntBMP.Height


        '«±æĄ╠½░Ė░/╩ų░nį▄ŖĘé«
        TargtIocnSet()
        ' Lays the icons out in one row, stepping X by the width of icon 0. With base X 500 and a
        ' 30-pixel icon 0, the icons sit at 500, 530, 560 and so on. Each icon keeps its own size.
        ' A count of 0 lays out nothing.
        For cnt As Integer = 0 To TraTargetIconCnt - 1
            TraTargetIconRect(cnt).X = TraTargetIconBaseRect.X + TraTargetIconBMP(0).Width * cnt
            TraTargetIconRect(cnt).Y = TraTargetIconBaseRect.Y
            TraTargetIconRect(cnt).Width = TraTargetIconBMP(cnt).Width
            TraTargetIconRect(cnt).Height = TraTargetIconBMP(cnt).Height
        Next

        Me.Invalidate()

        ' The file name is appended directly to SEWavFolderStr, so that string must end with a
        ' path separator for the path to resolve.
        PlaySound(SEWavFolderStr & "coach1.wav", SoundBuffer.Se1, False, -1)

        ' Reset just before Timer1 is enabled, so the count starts from 0 when the timer starts
        ' ticking.
        TraTime2cnt = 0
        Timer1.Enabled = True
    End Sub

    Private Sub ModeSet341()
        TraIndexSet()
        ' Šļ╬Ą║ĮDB
        ' Ēd└ŽÆĆ▓²╦Ę╬▓Ų`üAöī▌┬n¢éüAō√╝n╗╠Ė▓¬āZābāg
        BakpicBmp = My.Resources._3_4_1_bak '╚═¢Š├ŗ
        Tra34visualcochBMP = My.Resources._3_4_visualcoch_def '╩▄Éš¼
        ' Three of each bitmap are always loaded, whatever the answer count.
        For cnt As Integer = 0 To 2
            Tra341playMBMP(cnt) = My.Resources._3_4_1_playM_def 'ē╣ÉöóŠįQŹÉ¢Š╩▄Éš¼
            Tra341playFBMP(cnt) = My.Resources._3_4_1_playF_def
            ' The answer slots get this screen's button image, so the rectangles below are sized
            ' from it rather than the 3_3_1 default.
            Tra33QBMP(cnt) = My.Resources._3_4_1_Abutton ''A,B,CÉ¼╩EŁŌīŠÄ¢é®éńBs░qåO
        Next
        Tra33qcntBMP = My.Resources._3_3_qcnt ''qBĆĘ łÉ®öźwīi
        Tra341ReverBMP = My.Resources._3_4_1_PichRever 'ö╗źŽśHØé╠ÉöÆŪé½Å£éŁéĮé▀
        Tra33qcntBMP = My.Resources._3_3_qcnt ''qBĆĘ łÉ®öźwīi

        TraQcntBaseRect.X = 635 '2005.07.10
        TraQcntBaseRect.Y = 26

        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        ' NĢłÅę-NĢęé▒éŲ
        Dim i As Integer = 0 'āJāEāōālĆ░Žø╦Żų
        TraQcntRect(i).X = 756 + 0 * 0
        TraQcntRect(i).Y = 33 + 0 * 0

        TraQcntRect(i).Width = Tra33qcntBMP.Width
        TraQcntRect(i).Height = Tra33qcntBMP.Height

        '3_3_1ĪĪÉŌ¢ŠÅ¼æ╬‚╔Ś¬¢Ż‹īŹ§Źh¢╩
        '33─┌ÆŌÆģqÉ¼æŹÅŅäĮ
        ' Ģså─

        Select Case Tra33qTaku
            Case 2
                ' Mī┘ÉÕÆĘśa
                ' A I MāŹāOĪ¢ I AĪ¢ I A āēāCāōÆĘśaÅŖöwīi
                Tra33QRect(0).X = 200  'Num1X
                Tra33QRect(0).Y = 195 'Num1Y
                Tra33QRect(0).Width = Tra33QBMP(0).Width
                Tra33QRect(0).Height = Tra33QBMP(0).Height
                Tra33HRect(0).Width = Me.Width
                Tra33HRect(0).Height = 40

                Tra33HRect(0).X = Tra33QRect(0).X
                Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height

                ' BI MāŹāOĪ¢ I AĪ¢ I A
                Tra33QRect(1).X = 415 'Num2X
                Tra33QRect(1).Y = 195 'Num2Y
                Tra33QRect(1).Width = Tra33QBMP(1).Width
                Tra33QRect(1).Height = Tra33QBMP(1).Height
                Tra33HRect(1).Width = Me.Width
                ' In this routine the second hint of the two-answer layout is 80 high, unlike the
                ' 40 used in ModeSet33's two-answer layouts.
                Tra33HRect(1).Height = 80

                Tra33HRect(1).X = Tra33QRect(1).X
                Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height

            Case 3
                ' Mī╠é┌é╠É≈ÉFé¬ŹńĘługł░ĆgüAüAüf
                ' A I MāŹāOĪ¢ I AĪ¢ I B āēāCāōÆĘśaÅŖöwīi
                Tra33QRect(0).X = 113  'Num1X
                Tra33QRect(0).Y = 195 'Num1Y
                Tra33QRect(0).Width = Tra33QBMP(0).Width
                Tra33QRect(0).Height = Tra33QBMP(0).Height
                Tra33HRect(0).Width = Me.Width
                Tra33HRect(0).Height = 40

                Tra33HRect(0).X = Tra33QRect(0).X
                Tra33HRect(0).Y = Tra33QRect(0).Y + Tra33QRect(0).Height
                ' BI
                Tra33QRect(1).X = 312 'Num2X
                Tra33QRect(1).Y = 195 'Num2Y
                Tra33QRect(1).Width = Tra33QBMP(1).Width
                Tra33QRect(1).Height = Tra33QBMP(1).Height
                Tra33HRect(1).Width = Me.Width
                Tra33HRect(1).Height = 80

                Tra33HRect(1).X = Tra33QRect(1).X
                Tra33HRect(1).Y = Tra33QRect(1).Y + Tra33QRect(1).Height
                ' C
                Tra33QRect(2).X = 511 'Num2X
                Tra33QRect(2).Y = 195 'Num2Y
                Tra33QRect(2).Width = Tra33QBMP(2).Width
                Tra33QRect(2).Height = Tra33QBMP(2).Height
                Tra33HRect(2).Width = Me.Width
                Tra33HRect(2).Height = 80

                Tra33HRect(2).X = Tra33QRect(2).X
                Tra33HRect(2).Y = Tra33QRect(2).Y + Tra33QRect(2).Height
        End Select

        ' Runs once per laid-out answer, and not at all if Tra33qTaku is 0 or less. The M mark
        ' sits 20 pixels right of its button and 118 pixels below the button's top. The F mark
        ' follows the M mark with a 3-pixel gap. Example: button X 200 and a 60-wide M image give
        ' M at 220 and F at 283.
        For cnt As Integer = 0 To Tra33qTaku - 1
            ' M's width is set before F's X is computed, because F's X depends on it. The
            ' zero-valued products add nothing to the positions.
            Tra341playMRect(cnt).Width = Tra341playMBMP(cnt).Width
            Tra341playMRect(cnt).Height = Tra341playMBMP(cnt).Height
            Tra341playMRect(cnt).X = Tra33QRect(cnt).X + 20 + (60 + 20) * 0
            Tra341playMRect(cnt).Y = Tra33QRect(cnt).Y + 118 + 0 * 0

            Tra341playFRect(cnt).X = Tra341playMRect(cnt).X + Tra341playMRect(cnt).Width + 3 + 0 * 0
            Tra341playFRect(cnt).Y = Tra33QRect(cnt).Y + 118 + 0 * 0
            Tra341playFRect(cnt).Width = Tra341playFBMP(cnt).Width
            Tra341playFRect(cnt).Height = Tra341playFBMP(cnt).Height

        Next

        ' The visual-coach button is fixed at (279, 421).
        Tra34visualcochRect.X = 279
        Tra34visualcochRect.Y = 421
        Tra34visualcochRect.Width = Tra34visualcochBMP.Width
        Tra34visualcochRect.Height = Tra34visualcochBMP.Height

        ' Centres the image on the point (400, 380). A 100 x 40 image gives X 350 and Y 360. The /
        ' yields a Double, which Option Strict Off converts implicitly.
        Tra341ReverRect.X = 400 - Tra341ReverBMP.Width / 2
        Tra341ReverRect.Y = 380 - Tra341ReverBMP.Height / 2
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height

        ' Same icon-row layout as ModeSet34.
        TargtIocnSet()
        For cnt As Integer = 0 To TraTargetIconCnt - 1
            TraTargetIconRect(cnt).X = TraTargetIconBaseRect.X + TraTargetIconBMP(0).Width * cnt
            TraTargetIconRect(cnt).Y = TraTargetIconBaseRect.Y
            TraTargetIconRect(cnt).Width = TraTargetIconBMP(cnt).Width
            TraTargetIconRect(cnt).Height = TraTargetIconBMP(cnt).Height
        Next
        Me.Invalidate()
    End Sub

    '3.4.2 VideoĢ<Ź─Éf¢YüI
    Private Sub ModeSet342()
        TraIndexSet()
        BakpicBmp = My.Resources._3_4_2_bak
        ' Hides the player's built-in controls, so playback controls come only from the bitmaps
        ' laid out below.
        AxWindowsMediaPlayer1.uiMode = "none"

        TravideoBaseBmp = My.Resources._3_4_2_videoBak
        TravideoPlayBmp = My.Resources._3_4_2_videoPlay
        TravideoPlogBmp = My.Resources._3_4_2_videoplogbar
        TravideoVolmBmp = My.Resources._3_4_2_videovolmbar

        TravideoPlogBtnBmp = My.Resources._3_4_2_videoPlogBtn
        TravideoVolmBtnBmp = My.Resources._3_4_2_videoVolmBtn

        Tra33qcntBMP = My.Resources._3_3_qcnt ''qBĆĘ łÉ®öźwīi

        TraQcntBaseRect.X = 635 '2005.07.10
        TraQcntBaseRect.Y = 26

        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        ' NĢłÅę-NĢęé▒éŲ
        Dim i As Integer = 0 'āJāEāōālĆ░Žø╦Żų
        TraQcntRect(i).X = 756 + 0 * 0
        TraQcntRect(i).Y = 33 + 0 * 0

        TraQcntRect(i).Width = Tra33qcntBMP.Width
        TraQcntRect(i).Height = Tra33qcntBMP.Height

        '<źdæź▓ä¢╩
        TraVideoBaseRect.X = 183
        TraVideoBaseRect.Y = 129
        TraVideoBaseRect.Width = TravideoBaseBmp.Width
        TraVideoBaseRect.Height = TravideoBaseBmp.Height

        TraVideoPlayRect.X = TraVideoBaseRect.X + 2
        TraVideoPlayRect.Y = TraVideoBaseRect.Y + 325
        TraVideoPlayRect.Width = TravideoPlayBmp.Width
        TraVideoPlayRect.Height = TravideoPlayBmp.Height

        TraVideoPlogRect.X = TraVideoBaseRect.X + 50
        TraVideoPlogRect.Y = TraVideoBaseRect.Y + 326
        TraVideoPlogRect.Width = TravideoPlogBmp.Width
        TraVideoPlogRect.Height = TravideoPlogBmp.Height

        TraVideoVolmRect.X = TraVideoBaseRect.X + 333
        TraVideoVolmRect.Y = TraVideoBaseRect.Y + 326
        TraVideoVolmRect.Width = TravideoVolmBmp.Width
        TraVideoVolmRect.Height = TravideoVolmBmp.Height

        ' The progress knob starts at the bar's left edge, which is the start of the clip.
        TraVideoPlogBtnRect.X = TraVideoPlogRect.X
        TraVideoPlogBtnRect.Y = TraVideoPlogRect.Y
        TraVideoPlogBtnRect.Width = TravideoPlogBtnBmp.Width
        TraVideoPlogBtnRect.Height = TravideoPlogBtnBmp.Height

        ' One pixel per volume unit. A value of 50 puts the knob at 516 + 50 = 566. This reads
        ' gCurWMPMaxVolume before it is set to 100 further down.
        TraVideoVolmBtnRect.X = TraVideoVolmRect.X + gCurWMPMaxVolume
        TraVideoVolmBtnRect.Y = TraVideoVolmRect.Y
        TraVideoVolmBtnRect.Width = TravideoVolmBtnBmp.Width
        TraVideoVolmBtnRect.Height = TravideoVolmBtnBmp.Height

        ' Clamps the knob so its centre stays on the bar. With a 10-wide knob and a 100-wide bar,
        ' X stays in the range 511 to 611.
        If TraVideoVolmBtnRect.X < TraVideoVolmRect.X - TraVideoVolmBtnRect.Width / 2 Then
            TraVideoVolmBtnRect.X = TraVideoVolmRect.X - TraVideoVolmBtnRect.Width / 2
        End If

        If TraVideoVolmBtnRect.X > TraVideoVolmRect.X + TraVideoVolmRect.Width - TraVideoVolmBtnRect.Width / 2 Then
            TraVideoVolmBtnRect.X = TraVideoVolmRect.X + TraVideoVolmRect.Width - TraVideoVolmBtnRect.Width / 2
        End If

        'Video ┴ļ▓ŅüHüHüHüH
        AxWindowsMediaPlayer1.Left = TraVideoBaseRect.X + 2
        AxWindowsMediaPlayer1.Top = TraVideoBaseRect.Y + 2
        AxWindowsMediaPlayer1.Width = 432
        AxWindowsMediaPlayer1.Height = 322

        ' Three video-select buttons are stacked 40 pixels apart at x 49, y 156, 196 and 236.
        For cnt As Integer = 0 To 2
            Tra342PlayBmp(cnt) = My.Resources._3_4_2_PlayButton_def 'ę┌È®╗┌ė╔ĪósęśaÅŖöwīi
        Next
        Tra342ReturnBmp = My.Resources._3_4_2_return_def 'ę┌È®╗┌ė╔ĪósęśaÅŖöwīi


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

        ' The return button is fixed at (635, 432).
        Tra342ReturnRect.X = 635
        Tra342ReturnRect.Y = 432
        Tra342ReturnRect.Width = Tra342ReturnBmp.Width
        Tra342ReturnRect.Height = Tra342ReturnBmp.Height

        ' Index 0 is selected, which matches the first button getting the Play image and the first
        ' URL being loaded below.
        Tra342PlayCnt = 0

        TraTrackValue = 0
        TraPichcont()

        ' The flag and the pause image are set before playback starts, so the first paint shows
        ' the playing state.
        Tra342PlaySW = True
        TravideoPlayBmp = My.Resources._3_4_2_videoPause
        Tra342PlayBmp(0) = My.Resources._3_4_2_PlayButton_Play
        AxWindowsMediaPlayer1.URL = Tra342VideoStr(0)

        ' Play followed immediately by stop, then position 0, leaves the newly loaded clip at its
        ' start before the volume is applied and playback begins again.
        AxWindowsMediaPlayer1.Ctlcontrols.play()
        AxWindowsMediaPlayer1.Ctlcontrols.stop()

        AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0

        ' Sets the volume to 100. The knob position above was computed from the value before this
        ' assignment.
        gCurWMPMaxVolume = 100
        frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

        ' Shows the wait cursor while playback starts.
        Cursor.Current = Cursors.WaitCursor

        ' The second play call, after the volume is set, starts the clip from position 0.
        AxWindowsMediaPlayer1.Ctlcontrols.play()

        TraDspWait = 14

        Invalidate()

    End Sub


End Class

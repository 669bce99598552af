' Sets up the listening-training result screen and the completion-certificate screen, and loads
' the question set that the result screen lists. DB33Tset reads the questions for the current
' category and number, shuffles them, and fills TraDB2str, Tra33syutudaiMax and the answer
' choices' audio, video and pronunciation data. ModeSet35 then uses Tra33syutudaiMax to lay out
' one scrolling row per question and picks its bitmaps from TraClassInt and TraCategoryInt.
' ModeSet37 shows the certificate with the current user's name. Each screen setup ends with
' Invalidate and a sound effect, so drawing happens on the next paint.
Option Strict Off
Option Explicit On

Imports System.Media

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

#Region "3.5"
    '3.5

    '3.6

    '3.5

    '3.7

    'スクロール用

    '3.6

    '効果音

    '3.5 聞き流しトレ
    Private Sub ModeSet35()
        ' Lays out the result screen. The row loop runs to Tra33syutudaiMax - 1, so DB33Tset (or
        ' whatever sets that count) must run first. Category 5 switches to the alternate next-try
        ' image, grey folder icons, a score image and an active scroll bar.
        Dim cntr1 As Integer

        TraIndexSet()

        If TraClassInt = 1 Then
            BakpicBmp = My.Resources._3_5_1_bak

        Else
            BakpicBmp = My.Resources._3_5_2_bak

        End If

        MaskpicBmp = My.Resources._3_5_2_Flont

        Tra35ReTryBmp = My.Resources._3_5_retry_def
        Tra35toKisomenuBmp = My.Resources._3_5_tokisomenu_def
        If TraCategoryInt = 5 Then
            Tra35NextTryBmp = My.Resources._3_5_otherTry_def
        Else
            Tra35NextTryBmp = My.Resources._3_5_nexttry_def
        End If


        Tra35toBoinmenuBmp = My.Resources._3_5_toboinmenu_def

        ' The icon bitmaps are filled for slots 0 to 9 only, and the row loop below reads one slot
        ' per question.
        For cntr1 = 0 To 9
            Tra35VoiceIconBmp(cntr1) = My.Resources._3_5_voiceIcon_def
            Tra35VideoIconBmp(cntr1) = My.Resources._3_5_videoIcon_def
            If TraCategoryInt = 5 Then
                Tra35MyFolderIconBmp(cntr1) = My.Resources._3_5_MyFolder_gry
            Else
                Tra35MyFolderIconBmp(cntr1) = My.Resources._3_5_MyFolder_def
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

        With Tra35ReTryRect
            .X = 211
            .Y = 453
            .Width = Tra35ReTryBmp.Width
            .Height = Tra35ReTryBmp.Height
        End With

        With Tra35NextTryRect
            .X = 409
            .Y = 453
            .Width = Tra35NextTryBmp.Width
            .Height = Tra35NextTryBmp.Height
        End With

        With Tra35toKisomenuRect
            .X = 651
            .Y = 476
            .Width = Tra35toKisomenuBmp.Width
            .Height = Tra35toKisomenuBmp.Height
        End With

        With Tra35toBoinmenuRect
            .X = 651
            .Y = 447
            .Width = Tra35toBoinmenuBmp.Width
            .Height = Tra35toBoinmenuBmp.Height
        End With

        ' Row Y values start at 0 and are relative to the scroll area (TraSclFormRect), not to the
        ' control. Divisions by 2 give Doubles that Option Strict Off rounds to even when stored
        ' as Integer: a 25-pixel bitmap gives 12.5, which becomes 12.
        For cntr1 = 0 To Tra33syutudaiMax - 1
            With TraSclCellRect(cntr1)
                .Width = TraSclCellBMP.Width
                .Height = TraSclCellBMP.Height
                .X = 60
                .Y = TraSclCellRect(cntr1).Height * cntr1
            End With
            With Tra35maruBatuRect(cntr1)
                .Width = Tra35maruBmp.Width
                .Height = Tra35maruBmp.Height
                ' Centres the mark on a point 65 pixels into the cell.
                .X = TraSclCellRect(cntr1).X + 65 - Tra35maruBmp.Width / 2

                ' Centres vertically in the row. For example, with a cell height of 40 and a mark
                ' height of 30, row 2 gives 80 + 20 - 15 = 85.
                .Y = TraSclCellRect(cntr1).Height * cntr1 + (TraSclCellRect(cntr1).Height / 2) - Tra35maruBatuRect(cntr1).Height / 2

            End With

            With Tra35VoiceIconRect(cntr1)
                .Width = Tra35VoiceIconBmp(cntr1).Width
                .Height = Tra35VoiceIconBmp(cntr1).Height
                ' The voice, video and folder icons sit 32 pixels apart, starting 560 pixels into
                ' the cell.
                .X = TraSclCellRect(cntr1).X + 560
                .Y = TraSclCellRect(cntr1).Height * cntr1 + (TraSclCellRect(cntr1).Height / 2) - Tra35VoiceIconRect(cntr1).Height / 2

            End With

            With Tra35VideoIconRect(cntr1)
                .Width = Tra35VideoIconBmp(cntr1).Width
                .Height = Tra35VideoIconBmp(cntr1).Height
                .X = TraSclCellRect(cntr1).X + 560 + 32
                .Y = TraSclCellRect(cntr1).Height * cntr1 + (TraSclCellRect(cntr1).Height / 2) - Tra35VideoIconRect(cntr1).Height / 2

            End With

            With Tra35MyFolderIconRect(cntr1)
                .Width = Tra35MyFolderIconBmp(cntr1).Width
                .Height = Tra35MyFolderIconBmp(cntr1).Height
                .X = TraSclCellRect(cntr1).X + 560 + 64
                .Y = TraSclCellRect(cntr1).Height * cntr1 + (TraSclCellRect(cntr1).Height / 2) - Tra35MyFolderIconRect(cntr1).Height / 2

            End With

            '6/6
            With Tra35TxetRect(cntr1, 0)
                ' The three text columns follow each other without gaps: 87 + 87 = 174, and 174 +
                ' 74 = 248. Each column spans the full row height.
                .X = TraSclCellRect(cntr1).X + 87
                .Width = 87
                .Height = TraSclCellRect(cntr1).Height
                .Y = TraSclCellRect(cntr1).Height * cntr1
            End With

            With Tra35TxetRect(cntr1, 1)
                .X = TraSclCellRect(cntr1).X + 174
                .Width = 74
                .Height = TraSclCellRect(cntr1).Height
                .Y = TraSclCellRect(cntr1).Height * cntr1
            End With

            With Tra35TxetRect(cntr1, 2)
                .X = TraSclCellRect(cntr1).X + 248
                .Width = 308
                .Height = TraSclCellRect(cntr1).Height
                .Y = TraSclCellRect(cntr1).Height * cntr1
            End With

        Next

        '問題番号付き枠
        Tra33qcntBMP = My.Resources._3_3_qcnt
        With TraQcntBaseRect
            .X = 635
            .Y = 26
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With

        ' Only slots 1 and 2 of TraQcntRect are placed here, and both take the size of the base
        ' frame bitmap.
        cntr1 = 1
        With TraQcntRect(cntr1)
            .X = 685
            .Y = 32
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With


        cntr1 = 2
        With TraQcntRect(cntr1)
            .X = 763
            .Y = 32
            .Width = Tra33qcntBMP.Width
            .Height = Tra33qcntBMP.Height
        End With



        With Tra341ReverRect
            ' Centres the bitmap on the point (400, 412).
            .X = 400 - Tra341ReverBMP.Width / 2
            .Y = 412 - Tra341ReverBMP.Height / 2
            .Width = Tra341ReverBMP.Width
            .Height = Tra341ReverBMP.Height
        End With

        'hyoka
        If TraCategoryInt = 5 Then
            ' Tra35hyokaBmp is not loaded in this method, so it must already hold an image when
            ' category 5 is shown. The rectangle is right-aligned so that its right edge is at X =
            ' 720.
            Tra35hyokaRect.Width = Tra35hyokaBmp.Width
            Tra35hyokaRect.Height = Tra35hyokaBmp.Height
            Tra35hyokaRect.X = 720 - Tra35hyokaRect.Width
            Tra35hyokaRect.Y = 81
        End If


        'scrool
        With TraSclFormRect
            .X = 60
            .Y = 115
            .Width = 680
            ' The scroll area's height equals the total height of all rows, so scrolling covers
            ' every question.
            .Height = TraSclCellBMP.Height * Tra33syutudaiMax
        End With

        TraSclBarPos.X = TraSclFormRect.X
        TraSclBarPos.Y = TraSclFormRect.Y

        'スクロールバー背景
        TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base_gry

        ' The base rectangle is sized from the grey bitmap before category 5 may swap in the
        ' active base bitmap, so both bitmaps are expected to have the same size.
        With TraSclBarBaseRect(0)
            .X = 724
            .Y = 115
            .Width = TraSclBarBaseBMP(0).Width
            .Height = TraSclBarBaseBMP(0).Height

        End With

        If TraCategoryInt = 5 Then
            TraSclBarBMP = My.Resources.ScloolBar

            TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base
            TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
            TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

            'スクロールバー背景
            With TraSclBarBaseRect(1)
                .X = TraSclBarBaseRect(0).X
                .Y = TraSclBarBaseRect(0).Y
                .Width = TraSclBarBaseBMP(1).Width
                .Height = TraSclBarBaseBMP(1).Height

            End With

            'スクロールバー背景
            With TraSclBarBaseRect(2)
                .X = TraSclBarBaseRect(0).X
                ' Bottom-aligns the down arrow inside the base. For example, a base 300 high with
                ' a 20-pixel arrow at Y = 115 gives 115 + 280 = 395.
                .Y = TraSclBarBaseRect(0).Y + (TraSclBarBaseRect(0).Height - TraSclBarBaseBMP(2).Height)
                .Width = TraSclBarBaseBMP(2).Width
                .Height = TraSclBarBaseBMP(2).Height

            End With

            With TraSclBarRect
                .X = TraSclBarBaseRect(0).X
                ' The thumb starts just below the up arrow.
                .Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
                .Width = TraSclBarBMP.Width
                .Height = TraSclBarBMP.Height
            End With

        End If

        ' Resets the scroll position before TraPichcont and the repaint, so the list is shown from
        ' the top.
        TraTrackValue = 0

        TraPichcont()
        Invalidate()

        '  効果音
        PlaySound(SEWavFolderStr & "16score-in.wav", SoundBuffer.Se1, False, -1)

    End Sub


    '3.7
    Private Sub ModeSet37()
        ' Shows the certificate screen. TraCompretSW selects which button image is shown at (524,
        ' 365).
        TraIndexStr = "メニュー > 基礎編 > 母音の聞きトレ > 修了証書"
        BakpicBmp = My.Resources._3_7_syousyo

        If TraCompretSW = True Then
            Tra37seisekiBmp = My.Resources._3_7_seiseki_def

        Else
            Tra37seisekiBmp = My.Resources._3_7_retrnRireki_def

        End If


        With Tra37seisekiRect
            .X = 524
            .Y = 365
            .Width = Tra37seisekiBmp.Width
            .Height = Tra37seisekiBmp.Height
        End With

        ' Takes the user name from the user database each time the screen opens, for drawing on
        ' the certificate.
        Dim tmpUserDB As userDB.structUser = gUserDB.GetUser()
        TraUserNameStr = tmpUserDB.name

        Invalidate()

        PlaySound(SEWavFolderStr & "harp-up.wav", SoundBuffer.Se2, False, -1)

    End Sub

    ''' <summary>
    ''' Builds the question table: it reads the questions, shuffles them, then fills
    ''' TraDB2str(question, field, choice). Field 4 holds the choice words (choice 0 is the correct
    ''' word), field 1 the choice count, field 9 the translation, and field 13 the category, the
    ''' number and the question's original 1-based position. Fields 2, 3, 5, 6 and 7 hold per-choice
    ''' audio paths, IPA, translation and video path.
    ''' </summary>
    Private Sub DB33Tset()
        Dim cntr1 As Integer
        Dim cntr2 As Integer

        Dim DouyouDBStr() As String

        Dim tangoList As System.Collections.ArrayList
        Dim wordInfo As System.Collections.ArrayList
        Dim TmpStr(,) As String

        Dim rnd1 As New System.Random

        Dim tmpQCNT As Integer
        Dim tmpLCNT As Integer
        Dim tmpRCNT As Integer

        For cntr1 = 0 To 4
            ' Clears the five TraSeiHiBox entries so that nothing from an earlier set remains.
            TraSeiHiBox(cntr1) = ""
        Next

        Tra33syutudaiMax = gKitrDB.GetKisoTangoQuestionNum(1, TraCategoryInt, TraMaruNoInt)

        tangoList = gKitrDB.ReadKisoTango(1, TraCategoryInt, TraMaruNoInt)

        ' TmpStr has room for 100 questions, so the database count must not exceed 100. Column 4
        ' is never assigned and is copied into field 0 as Nothing.
        ReDim TmpStr(99, 8)
        tmpQCNT = 0

        For cntr1 = 0 To Tra33syutudaiMax - 1
            TmpStr(tmpQCNT, 0) = tangoList(cntr1).word.ToString
            ' The choice count is the number of wrong words plus one, so each question needs at
            ' least one wrong word; only a count of 3 fills a second wrong word.
            TmpStr(tmpQCNT, 1) = CInt(tangoList(cntr1).wrong.Length) + 1
            TmpStr(tmpQCNT, 2) = tangoList(cntr1).wrong(0).ToString
            If TmpStr(tmpQCNT, 1) = 3 Then
                TmpStr(tmpQCNT, 3) = tangoList(cntr1).wrong(1).ToString
            End If
            TmpStr(tmpQCNT, 5) = tangoList(cntr1).translation.ToString

            TmpStr(tmpQCNT, 6) = TraCategoryInt
            TmpStr(tmpQCNT, 7) = TraMaruNoInt

            TmpStr(tmpQCNT, 8) = cntr1 + 1
            tmpQCNT += 1
        Next

        ReDim DouyouDBStr(8)

        ' Shuffles by making 51 swaps of two random rows; a swap may pick the same row twice,
        ' which leaves it unchanged. With no questions, Next(0) returns 0, so row 0 is swapped
        ' with itself and nothing changes.
        For cntr1 = 0 To 50
            tmpLCNT = rnd1.Next(tmpQCNT)
            System.Threading.Thread.Sleep(1)
            tmpRCNT = rnd1.Next(tmpQCNT)

            For cntr2 = 0 To 8
                DouyouDBStr(cntr2) = TmpStr(tmpLCNT, cntr2)
                TmpStr(tmpLCNT, cntr2) = TmpStr(tmpRCNT, cntr2)
                TmpStr(tmpRCNT, cntr2) = DouyouDBStr(cntr2)
            Next
        Next

        For cntr1 = 0 To Tra33syutudaiMax - 1
            TraDB2str(cntr1, 4, 0) = TmpStr(cntr1, 0)
            TraDB2str(cntr1, 4, 1) = TmpStr(cntr1, 2)
            TraDB2str(cntr1, 4, 2) = TmpStr(cntr1, 3)
            TraDB2str(cntr1, 1, 0) = TmpStr(cntr1, 1)
            TraDB2str(cntr1, 0, 0) = TmpStr(cntr1, 4)
            TraDB2str(cntr1, 9, 0) = TmpStr(cntr1, 5)

            TraDB2str(cntr1, 13, 0) = TmpStr(cntr1, 6)
            TraDB2str(cntr1, 13, 1) = TmpStr(cntr1, 7)
            TraDB2str(cntr1, 13, 2) = TmpStr(cntr1, 8)
        Next

        ' Each choice word is looked up in lower case. Its file name builds the audio paths in the
        ' tangoM and tangoF folders and the video path, and its IPA is wrapped in 【】.
        For cntr1 = 0 To Tra33syutudaiMax - 1
            ' Each word must be in the database: an empty result makes wordInfo(0) throw.
            wordInfo = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(cntr1, 4, 0)))
            TraDB2str(cntr1, 5, 0) = "【" & wordInfo(0).ipa.ToString & "】"
            TraDB2str(cntr1, 6, 0) = wordInfo(0).translation.ToString
            TraDB2str(cntr1, 2, 0) = ".\kiTR\1juyo\tangoM\" & wordInfo(0).file.ToString & ".wma"
            TraDB2str(cntr1, 3, 0) = ".\kiTR\1juyo\tangoF\" & wordInfo(0).file.ToString & ".wma"
            TraDB2str(cntr1, 7, 0) = ".\kiTR\3visual\" & wordInfo(0).file.ToString & ".wmv"

            wordInfo = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(cntr1, 4, 1)))
            TraDB2str(cntr1, 5, 1) = "【" & wordInfo(0).ipa.ToString & "】"
            TraDB2str(cntr1, 6, 1) = wordInfo(0).translation.ToString
            TraDB2str(cntr1, 2, 1) = ".\kiTR\1juyo\tangoM\" & wordInfo(0).file.ToString & ".wma"
            TraDB2str(cntr1, 3, 1) = ".\kiTR\1juyo\tangoF\" & wordInfo(0).file.ToString & ".wma"
            TraDB2str(cntr1, 7, 1) = ".\kiTR\3visual\" & wordInfo(0).file.ToString & ".wmv"

            ' Field 1 holds the count as a string; under Option Strict Off it is converted for the
            ' comparison with 3, so the third choice is looked up only for three-choice questions.
            If TraDB2str(cntr1, 1, 0) = 3 Then
                wordInfo = gKitrDB.GetKisoTangoForWord(LCase(TraDB2str(cntr1, 4, 2)))
                TraDB2str(cntr1, 5, 2) = "【" & wordInfo(0).ipa.ToString & "】"
                TraDB2str(cntr1, 6, 2) = wordInfo(0).translation.ToString
                TraDB2str(cntr1, 2, 2) = ".\kiTR\1juyo\tangoM\" & wordInfo(0).file.ToString & ".wma"
                TraDB2str(cntr1, 3, 2) = ".\kiTR\1juyo\tangoF\" & wordInfo(0).file.ToString & ".wma"
                TraDB2str(cntr1, 7, 2) = ".\kiTR\3visual\" & wordInfo(0).file.ToString & ".wmv"

            End If
        Next

    End Sub

#End Region '3.5


End Class

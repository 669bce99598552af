' Prepares the results screen for one casual-rule question set. DBA3set loads the set chosen by
' TraMaruNoInt from gKitrDB, may shuffle it, and writes each item into a TraDB2str row. ModeSetA6
' then looks up each item's saved answer by its number, builds the ○/× marks, loads the bitmaps
' and sets every rectangle the paint code draws into. The two share class fields, so DBA3set must
' run before the mark loop, and the Tra33syutudaiMax it sets bounds every per-row loop.
Option Explicit On 
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

#Region "MENU関係"

#End Region

#Region "モード33関係"

#End Region


    ''' <summary>
    ''' Builds all state for the results view in a fixed order: it loads the rows, derives the
    ''' marks, then picks icons from those marks, lays out the rows, and finally recounts the totals
    ''' before requesting a repaint.
    ''' </summary>
    Private Sub ModeSetA6()
        Dim a As Integer
        Dim i As Integer

        Call TraIndexSet()
        Cursor.Current = Cursors.WaitCursor
        ' The wait cursor is shown only while the question list is read and written into
        ' TraDB2str.
        Call DBA3set()
        Cursor.Current = Cursors.Default
        ' The clamp keeps every loop below at least one row long, even when the set returned no
        ' items.
        If Tra33syutudaiMax < 1 Then Tra33syutudaiMax = 1

        '正解数の取得
        For a = 0 To Tra33syutudaiMax - 1
            TraSeiHiBox(a) = ""
            ' The lookup key is the item number stored in TraDB2str column 13, slot 4. A stored
            ' result of 2 becomes ○, 1 becomes ×, and anything else leaves the row unanswered.
            Select Case CInt(gUserDB.GetAnswered(4, 0, -1, -1, TraMaruNoInt, CInt(TraDB2str(a, 13, 4))))
                Case 2
                    TraSeiHiBox(a) = "○"
                Case 1
                    TraSeiHiBox(a) = "×"
                Case Else
                    TraSeiHiBox(a) = ""
            End Select
        Next
        '********************

        BakpicBmp = My.Resources.B_6_Bak
        MaskpicBmp = My.Resources._3_5_2_Flont

        Tra93NextQBmp = My.Resources._3_4_2_return_def
        Tra95ToSelectBmp = My.Resources.A_3_otono_def
        Tra95ToMenuBmp = My.Resources._9_5_toKatuyou_def
        Tra35NextTryBmp = My.Resources._9_5_toSeiseki_def

        ' Only values 1 to 8 are handled. Any other value leaves TraMenuBmp and TramenuClassBMP as
        ' they were.
        Select Case TraMaruNoInt
            Case 1
                TraMenuBmp = My.Resources.A_3_menu1
                TramenuClassBMP = My.Resources.A_1_list_1_def
            Case 2
                TraMenuBmp = My.Resources.A_3_menu2
                TramenuClassBMP = My.Resources.A_1_list_2_def
            Case 3
                TraMenuBmp = My.Resources.A_3_menu3
                TramenuClassBMP = My.Resources.A_1_list_3_def
            Case 4
                TraMenuBmp = My.Resources.A_3_menu4
                TramenuClassBMP = My.Resources.A_1_list_4_def
            Case 5
                TraMenuBmp = My.Resources.A_3_menu5
                TramenuClassBMP = My.Resources.A_1_list_5_def
            Case 6
                TraMenuBmp = My.Resources.A_3_menu6
                TramenuClassBMP = My.Resources.A_1_list_6_def
            Case 7
                TraMenuBmp = My.Resources.A_3_menu7
                TramenuClassBMP = My.Resources.A_1_list_7_def

            Case 8
                TraMenuBmp = My.Resources.A_3_menu8
                TramenuClassBMP = My.Resources.A_1_list_8_def
        End Select

        Tra33qcntBMP = My.Resources._9_6_seikai_fuseikai_Cnt
        TraQcntBaseRect.X = 635
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height

        TraQcntRect(0).X = 606
        TraQcntRect(0).Y = 32
        TraQcntRect(0).Width = Tra33qcntBMP.Width
        TraQcntRect(0).Height = Tra33qcntBMP.Height

        TraQcntRect(1).X = 685
        TraQcntRect(1).Y = 31
        TraQcntRect(1).Width = Tra33qcntBMP.Width
        TraQcntRect(1).Height = Tra33qcntBMP.Height

        TraQcntRect(2).X = 763
        TraQcntRect(2).Y = 31
        TraQcntRect(2).Width = Tra33qcntBMP.Width
        TraQcntRect(2).Height = Tra33qcntBMP.Height

        TraQcntRect(3).X = 720
        TraQcntRect(3).Y = 88
        TraQcntRect(3).Width = Tra33qcntBMP.Width
        TraQcntRect(3).Height = Tra33qcntBMP.Height

        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26



        Tra95ToSelectRect.X = 651
        Tra95ToSelectRect.Y = 454
        Tra95ToSelectRect.Width = Tra95ToSelectBmp.Width
        Tra95ToSelectRect.Height = Tra95ToSelectBmp.Height

        Tra95ToMenuRect.X = 651
        Tra95ToMenuRect.Y = 483
        Tra95ToMenuRect.Width = Tra95ToMenuBmp.Width
        Tra95ToMenuRect.Height = Tra95ToMenuBmp.Height

        ' Rows with a mark get the normal voice and folder icons, and unanswered rows get grey
        ' ones. Their sizes feed the layout loop below.
        For a = 0 To Tra33syutudaiMax - 1
            Select Case TraSeiHiBox(a)
                Case "○", "×"
                    Tra35VoiceIconBmp(a) = My.Resources._3_5_voiceIcon_def
                    Tra35MyFolderIconBmp(a) = My.Resources._3_5_MyFolder_def
                Case Else
                    Tra35VoiceIconBmp(a) = My.Resources._3_5_voiceIcon_gry
                    Tra35MyFolderIconBmp(a) = My.Resources._3_5_MyFolder_gry
            End Select
        Next

        Tra35maruBmp = My.Resources._3_5_maru
        Tra35batuBmp = My.Resources._3_5_batu
        Tra341ReverBMP = My.Resources._3_4_1_PichRever

        TraSclCellBMP = My.Resources._9_5_Cellbak

        For i = 0 To Tra33syutudaiMax - 1
            ' Each row's rectangles are stacked by cell height times the row index. For example,
            ' with 40-pixel cells, row 3 starts at Y=120, relative to the scroll area.
            With TraSclCellRect(i)
                .Width = TraSclCellBMP.Width
                .Height = TraSclCellBMP.Height
                .X = 60
                .Y = TraSclCellRect(i).Height * i
            End With

            With Tra35maruBatuRect(i)
                .Width = Tra35maruBmp.Width
                .Height = Tra35maruBmp.Height
                ' Centres the ○/× bitmap on a point 65 pixels right of the cell's left edge.
                .X = TraSclCellRect(i).X + 65 - Tra35maruBmp.Width / 2
                ' Vertical centring inside the row: the row top plus half the cell height, minus
                ' half the icon height.
                .Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35maruBatuRect(i).Height / 2
            End With


            With Tra35VoiceIconRect(i)
                .Width = Tra35VoiceIconBmp(i).Width
                .Height = Tra35VoiceIconBmp(i).Height
                ' The voice icon sits 596 pixels into the cell, and the folder icon sits 32 pixels
                ' further right.
                .X = TraSclCellRect(i).X + 596
                .Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35VoiceIconRect(i).Height / 2
            End With

            With Tra35MyFolderIconRect(i)
                .Width = Tra35MyFolderIconBmp(i).Width
                .Height = Tra35MyFolderIconBmp(i).Height
                .X = TraSclCellRect(i).X + 596 + 32
                .Y = TraSclCellRect(i).Height * i + TraSclCellRect(i).Height / 2 - Tra35MyFolderIconRect(i).Height / 2
            End With

            ' The text area starts 87 pixels into the cell, just past the mark column, and runs to
            ' the cell's right edge.
            With Tra35TxetRect(i, 0)
                .X = TraSclCellRect(i).X + 87
                .Width = TraSclCellRect(i).Width - 87
                .Height = TraSclCellRect(i).Height
                .Y = TraSclCellRect(i).Height * i
            End With
        Next

        '---------------------------------------------------------
        'モード33での問題数パネル
        '---------------------------------------------------------
        TraQcntBaseRect.X = 636
        TraQcntBaseRect.Y = 26
        TraQcntBaseRect.Width = Tra33qcntBMP.Width
        TraQcntBaseRect.Height = Tra33qcntBMP.Height
        '------------------------------------------------------
        Tra35NextTryRect.Width = Tra35NextTryBmp.Width
        Tra35NextTryRect.Height = Tra35NextTryBmp.Height
        ' Right-aligns the button so that its right edge is at X=720.
        Tra35NextTryRect.X = 720 - Tra35NextTryRect.Width
        Tra35NextTryRect.Y = 86
        '------------------------------------------------------
        Tra341ReverRect.X = 400 - Tra341ReverBMP.Width / 2
        Tra341ReverRect.Y = 412 - Tra341ReverBMP.Height / 2
        Tra341ReverRect.Width = Tra341ReverBMP.Width
        Tra341ReverRect.Height = Tra341ReverBMP.Height

        ' With five or fewer rows the scroll track is drawn grey.
        If Tra33syutudaiMax <= 5 Then
            TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base_gry
        Else
            TraSclBarBaseBMP(0) = My.Resources.ScloolBar_base
        End If

        TraSclBarBMP = My.Resources.ScloolBar
        TraSclBarBaseBMP(1) = My.Resources.ScloolBar_UP_def
        TraSclBarBaseBMP(2) = My.Resources.ScloolBar_DW_def

        TraSclFormRect.X = 60
        TraSclFormRect.Y = 115
        TraSclFormRect.Width = 680
        ' The scrollable content is as tall as all rows together, while its visible origin is (60,
        ' 115).
        TraSclFormRect.Height = TraSclCellBMP.Height * (Tra33syutudaiMax)

        TraSclBarPos.X = TraSclFormRect.X
        TraSclBarPos.Y = TraSclFormRect.Y

        TraSclBarBaseRect(0).X = 724
        TraSclBarBaseRect(0).Y = 115
        TraSclBarBaseRect(0).Width = TraSclBarBaseBMP(0).Width
        TraSclBarBaseRect(0).Height = TraSclBarBaseBMP(0).Height

        TraSclBarBaseRect(1).X = TraSclBarBaseRect(0).X
        TraSclBarBaseRect(1).Y = TraSclBarBaseRect(0).Y
        TraSclBarBaseRect(1).Width = TraSclBarBaseBMP(1).Width
        TraSclBarBaseRect(1).Height = TraSclBarBaseBMP(1).Height

        TraSclBarBaseRect(2).X = TraSclBarBaseRect(0).X
        ' The down button is bottom-aligned in the track, and the up button shares the track's
        ' top.
        TraSclBarBaseRect(2).Y = TraSclBarBaseRect(0).Y + (TraSclBarBaseRect(0).Height - TraSclBarBaseBMP(2).Height)
        TraSclBarBaseRect(2).Width = TraSclBarBaseBMP(2).Width
        TraSclBarBaseRect(2).Height = TraSclBarBaseBMP(2).Height

        TraSclBarRect.X = TraSclBarBaseRect(0).X
        ' The thumb starts just under the up button.
        TraSclBarRect.Y = TraSclBarBaseRect(0).Y + TraSclBarBaseRect(1).Height
        TraSclBarRect.Width = TraSclBarBMP.Width
        TraSclBarRect.Height = TraSclBarBMP.Height


        Tra95MeterBmp(0) = My.Resources.A_5_meter_enpty
        Tra95MeterBmp(1) = My.Resources._9_5_meter_Full

        Tra95MeterRect(0).X = 225
        Tra95MeterRect(0).Y = 470
        Tra95MeterRect(0).Width = Tra95MeterBmp(0).Width
        Tra95MeterRect(0).Height = Tra95MeterBmp(0).Height
        Tra95MeterRect(1).X = 225
        Tra95MeterRect(1).Y = 470
        Tra95MeterRect(1).Width = Tra95MeterBmp(1).Width
        Tra95MeterRect(1).Height = Tra95MeterBmp(1).Height


        '回答数取得
        TraSeikaiInt = gUserDBUtil.GetAnsweredNum(userDB.MenuItemGroup.CasualKisoku)
        ' These two counts cover the whole casual-rule group and are used only for the meter. Both
        ' are overwritten below.
        TraMatigaiInt = gUserDBUtil.GetIncorrectAnsweredNum(userDB.MenuItemGroup.CasualKisoku)
        '全問題数
        Dim adQcnt As Integer = TraSeikaiInt + TraMatigaiInt
        'パーセンテージ計算
        a = 2.5 * adQcnt
        ' The meter fill is scaled at 2.5 percent per answered question, so 40 answers give the
        ' full width. For example, 10 answers give a=25, which is a quarter of the full bitmap
        ' width. Because a is an Integer, 2.5 times an odd count is rounded.
        Tra95MeterRect(1).Width = Tra95MeterBmp(1).Width / 100 * a


        '*****************************************
        TraSeikaiInt = 0
        ' These are recounted from this set's marks only, replacing the group totals used for the
        ' meter.
        TraMatigaiInt = 0
        '正解数の取得
        For i = 0 To Tra33syutudaiMax - 1
            Select Case TraSeiHiBox(i)
                Case "○"
                    TraSeikaiInt += 1
                Case "×"
                    TraMatigaiInt += 1
                Case Else
            End Select
        Next
        '********************
        TraTrackValue = 0
        ' The track value is reset to 0 before TraPichcont runs.
        Call TraPichcont()
        '----------------------------------------------
        Me.Invalidate()

        Call PlaySound(SEWavFolderStr & "16score-in.wav", SoundBuffer.Se1, False, -1)
    End Sub

    ''' <summary>
    ''' Fills TraDB2str with the items of the set chosen by TraMaruNoInt and sets Tra33syutudaiMax
    ''' to their count. When Tra92RndChakSW is on, the row order is shuffled.
    ''' </summary>
    Private Sub DBA3set()
        Dim i As Integer
        Dim j As Integer
        Dim Work_int As Integer
        Dim dom5rannm1 As Integer
        Dim dom5rannm2 As Integer
        ' Holds the row index map. Its 1000 slots cap the set at 1000 items.
        Dim dom5rannm(999) As Integer

        Dim rRndom As New Random
        Dim pSelectClass As ArrayList

        '２．３．３［問題出題］
        pSelectClass = gKitrDB.ReadCasualKisoku(TraMaruNoInt)
        Tra33syutudaiMax = pSelectClass.Count

        For i = 0 To Tra33syutudaiMax - 1
            dom5rannm(i) = i
        Next
        ' The shuffle makes 51 swaps of two random positions. A swap that picks the same position
        ' twice changes nothing. With the switch off, item j stays in row j.
        If Tra92RndChakSW = True Then

            For j = 0 To 50
                dom5rannm1 = rRndom.Next(Tra33syutudaiMax)
                ' The Sleep(1) pause between the two random picks does not change their range,
                ' which is always 0 to Tra33syutudaiMax - 1.
                Threading.Thread.Sleep(1)
                dom5rannm2 = rRndom.Next(Tra33syutudaiMax)

                Work_int = dom5rannm(dom5rannm1)
                dom5rannm(dom5rannm1) = dom5rannm(dom5rannm2)
                dom5rannm(dom5rannm2) = Work_int

            Next
        End If

        For j = 0 To Tra33syutudaiMax - 1
            ' Item j is written to row dom5rannm(j). For example, with the map [2, 0, 1], item 0
            ' fills row 2. Column 3 repeats the sentence from column 1.
            TraDB2str(dom5rannm(j), 0, 0) = ".\\kiTR\5casual\kisoku\" & pSelectClass(j).file.ToString & ".wma"
            TraDB2str(dom5rannm(j), 1, 0) = pSelectClass(j).sentence.ToString
            TraDB2str(dom5rannm(j), 2, 0) = pSelectClass(j).word.ToString
            TraDB2str(dom5rannm(j), 3, 0) = pSelectClass(j).sentence.ToString
            TraDB2str(dom5rannm(j), 4, 0) = pSelectClass(j).explanation.ToString
            TraDB2str(dom5rannm(j), 5, 0) = pSelectClass(j).translation.ToString

            TraDB2str(dom5rannm(j), 13, 0) = TraCategoryInt     '.Cnt0IV
            TraDB2str(dom5rannm(j), 13, 1) = TraMaruNoInt       '.Cnt0DV
            ' The display number is the target row plus 1, so item 0 placed in row 2 shows as
            ' number 3.
            TraDB2str(dom5rannm(j), 13, 2) = dom5rannm(j) + 1   '.Cnt0SV
            ' ModeSetA6 uses this item number to look up the saved answer for the row.
            TraDB2str(dom5rannm(j), 13, 4) = pSelectClass(j).NO.ToString    '.Cnt0bangoui
        Next

    End Sub
End Class

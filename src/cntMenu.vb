''' <summary>
''' A menu control that shows three training buttons, marks each button whose study checks have all
''' passed, highlights the button under the pointer, and opens the matching training content when a
''' button is clicked. On load, ModeSet00 loads every bitmap, lays out the button rectangles, and
''' turns the results of gUserDB.CheckStudyDayFlag into one completion flag per button. Paint
''' redraws the whole control from those fields through imagDsp00. MouseMove swaps each button's
''' bitmap between its normal and hover image and then invalidates, so hover state lives only in
''' TraMenuBtnBMP. MouseUp uses the same rectangles for hit testing, hands off through SetHeaderTab
''' and SetContents, and records the chosen code in Index.
''' </summary>
Public Class cntMenu
    ''' <summary>
    ''' Top-left corner of the 390 by 24 box the user's name is drawn into; with far alignment the
    ''' text ends at x = 400 + 390 = 790.
    ''' </summary>
    Private Const cNameX = 400
    Private Const cNameY = 36
    ''' <summary>
    ''' Last pointer position, in client coordinates; each mouse handler sets it and reads it only
    ''' within that same call.
    ''' </summary>
    Dim pos As Point

    ''' <summary>
    ''' Per-button layout and current image, in screen order from top to bottom (Y = 151, 244, 335);
    ''' the code fills and reads indices 0 to 2.
    ''' </summary>
    Dim TraMenuBtnRect(3) As Rectangle
    Dim TraMenuBtnBMP(3) As Bitmap
    Dim TraIndexBmp As Bitmap
    Dim TraIndexRect As Rectangle

    Dim TraMenuBmp As Bitmap
    Dim TraMenuRect As Rectangle

    Dim TraMainCompMarkBMP As Bitmap
    ''' <summary>
    ''' One completion flag per button, set in ModeSet00 and read on every paint to decide whether
    ''' the mark bitmap goes over that button.
    ''' </summary>
    Dim TraMainCompleteSW_BOX(3) As Boolean


    ''' <summary>
    ''' Relative folders that file names are appended to directly, so each must keep its trailing
    ''' backslash.
    ''' </summary>
    Dim SEWavFolderStr As String = ".\kiTR\8SE\"
    Dim BGMWavFolderStr As String = ".\kiTR\7BGM\"

    '最終学習日取得用
    'Homeより
    Public list As ArrayList
    ''' <summary>
    ''' Set by MouseUp to the chosen training code (21, 71 or 81), the same value passed as a string
    ''' to SetContents; it keeps its previous value when a release misses every button.
    ''' </summary>
    Public Index As Integer

    Private Sub cntMenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetHeaderType(False)

        ' User painting with optimized double buffering, together with the off-screen bitmap in
        ' imagDsp00, avoids flicker from the full redraw that each MouseMove triggers.
        Me.SetStyle( _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.UserPaint Or _
            ControlStyles.OptimizedDoubleBuffer, True)

        ' ModeSet00 must run before the first Paint, because imagDsp00 draws the bitmaps and
        ' rectangles it sets without checking them for Nothing.
        ModeSet00()
        PlaySound(BGMWavFolderStr + "2start.wav", SoundBuffer.Bgm1, True, -1)
    End Sub

    ''' <summary>
    ''' Loads the images, fixes the layout and computes the three completion flags; it is called
    ''' only from Load, so study progress made while the menu is shown does not appear until the
    ''' control loads again.
    ''' </summary>
    Private Sub ModeSet00()
        TraIndexBmp = My.Resources._1_3_index
        TraMenuBmp = My.Resources._1_3_menu
        TraMainCompMarkBMP = My.Resources._1_3_Compret_Maek

        ' Each rectangle takes its size from its bitmap, so DrawImage draws every image at natural
        ' size; the index strip sits at (8, 2) and the menu panel just below it at (8, 26).
        TraIndexRect.Width = TraIndexBmp.Width
        TraIndexRect.Height = TraIndexBmp.Height
        TraIndexRect.X = 8
        TraIndexRect.Y = 2
        TraMenuRect.Width = TraMenuBmp.Width
        TraMenuRect.Height = TraMenuBmp.Height
        TraMenuRect.X = 8
        TraMenuRect.Y = 26

        ' Default images; MouseMove resets the buttons to these same resources before it chooses a
        ' hover image.
        TraMenuBtnBMP(0) = My.Resources._1_3_kiso_def
        TraMenuBtnBMP(1) = My.Resources._1_3_VisualCoch_def
        TraMenuBtnBMP(2) = My.Resources._1_3_katuyou_def

        ' All three buttons share X = 148, which is why the hit tests check X only against button
        ' 0's range; moving one button sideways would mean changing those tests too.
        TraMenuBtnRect(0).X = 148
        TraMenuBtnRect(0).Y = 151
        TraMenuBtnRect(0).Width = TraMenuBtnBMP(0).Width
        TraMenuBtnRect(0).Height = TraMenuBtnBMP(0).Height

        TraMenuBtnRect(1).X = 148
        TraMenuBtnRect(1).Y = 244
        TraMenuBtnRect(1).Width = TraMenuBtnBMP(1).Width
        TraMenuBtnRect(1).Height = TraMenuBtnBMP(1).Height

        TraMenuBtnRect(2).X = 148
        TraMenuBtnRect(2).Y = 335
        TraMenuBtnRect(2).Width = TraMenuBtnBMP(2).Width
        TraMenuBtnRect(2).Height = TraMenuBtnBMP(2).Height


        '各大分類の完了時期をみる
        Dim CompleteYearDay(2) As Integer
        ' Each slot counts how many CheckStudyDayFlag calls returned True for one button's group;
        ' only the Boolean result is used.
        Dim test As Boolean
        CompleteYearDay(0) = 0
        CompleteYearDay(0) = 0
        ' Slot 0, first button: four items under third argument 1 (fourth argument 1 to 4), each
        ' with levels i = 1 to 3, checked once with second argument 0 and once with 1, give 4 x 2
        ' x 3 = 24 checks.
        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 0, 1, 1, i, 1) '間隔聞き取り（○）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next
        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 1, 1, 1, i, 1) '間隔聞き取り（×）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next

        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 0, 1, 2, i, 1) '順序聞き取り（○）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next
        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 1, 1, 2, i, 1) '順序聞き取り（×）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next

        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 0, 1, 3, i, 1) '順序聞き取り（○）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next
        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 1, 1, 3, i, 1) '順序聞き取り（×）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next

        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 0, 1, 4, i, 1) '順序聞き取り（○）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next
        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 1, 1, 4, i, 1) '順序聞き取り（×）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next

        ' Item 5 has a single level under each of the two second-argument values, so the total
        ' reaches 24 + 2 = 26.
        test = gUserDB.CheckStudyDayFlag(0, 0, 1, 5, 1, 1) '単語聞き取り（○）
        If test = True Then
            CompleteYearDay(0) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(0, 1, 1, 5, 1, 1) '単語聞き取り（×）
        If test = True Then
            CompleteYearDay(0) += 1
        End If


        '2
        For i As Integer = 1 To 3
            ' Under third argument 2, two items with three levels each, checked under both
            ' second-argument values, add 12 (total 38); item 3 then adds 2 more (total 40).
            test = gUserDB.CheckStudyDayFlag(0, 0, 2, 1, i, 1) '論理聞き取り（○）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next
        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 1, 2, 1, i, 1) '論理聞き取り（×）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next

        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 0, 2, 2, i, 1) '逆説聞き取り（○）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next
        For i As Integer = 1 To 3
            test = gUserDB.CheckStudyDayFlag(0, 1, 2, 2, i, 1) '逆説聞き取り（×）
            If test = True Then
                CompleteYearDay(0) += 1
            End If
        Next
        test = gUserDB.CheckStudyDayFlag(0, 0, 2, 3, 1, 1) '忖度聞き取り（○）
        If test = True Then
            CompleteYearDay(0) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(0, 1, 2, 3, 1, 1) '忖度聞き取り（×）
        If test = True Then
            CompleteYearDay(0) += 1
        End If


        ' One more check with first argument 1 brings the maximum for slot 0 to 41, the threshold
        ' tested below.
        test = gUserDB.CheckStudyDayFlag(1, 4, -1, -1, -1, 1)
        If test = True Then
            CompleteYearDay(0) += 1
        End If

        ' Slot 1, second button, starts from the zero an Integer array holds when created. Third
        ' argument 1 with items 1 to 4 and levels 1 to 3 gives 12 checks; third argument 2 with
        ' items 1 and 2 adds 6, for a maximum of 18.
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 1, 1, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 1, 2, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 1, 3, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 2, 1, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 2, 2, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 2, 3, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 3, 1, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 3, 2, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 3, 3, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 4, 1, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 4, 2, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 1, 4, 3, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 1, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 2, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 2, 1, 3, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 1, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 2, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(2, 0, 2, 2, 3, 1)
        If test = True Then
            CompleteYearDay(1) += 1
        End If

        ' Slot 2, third button: first argument 3 with second argument 0 to 13 at level 1 gives 14
        ' checks, then 0 to 7 at level 2 gives 8 more, for 22 so far.
        CompleteYearDay(2) = 0
        test = gUserDB.CheckStudyDayFlag(3, 0, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 1, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 2, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 3, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 4, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 5, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 6, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 7, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 8, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 9, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 10, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 11, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 12, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 13, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 0, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 1, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 2, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 3, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 4, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 5, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 6, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(3, 7, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        ' First argument 4 with second argument 0: levels 1 to 8 add 8 checks (total 30).
        test = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 3, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 4, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 5, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 6, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 7, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 0, -1, -1, 8, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        ' Second argument 1: levels 1 to 32 add 32 checks, so the maximum for slot 2 is 62.
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 1, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 2, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 3, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 4, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 5, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 6, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 7, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 8, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 9, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 10, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 11, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 12, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 13, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 14, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 15, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 16, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 17, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 18, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 19, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 20, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 21, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 22, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 23, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 24, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 25, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 26, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 27, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 28, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 29, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 30, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 31, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If
        test = gUserDB.CheckStudyDayFlag(4, 1, -1, -1, 32, 1)
        If test = True Then
            CompleteYearDay(2) += 1
        End If


        ' A button counts as complete only when every one of its checks returned True: 41, 18 and
        ' 62 are exactly the numbers of calls made above for slots 0, 1 and 2. Because the test is
        ' equality, adding or removing a check without changing the matching number makes the mark
        ' appear at the wrong count or never.
        If CompleteYearDay(0) = 41 Then
            TraMainCompleteSW_BOX(0) = True
        Else
            TraMainCompleteSW_BOX(0) = False
        End If

        If CompleteYearDay(1) = 18 Then
            TraMainCompleteSW_BOX(1) = True
        Else
            TraMainCompleteSW_BOX(1) = False
        End If

        If CompleteYearDay(2) = 62 Then
            TraMainCompleteSW_BOX(2) = True
        Else
            TraMainCompleteSW_BOX(2) = False
        End If

    End Sub

    ''' <summary>
    ''' Composes the background, header images, user name, buttons and completion marks on a
    ''' control-sized off-screen bitmap, then copies it to the screen with one DrawImage. Everything
    ''' created here is disposed at the end, so the control's appearance depends only on the fields.
    ''' </summary>
    Private Sub imagDsp00(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim bg As Bitmap
        Dim g_off As Graphics
        Dim TitleFont As Font = New Font("tahoma", PointToPixel(40), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim BtnIconFont As Font = New Font("tahoma", PointToPixel(20), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim pen As New System.Drawing.Pen(System.Drawing.Color.Black)
        Dim whiteBrush As New System.Drawing.SolidBrush(System.Drawing.Color.White)
        Dim blackBrush As New System.Drawing.SolidBrush(System.Drawing.Color.Black)
        Dim grayBrush As New System.Drawing.SolidBrush(System.Drawing.Color.LightGray)

        ' A new control-sized bitmap is made on every paint; a zero width or height would make
        ' this constructor throw.
        bg = New Bitmap(Me.Width, Me.Height)
        g_off = Graphics.FromImage(bg)

        ' Drawing order is layer order: the background, stretched to the control size, goes first,
        ' then the index and menu images, then the text and buttons on top.
        g_off.DrawImage(My.Resources._1_3_bak, 0, 0, Me.Width, Me.Height)
        g_off.DrawImage(TraIndexBmp, TraIndexRect)
        g_off.DrawImage(TraMenuBmp, TraMenuRect)

        g_off.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        Dim fontInfo As Font = New Font("ＭＳ Ｐゴシック", PointToPixel(14), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim sb As Brush = New SolidBrush(Color.FromArgb(-14671840))
        Dim sf As StringFormat = New StringFormat()
        ' User record from the database, cast to structUser; its name and honorific suffix are
        ' drawn right-aligned, so the text ends at the box's right edge, x = 790.
        Dim up As userDB.structUser = CType(gUserDB.GetUser(), userDB.structUser)

        sf.Alignment = StringAlignment.Far
        Dim point3 As RectangleF = New RectangleF(cNameX, cNameY, 390, 24)
        g_off.DrawString(up.name + " さん", fontInfo, sb, point3, sf)


        ' Each completion mark is stretched into the same rectangle as its button, so it overlays
        ' the button exactly.
        For i As Integer = 0 To 2
            g_off.DrawImage(TraMenuBtnBMP(i), TraMenuBtnRect(i))

            If TraMainCompleteSW_BOX(i) = True Then
                ' MakeTransparent turns the mark's yellow pixels transparent, so the button shows
                ' through around the mark; it changes TraMainCompMarkBMP in place, and later
                ' paints repeat it with the same result.
                TraMainCompMarkBMP.MakeTransparent(Color.Yellow)
                g_off.DrawImage(TraMainCompMarkBMP, TraMenuBtnRect(i))
            End If
        Next

        ' Copies the part of the off-screen bitmap covered by the client rectangle to the screen
        ' origin, in pixel units, so nothing is scaled.
        g.DrawImage(bg, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        ' Each GDI object created above is released here on every paint, since this method runs
        ' after each MouseMove invalidation.
        g_off.Dispose()
        bg.Dispose()
        TitleFont.Dispose()
        BtnIconFont.Dispose()
        pen.Dispose()
        whiteBrush.Dispose()
        blackBrush.Dispose()
        grayBrush.Dispose()
        fontInfo.Dispose()
        sb.Dispose()
        sf.Dispose()
    End Sub

    ''' <summary>
    ''' All drawing for the control goes through imagDsp00.
    ''' </summary>
    Private Sub cntMenu_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        imagDsp00(e)
    End Sub

    ''' <summary>
    ''' Resets all three images to their defaults, then picks at most one hover image, so a button
    ''' the pointer has left is restored on the next move.
    ''' </summary>
    Private Sub cntMenu_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        pos.X = e.X
        pos.Y = e.Y

        TraMenuBtnBMP(0) = My.Resources._1_3_kiso_def
        TraMenuBtnBMP(1) = My.Resources._1_3_VisualCoch_def
        TraMenuBtnBMP(2) = My.Resources._1_3_katuyou_def

        ' Select Case ranges written with To are inclusive, so each button reacts from its left
        ' and top edges through left + width and top + height, one pixel past the Rectangle on the
        ' right and bottom. The Y ranges are tried in order and the first match wins. Example: at
        ' (150, 250), X is in range whenever button 0 is at least 2 pixels wide, and Y falls in
        ' button 1's range 244 to 244 + height, as long as button 0's range from 151 does not also
        ' reach 250.
        Select Case pos.X
            Case TraMenuBtnRect(0).X To (TraMenuBtnRect(0).X + TraMenuBtnRect(0).Width)
                Select Case pos.Y
                    Case TraMenuBtnRect(0).Y To (TraMenuBtnRect(0).Y + TraMenuBtnRect(0).Height)
                        TraMenuBtnBMP(0) = My.Resources._1_3_kiso_ovr
                    Case TraMenuBtnRect(1).Y To (TraMenuBtnRect(1).Y + TraMenuBtnRect(1).Height)
                        TraMenuBtnBMP(1) = My.Resources._1_3_VisualCoch_ovr
                    Case TraMenuBtnRect(2).Y To (TraMenuBtnRect(2).Y + TraMenuBtnRect(2).Height)
                        TraMenuBtnBMP(2) = My.Resources._1_3_katuyou_ovr
                End Select

        End Select
        ' Invalidates on every move, even when no image changed, so the whole control repaints
        ' through imagDsp00.
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Handles clicks on release, using the same inclusive ranges and first-match order as
    ''' MouseMove; a release outside every range does nothing.
    ''' </summary>
    Private Sub cntMenu_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        pos.X = e.X
        pos.Y = e.Y

        Select Case pos.X
            Case TraMenuBtnRect(0).X To (TraMenuBtnRect(0).X + TraMenuBtnRect(0).Width)
                Select Case pos.Y
                    Case TraMenuBtnRect(0).Y To (TraMenuBtnRect(0).Y + TraMenuBtnRect(0).Height)
                        ' Each case sets Index, switches the header tab, opens training content
                        ' with the same code as a string, and plays the click effect; the three
                        ' cases differ only in the code and the tab.
                        Index = 21
                        SetHeaderTab(True, scrContentsBase.TabType.Kiso)
                        SetContents(scrContentsBase.ContentsType.Traning, "21")
                        PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)

                    Case TraMenuBtnRect(1).Y To (TraMenuBtnRect(1).Y + TraMenuBtnRect(1).Height)
                        Index = 71
                        SetHeaderTab(True, scrContentsBase.TabType.Visual)
                        SetContents(scrContentsBase.ContentsType.Traning, "71")
                        PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)

                    Case TraMenuBtnRect(2).Y To (TraMenuBtnRect(2).Y + TraMenuBtnRect(2).Height)
                        Index = 81
                        SetHeaderTab(True, scrContentsBase.TabType.Katsuyou)
                        SetContents(scrContentsBase.ContentsType.Traning, "81")
                        PlaySound(SEWavFolderStr + "1click1.wav", SoundBuffer.Se1, False, -1)

                End Select
        End Select

    End Sub
End Class

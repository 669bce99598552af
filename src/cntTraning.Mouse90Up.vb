Option Strict Off
Option Explicit On

Imports WMPLib
Imports AxWMPLib
Imports System.Data.SQLite


Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl


#Region "このクラスで使用するイベントハンドラ登録（鍵MouseUP）"

    '*******************************************************************************
    '*  機能   : ｲﾍﾞﾝﾄ(MouseUPp)                                                   *
    '*******************************************************************************
    Private Sub inSwichTra90_MouseUP()
        ' Handles a mouse-up on this control. It reads the click point from the shared pos field
        ' and dispatches on TraMode. Each branch tests pos against that screen's button rectangles
        ' and may move to another mode. TraMode is read once at the top, so even when a handler
        ' changes it, only one mode branch runs per click. Every range test uses "To", which
        ' includes both ends, and Select Case takes the first matching Case. An edge pixel shared
        ' by two rectangles therefore goes to whichever rectangle is listed first.
        Const ConstFuncName As String = ""

        ' i drives the part-mode box scan, the clearing and copying loops over the 301 result
        ' slots in the drill and answer screens, and the row scan in mode "96". j drives the
        ' full-text box scan and the slot copy on the score path. k is used only when mode "95"
        ' restores the saved slots. Each loop sets its own start value, so reusing i across
        ' branches carries nothing over from an earlier loop.
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        ' Nothing in the method assigns ckSw again, so it stays True for the whole call. It is
        ' used only as a Case label, so in the checkbox and hint toggles a flag that is not False
        ' falls into the branch that clears it.
        Dim ckSw As Boolean = True

        ' RetguideDsp1 to RetguideDsp3 each receive the frmGuide returned by one of the three
        ' guide PopupScreen calls in mode "92": the guide button, the part-mode start and the
        ' full-text start.
        Dim RetguideDsp1 As frmGuide
        Dim RetguideDsp2 As frmGuide
        Dim RetguideDsp3 As frmGuide

        ' TraMode is compared as text. A value that no Case lists, for example "81", which is set
        ' on the way to the menu, matches nothing, so this handler ignores the click and does not
        ' call Invalidate. Several branches change TraMode and then Exit Sub, which also keeps the
        ' trailing Invalidate calls in "95", "96" and "97" from running on those paths.
        Select Case TraMode

            ' In the shown code, mode "911" is entered only together with TraCategoryInt = 1. Its
            ' tab clicks call ModeSet911 or ModeSet912, its score tabs go to "95", and its item
            ' buttons go to "92" with TraMaruNoInt between 1 and 14.
            Case "911"
                ' The list tab bitmaps are first reset to reflect the current category. A click on
                ' a tab below overwrites them, and a click on anything else keeps this state.
                Select Case TraCategoryInt
                    ' When TraCategoryInt is neither 1 nor 2, neither Case matches, and list tabs
                    ' 1 and 2 keep whatever images they held before this click.
                    Case 1
                        Tra31ListBmp(1) = My.Resources._9_1_list_1_ent
                        Tra31ListBmp(2) = My.Resources._9_1_list_2_def
                    Case 2
                        Tra31ListBmp(1) = My.Resources._9_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._9_1_list_2_ent
                End Select
                ' Both score tabs get the same _8_1_seiseki_def resource on every click in this
                ' mode, whether or not a score tab was hit.
                Tra31ListBmp(3) = My.Resources._8_1_seiseki_def
                Tra31ListBmp(4) = My.Resources._8_1_seiseki_def

                ' Category 1 has 14 item buttons, indices 0 to 13. They match the item numbers 1
                ' to 14 used for TraMaruNoInt.
                Tra31subBMP(0) = My.Resources._9_1_maruA_def
                Tra31subBMP(1) = My.Resources._9_1_maruB_def
                Tra31subBMP(2) = My.Resources._9_1_maruC_def
                Tra31subBMP(3) = My.Resources._9_1_maruD_def
                Tra31subBMP(4) = My.Resources._9_1_maruE_F_def
                Tra31subBMP(5) = My.Resources._9_1_maruG_def
                Tra31subBMP(6) = My.Resources._9_1_maruK_def
                Tra31subBMP(7) = My.Resources._9_1_maruI_L_def
                Tra31subBMP(8) = My.Resources._9_1_maruM_def
                Tra31subBMP(9) = My.Resources._9_1_maruO_P_def
                Tra31subBMP(10) = My.Resources._9_1_maruR_def
                Tra31subBMP(11) = My.Resources._9_1_maruS_def
                Tra31subBMP(12) = My.Resources._9_1_maruT_def
                ' All 14 item images are set back to their _def resources before any hit test. The
                ' state drawn for the item buttons is therefore rebuilt on every click, including
                ' clicks that hit nothing.
                Tra31subBMP(13) = My.Resources._9_1_maruU_W_def

                ' Each group below tests X first and then Y. Select Case stops at the first X
                ' range that contains pos.X. If that column's Y tests all fail, the click is
                ' dropped, even when a later column's X range would also have contained it.
                Select Case pos.X
                    ' One X range covers both list tabs, and the Y range picks category 1 or 2.
                    ' Because this Case comes first, it takes priority over the sub-button columns
                    ' whenever their X ranges overlap.
                    Case Tra31ListRect(2).X To Tra31ListRect(2).X + Tra31ListRect(2).Width
                        Select Case pos.Y
                            ' A point in the tab column whose Y lies in neither tab band matches
                            ' no Case here, so it changes nothing beyond the image resets above.
                            Case Tra31ListRect(1).Y To Tra31ListRect(1).Y + Tra31ListRect(1).Height
                                ' Every tab is reset to its default image before the chosen one is
                                ' highlighted. Tra31ListBmp(0) holds the chosen tab's default
                                ' image, and the width of Tra31ListRect(0) follows it so the hit
                                ' area matches the drawn image.
                                Tra31ListBmp(1) = My.Resources._9_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._9_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._8_1_seiseki_def
                                Tra31ListBmp(4) = My.Resources._8_1_seiseki_def
                                Tra31ListBmp(1) = My.Resources._9_1_list_1_ent
                                Tra31ListBmp(0) = My.Resources._9_1_list_1_def
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                                TraCategoryInt = 1
                                ' Clicking the tab of the current category still runs ModeSet911,
                                ' which redraws the same screen. On this path the click sound
                                ' starts after the redraw, whereas the score and item buttons
                                ' start it first.
                                TraMode = "911"
                                Call ModeSet911()
                                ' The sound path joins SEWavFolderStr and the file name with no
                                ' separator added, so the folder string must already end with one.
                                ' Every click sound in this handler uses channel SoundBuffer.Se1
                                ' with the same last two arguments.
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                            Case Tra31ListRect(2).Y To Tra31ListRect(2).Y + Tra31ListRect(2).Height
                                Tra31ListBmp(1) = My.Resources._9_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._9_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._8_1_seiseki_def
                                Tra31ListBmp(4) = My.Resources._8_1_seiseki_def
                                Tra31ListBmp(2) = My.Resources._9_1_list_2_ent
                                Tra31ListBmp(0) = My.Resources._9_1_list_2_def
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width
                                TraCategoryInt = 2
                                ' After this, the next click enters the "912" branch, which loads
                                ' the eight category-2 item images instead of the fourteen used
                                ' here.
                                TraMode = "912"
                                Call ModeSet912()
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        End Select
                    ' The score tabs open the results list "95" for category 1 or 2.
                    Case Tra31ListRect(3).X To Tra31ListRect(3).X + Tra31ListRect(3).Width
                        Select Case pos.Y
                            ' TraCategoryInt is written before ModeSet95 because ModeSet95 takes
                            ' no arguments and has only the shared fields to go on. Tra33qcnt is
                            ' not touched on this path.
                            Case Tra31ListRect(3).Y To Tra31ListRect(3).Y + Tra31ListRect(3).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 1
                                TraMode = "95"
                                Call ModeSet95()
                            ' Tab 4 mirrors tab 3 but stores category 2, so the same results
                            ' screen opens for the other set of items.
                            Case Tra31ListRect(4).Y To Tra31ListRect(4).Y + Tra31ListRect(4).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 2
                                TraMode = "95"
                                Call ModeSet95()
                        End Select
                    ' The first column holds buttons 0 to 6, giving items 1 to 7, and the second
                    ' column holds buttons 7 to 13, giving items 8 to 14. The item number is
                    ' always the button index plus one.
                    Case Tra31subRect(0).X To (Tra31subRect(0).X + Tra31subRect(0).Width)
                        Select Case pos.Y
                            ' For example, a click inside the Y band of Tra31subRect(3) within the
                            ' first column stores item 4.
                            Case Tra31subRect(0).Y To Tra31subRect(0).Y + Tra31subRect(0).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 1
                                TraMode = "92"
                                ' TraMaruNoInt is assigned before DB93set, and DB93set runs before
                                ' ModeSet92. Both calls take no arguments and work from the shared
                                ' fields.
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(1).Y To Tra31subRect(1).Y + Tra31subRect(1).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 2
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(2).Y To Tra31subRect(2).Y + Tra31subRect(2).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 3
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(3).Y To Tra31subRect(3).Y + Tra31subRect(3).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 4
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(4).Y To Tra31subRect(4).Y + Tra31subRect(4).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 5
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(5).Y To Tra31subRect(5).Y + Tra31subRect(5).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 6
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(6).Y To Tra31subRect(6).Y + Tra31subRect(6).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 7
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                        End Select
                    ' Reached only when pos.X lies outside the tab, score and first-column ranges
                    ' tested above, because Select Case takes the first match. Inside this column,
                    ' the Y band of Tra31subRect(9), for instance, gives item 10.
                    Case Tra31subRect(7).X To (Tra31subRect(7).X + Tra31subRect(7).Width)
                        Select Case pos.Y
                            Case Tra31subRect(7).Y To Tra31subRect(7).Y + Tra31subRect(7).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 8
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(8).Y To Tra31subRect(8).Y + Tra31subRect(8).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 9
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(9).Y To Tra31subRect(9).Y + Tra31subRect(9).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 10
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(10).Y To Tra31subRect(10).Y + Tra31subRect(10).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 11
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(11).Y To Tra31subRect(11).Y + Tra31subRect(11).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 12
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(12).Y To Tra31subRect(12).Y + Tra31subRect(12).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 13
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(13).Y To Tra31subRect(13).Y + Tra31subRect(13).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 14
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                        End Select

                End Select

            ' Mode "912" repeats the "911" layout for category 2. Its tab column takes its X range
            ' from Tra31ListRect(1). Only entries 0 to 7 of Tra31subBMP are loaded in this branch.
            Case "912"
                ' The tab images are rebuilt from TraCategoryInt exactly as in "911". A click that
                ' hits nothing therefore leaves the tabs matching the stored category.
                Select Case TraCategoryInt
                    Case 1
                        Tra31ListBmp(1) = My.Resources._9_1_list_1_ent
                        Tra31ListBmp(2) = My.Resources._9_1_list_2_def
                    Case 2
                        Tra31ListBmp(1) = My.Resources._9_1_list_1_def
                        Tra31ListBmp(2) = My.Resources._9_1_list_2_ent
                End Select
                Tra31ListBmp(3) = My.Resources._8_1_seiseki_def
                Tra31ListBmp(4) = My.Resources._8_1_seiseki_def

                ' Category 2 has 8 item buttons, indices 0 to 7, matching items 1 to 8.
                Tra31subBMP(0) = My.Resources._9_1_2maruA_def
                Tra31subBMP(1) = My.Resources._9_1_2maruB_def
                Tra31subBMP(2) = My.Resources._9_1_2maruC_F_def
                Tra31subBMP(3) = My.Resources._9_1_2maruH_I_def
                Tra31subBMP(4) = My.Resources._9_1_2maruN_def
                Tra31subBMP(5) = My.Resources._9_1_2maruO_def
                Tra31subBMP(6) = My.Resources._9_1_2maruR_U_def
                Tra31subBMP(7) = My.Resources._9_1_2maruW_def
                Select Case pos.X
                    Case Tra31ListRect(1).X To Tra31ListRect(1).X + Tra31ListRect(1).Width
                        Select Case pos.Y
                            Case Tra31ListRect(1).Y To Tra31ListRect(1).Y + Tra31ListRect(1).Height
                                Tra31ListBmp(1) = My.Resources._9_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._9_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._8_1_seiseki_def
                                Tra31ListBmp(4) = My.Resources._8_1_seiseki_def
                                Tra31ListBmp(1) = My.Resources._9_1_list_1_ent
                                Tra31ListBmp(0) = My.Resources._9_1_list_1_def
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                                TraCategoryInt = 1
                                ' Choosing tab 1 switches TraMode to "911", so the following click
                                ' reloads the fourteen category-1 images.
                                TraMode = "911"
                                Call ModeSet911()
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                            Case Tra31ListRect(2).Y To Tra31ListRect(2).Y + Tra31ListRect(2).Height
                                Tra31ListBmp(1) = My.Resources._9_1_list_1_def
                                Tra31ListBmp(2) = My.Resources._9_1_list_2_def
                                Tra31ListBmp(3) = My.Resources._8_1_seiseki_def
                                Tra31ListBmp(4) = My.Resources._8_1_seiseki_def
                                Tra31ListBmp(2) = My.Resources._9_1_list_2_ent
                                Tra31ListBmp(0) = My.Resources._9_1_list_2_def
                                Tra31ListRect(0).Width = Tra31ListBmp(0).Width

                                ' Clicking the category-2 tab while already in "912" keeps the
                                ' mode and redraws through ModeSet912.
                                TraCategoryInt = 2
                                TraMode = "912"
                                Call ModeSet912()
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                        End Select
                    Case Tra31ListRect(3).X To Tra31ListRect(3).X + Tra31ListRect(3).Width
                        Select Case pos.Y
                            Case Tra31ListRect(3).Y To Tra31ListRect(3).Y + Tra31ListRect(3).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' The score tabs behave as in "911": tab 3 stores category 1 and
                                ' tab 4 stores category 2 before ModeSet95, whichever item list is
                                ' showing.
                                TraCategoryInt = 1
                                TraMode = "95"
                                Call ModeSet95()
                            Case Tra31ListRect(4).Y To Tra31ListRect(4).Y + Tra31ListRect(4).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategoryInt = 2
                                TraMode = "95"
                                Call ModeSet95()
                        End Select
                    ' Buttons 0 to 3 give items 1 to 4, and buttons 4 to 7 in the next column give
                    ' items 5 to 8.
                    Case Tra31subRect(0).X To (Tra31subRect(0).X + Tra31subRect(0).Width)
                        Select Case pos.Y
                            Case Tra31subRect(0).Y To Tra31subRect(0).Y + Tra31subRect(0).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 1
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(1).Y To Tra31subRect(1).Y + Tra31subRect(1).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 2
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(2).Y To Tra31subRect(2).Y + Tra31subRect(2).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 3
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(3).Y To Tra31subRect(3).Y + Tra31subRect(3).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 4
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                        End Select
                    ' Tested only when pos.X misses the first column. For example, the Y band of
                    ' Tra31subRect(6) in this column gives item 7.
                    Case Tra31subRect(4).X To (Tra31subRect(4).X + Tra31subRect(4).Width)
                        Select Case pos.Y
                            Case Tra31subRect(4).Y To Tra31subRect(4).Y + Tra31subRect(4).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 5
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(5).Y To Tra31subRect(5).Y + Tra31subRect(5).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 6
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(6).Y To Tra31subRect(6).Y + Tra31subRect(6).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 7
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                            Case Tra31subRect(7).Y To Tra31subRect(7).Y + Tra31subRect(7).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraMaruNoInt = 8
                                TraMode = "92"
                                Call DB93set()
                                Call ModeSet92()
                        End Select
                End Select

            ' Mode "92" has three separate hit tests: the guide button, the checkbox toggled
            ' through Tra92RndChakSW, and the two start buttons. The first two do not leave the
            ' method, so after a hit on one of them the later tests still run against the same
            ' point.
            Case "92"
                Select Case pos.Y
                    ' The guide button is tested Y first, then X. A point in its Y band but
                    ' outside its X range does nothing in this block.
                    Case Tra322StartRect.Y To Tra322StartRect.Y + Tra322StartRect.Height
                        Select Case pos.X
                            Case Tra322StartRect.X To Tra322StartRect.X + Tra322StartRect.Width
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' TraModeInstance and TraGuidDspSWInstance are set before
                                ' PopupScreen so the guide opens for mode "92". The popup's event
                                ' handle is then kept in hPopupEvent.
                                TraModeInstance = "92"
                                TraGuidDspSWInstance = True
                                ' hPopupEvent is copied from popupEventInstance only after
                                ' PopupScreen has returned.
                                RetguideDsp1 = PopupScreen(PopupType.Guide, "")
                                hPopupEvent = popupEventInstance
                        End Select
                End Select

                ' The checkbox block is tested even when the guide button above was hit, so a
                ' point inside both rectangles would act on both.
                Select Case pos.Y
                    Case TraNaviRect.Y To TraNaviRect.Y + TraNaviRect.Height
                        Select Case pos.X
                            Case TraNaviRect.X To TraNaviRect.X + TraNaviRect.Width
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' ckSw is True throughout this method, so this Case acts as the
                                ' True branch and each click flips Tra92RndChakSW. ModeSet92 then
                                ' redraws with the new checkbox state.
                                Select Case Tra92RndChakSW
                                    Case False
                                        ' The checkbox image is picked here together with the
                                        ' flag, so TraNaviBMP and Tra92RndChakSW stay in step.
                                        ' ModeSet92 is then called with both already set.
                                        Tra92RndChakSW = True
                                        TraNaviBMP = My.Resources._9_2_ChakBox_on
                                    Case ckSw
                                        Tra92RndChakSW = False
                                        TraNaviBMP = My.Resources._9_2_ChakBox_off
                                End Select
                                Call ModeSet92()
                        End Select
                End Select


                ' Select Case tries the part-mode X range first. If the two start buttons' X
                ' ranges overlap, the shared pixels start part mode.
                Select Case pos.Y
                    Case Tra32StartMRect.Y To Tra32StartMRect.Y + Tra32StartMRect.Height
                        Select Case pos.X
                            Case Tra32StartMRect.X To Tra32StartMRect.X + Tra32StartMRect.Width
                                ' The mode flag is set before the guide check, so it is kept when
                                ' the guide popup appears and the start is deferred.
                                Tra93ZenbunSW = False
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' TraModeInstance is set to "92" whether or not the guide then
                                ' appears.
                                TraModeInstance = "92"

                                ' When TraGuidChkSWInstance is False, the guide popup is shown and
                                ' the drill does not start on this click.
                                If TraGuidChkSWInstance = False Then
                                    RetguideDsp2 = PopupScreen(PopupType.Guide, "")
                                    hPopupEvent = popupEventInstance
                                    ' The method leaves before TraMode changes, so the screen
                                    ' stays in mode "92" and the next click is handled by this
                                    ' branch again, with Tra93ZenbunSW already False.
                                    Exit Sub
                                End If

                                ' The wait cursor covers only ModeSet93. The default cursor is
                                ' restored before stDate is taken, so setup time is not counted
                                ' from stDate.
                                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                                ' Because TraMode changes before ModeSet93, the next click is
                                ' dispatched to the drill branch. ModeSet93 takes no arguments, so
                                ' Tra93ZenbunSW and TraMaruNoInt must already be in place.
                                TraMode = "931"
                                Call ModeSet93()

                                Cursor.Current = System.Windows.Forms.Cursors.Default

                                ' stDate is taken only after ModeSet93 returns.
                                stDate = Now

                            ' Both start buttons share the Y band of Tra32StartMRect, and only the
                            ' X range separates part mode ("931") from full-text mode ("932").
                            Case Tra32StartFRect.X To Tra32StartFRect.X + Tra32StartFRect.Width
                                ' On this path the click sound starts before Tra93ZenbunSW is set,
                                ' the reverse of the part-mode path. In both paths the flag is set
                                ' before the guide check.
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                Tra93ZenbunSW = True
                                TraModeInstance = "92"

                                If TraGuidChkSWInstance = False Then
                                    RetguideDsp3 = PopupScreen(PopupType.Guide, "")
                                    hPopupEvent = popupEventInstance
                                    ' As in part mode, leaving here keeps TraMode at "92", while
                                    ' Tra93ZenbunSW stays True for the later start.
                                    Exit Sub
                                End If

                                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                                ' Mode "932" shares the drill branch with "931". The layout there
                                ' is chosen by Tra93ZenbunSW, not by this string.
                                TraMode = "932"
                                Call ModeSet93()

                                Cursor.Current = System.Windows.Forms.Cursors.Default

                                ' Each successful start overwrites stDate. A start deferred by the
                                ' guide sets it only on the later click that actually starts the
                                ' drill.
                                stDate = Now
                        End Select
                End Select

            ' The drill branch accepts "93", "931" and "932" alike. Tests run in this order: the
            ' answer boxes, the replay button, the two hint buttons, then the retry and next
            ' buttons. A box hit does not leave the method, so the later tests still see the same
            ' point unless a blank box ends it.
            Case "93", "931", "932"
                If Tra93ZenbunSW = False Then
                    ' In part mode the boxes all share the Y band of box 0. Their X positions are
                    ' offset by the full width of Tra93ZeroRect, so the first box starts to the
                    ' right of it. The loop does not stop at a match, so when boxes overlap, the
                    ' highest index wins. TraiKeyMax is an inclusive upper bound.
                    For i = 0 To TraiKeyMax
                        Select Case pos.Y
                            Case Tra93BoxRect(0).Y To Tra93BoxRect(0).Y + Tra93BoxRect(0).Height
                                Select Case pos.X
                                    ' For example, with Tra93ZeroRect.X = 100 and Width = 40, and
                                    ' a box with X = 10 and Width = 30, the hit range is 150 to
                                    ' 180 inclusive.
                                    Case Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X To Tra93ZeroRect.X + Tra93ZeroRect.Width + Tra93BoxRect(i).X + Tra93BoxRect(i).Width
                                        ' A blank box is not selectable. Exit Sub ends the entire
                                        ' handler, so no other button in this mode is tested for
                                        ' this click.
                                        If Tra93BoxStr(i) = " " Then Exit Sub

                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        ' TraiKeyPos keeps the last matching index, because the
                                        ' loop goes on after a match. If a later overlapping box
                                        ' is blank, Exit Sub leaves with the earlier selection
                                        ' already stored and its repaint already requested.
                                        TraiKeyPos = i
                                        ' Invalidate only marks the control for repainting. The
                                        ' paint runs after this handler returns, so whatever
                                        ' TraiKeyPos holds at that point is what gets drawn.
                                        Me.Invalidate()
                                End Select
                        End Select
                    Next
                Else
                    ' In full-text mode each box has its own Y band, and X is offset from
                    ' Tra93ZeroRect.X only, without its width.
                    For j = 0 To TraiKeyMax
                        Select Case pos.Y
                            Case Tra93BoxRect(j).Y To Tra93BoxRect(j).Y + Tra93BoxRect(j).Height
                                Select Case pos.X
                                    ' For example, with Tra93ZeroRect.X = 100 and a box with X =
                                    ' 10 and Width = 30, the hit range is 110 to 140. Unlike part
                                    ' mode, Tra93ZeroRect.Width is not added.
                                    Case Tra93ZeroRect.X + Tra93BoxRect(j).X To Tra93ZeroRect.X + Tra93BoxRect(j).X + Tra93BoxRect(j).Width
                                        If Tra93BoxStr(j) = " " Then Exit Sub
                                        ' In full-text mode a box whose answer slot holds "_" is
                                        ' not selectable either.
                                        If TraABoxStr(j) = "_" Then Exit Sub

                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        ' As in part mode, the loop continues after a match, so
                                        ' the highest matching selectable index ends up in
                                        ' TraiKeyPos.
                                        TraiKeyPos = j
                                        Me.Invalidate()
                                End Select

                        End Select
                    Next
                End If

                ' The replay test is reached after the box scan unless a blank or "_" box ended
                ' the method.
                Select Case pos.Y
                    Case Tra33ReplayRect.Y To Tra33ReplayRect.Y + Tra33ReplayRect.Height
                        Select Case pos.X
                            Case Tra33ReplayRect.X To Tra33ReplayRect.X + Tra33ReplayRect.Width
                                ' Replay is refused while the player is transitioning, ready or
                                ' playing, and while TraMaruBatuTimer is running. This keeps a
                                ' second click from restarting audio that is already under way.
                                If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsTransitioning Then Exit Sub
                                If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsReady Then Exit Sub
                                If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying Then Exit Sub
                                If TraMaruBatuTimer.Enabled = True Then Exit Sub

                                ' The play/stop pair comes before TraPichcont and the position
                                ' reset. Real playback starts only at the final play call, after
                                ' the volume has been set to 100.
                                AxWindowsMediaPlayer1.URL = TraVoiceTmp
                                AxWindowsMediaPlayer1.Ctlcontrols.play()
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                ' TraPichcont takes no arguments. It runs while the player is
                                ' stopped, before the position is rewound to 0 and before the
                                ' final play.
                                Call TraPichcont()
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                ' The shared gCurWMPMaxVolume is set to 100 on every replay, so
                                ' any lower value stored there earlier is replaced before
                                ' frmVolume applies it to the player.
                                gCurWMPMaxVolume = 100
                                frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                ' Cursor.Current lasts only until Windows Forms next resets the
                                ' cursor, so no restore follows the final play.
                                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                                AxWindowsMediaPlayer1.Ctlcontrols.play()
                        End Select
                End Select

                ' Both hint buttons are reached through the X range of Tra33QRect(1), and Y
                ' separates them. Each hit flips its own entry of Tra93HintSW and asks for a
                ' repaint, without changing the mode.
                Select Case pos.X
                    Case Tra33QRect(1).X To Tra33QRect(1).X + Tra33QRect(1).Width
                        Select Case pos.Y
                            Case Tra33QRect(1).Y To Tra33QRect(1).Y + Tra33QRect(1).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Only hint 1 flips here, and hint 2 keeps its state.
                                Select Case Tra93HintSW(1)
                                    Case False
                                        Tra93HintSW(1) = True
                                    Case ckSw
                                        Tra93HintSW(1) = False
                                End Select
                                Me.Invalidate()
                            Case Tra33QRect(2).Y To Tra33QRect(2).Y + Tra33QRect(2).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Hint 2 flips independently of hint 1, so both flags can be True
                                ' at the same time.
                                Select Case Tra93HintSW(2)
                                    Case False
                                        Tra93HintSW(2) = True
                                    Case ckSw
                                        Tra93HintSW(2) = False
                                End Select
                                Me.Invalidate()

                        End Select
                End Select

                ' Retry and next share the Y band of Tra35ReTryRect. Only X tells them apart, and
                ' retry is tried first.
                Select Case pos.Y
                    Case Tra35ReTryRect.Y To Tra35ReTryRect.Y + Tra35ReTryRect.Height
                        Select Case pos.X
                            Case Tra35ReTryRect.X To Tra35ReTryRect.X + Tra35ReTryRect.Width
                                ' Retry is honoured only while Debug2SW is True. Otherwise the
                                ' click is ignored.
                                If Debug2SW = False Then Exit Sub

                                ' For example, Tra33qcnt = 3 becomes 2, and ModeSet93 then shows
                                ' question index 2. From 0 it becomes -1 and is clamped below.
                                Tra33qcnt = Tra33qcnt - 1
                                ' Stepping back from question 0 clamps the counter to 0 and leaves
                                ' without a sound or a redraw.
                                Select Case Tra33qcnt
                                    Case Is < 0
                                        Tra33qcnt = 0
                                        Exit Sub
                                End Select

                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Audio and Timer1 are stopped before ModeSet93 redraws the
                                ' question at the new index.
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Timer1.Enabled = False
                                Call ModeSet93()

                            ' Unlike retry, this button is not gated by Debug2SW.
                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width
                                ' The Se2 channel is stopped before moving on, so its sound does
                                ' not carry into the next question.
                                Call StopSound(SoundBuffer.Se2)

                                ' Tra94endSW is cleared on each Next click, so afterwards it is
                                ' True only if one of the last-question checks below sets it.
                                Tra94endSW = False

                                ' A TraCategoryInt other than 1 or 2 skips both last-item checks
                                ' and goes straight to the advance below.
                                Select Case TraCategoryInt
                                    Case 1
                                        If TraMaruNoInt = 14 Then
                                            ' Tra33syutudaiMax - 1 is the index of the last
                                            ' question. With 10 questions, indices run 0 to 9, and
                                            ' the end flag is set once Tra33qcnt reaches 9. Item
                                            ' 14 (category 1) and item 8 (category 2) are the last
                                            ' items, so Next on their final question only raises
                                            ' Tra94endSW and stays put.
                                            If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                                                Tra94endSW = True
                                                Exit Sub
                                            End If
                                        End If
                                    Case 2
                                        Tra94endSW = False
                                        If TraMaruNoInt = 8 Then
                                            If Tra33qcnt >= Tra33syutudaiMax - 1 Then
                                                Tra94endSW = True
                                                Exit Sub
                                            End If
                                        End If
                                End Select

                                ' Moving past the last question starts the next item. With
                                ' Tra33syutudaiMax = 10, Tra33qcnt 9 becomes 10, which is greater
                                ' than 9. TraMaruNoInt then goes up by one, the counter resets to
                                ' 0, and the 301 result slots (0 to 300) are cleared before
                                ' DB93set loads the new item.
                                Tra33qcnt = Tra33qcnt + 1
                                Select Case Tra33qcnt
                                    ' The threshold is Tra33syutudaiMax - 1. If Tra33syutudaiMax
                                    ' were 0, the threshold would be -1 and every click would
                                    ' advance the item.
                                    Case Is > Tra33syutudaiMax - 1
                                        ' For example, in category 2, item 5 on its last question
                                        ' becomes item 6. That is within 8, so no clamp happens
                                        ' and Tra94endSW stays False.
                                        TraMaruNoInt = TraMaruNoInt + 1
                                        If TraCategoryInt = 1 Then
                                            If TraMaruNoInt > 14 Then
                                                TraMaruNoInt = 14
                                                Tra94endSW = True
                                            End If
                                        Else
                                            If TraMaruNoInt > 8 Then
                                                TraMaruNoInt = 8
                                                Tra94endSW = True
                                            End If
                                        End If

                                        ' TraMode follows Tra93ZenbunSW so that the new item opens
                                        ' in the same part or full-text layout.
                                        If Tra93ZenbunSW = False Then
                                            TraMode = "931"
                                        Else
                                            TraMode = "932"
                                        End If

                                        ' The counter and the result slots are reset before
                                        ' DB93set and ModeSet93. Neither call takes arguments, so
                                        ' they work on whatever shared state is current at that
                                        ' point.
                                        Tra33qcnt = 0

                                        For i = 0 To 300
                                            TraSeiHiBox(i) = ""
                                        Next

                                        Call DB93set()
                                        Call ModeSet93()

                                    ' Within the same item, only the counter changes, and
                                    ' ModeSet93 shows the next question.
                                    Case Else
                                        ' Staying within an item plays the click sound, while the
                                        ' item-advance path above plays none.
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                        Timer1.Enabled = False

                                        Call ModeSet93()


                                End Select

                        End Select
                End Select

            ' Mode "94" tests, in order, the replay button, the two Tra33QRect buttons, retry and
            ' next, and then the column holding the return, next-item and score buttons.
            Case "94"
                ' Every click in this mode clears TraReverOn before any button is tested.
                TraReverOn = False

                Select Case pos.Y
                    Case Tra33ReplayRect.Y To Tra33ReplayRect.Y + Tra33ReplayRect.Height
                        Select Case pos.X
                            Case Tra33ReplayRect.X To Tra33ReplayRect.X + Tra33ReplayRect.Width
                                ' These are the same replay guards and player steps as in the
                                ' drill branch, using the same TraVoiceTmp.
                                If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsTransitioning Then Exit Sub
                                If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsReady Then Exit Sub
                                If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying Then Exit Sub
                                If TraMaruBatuTimer.Enabled = True Then Exit Sub

                                AxWindowsMediaPlayer1.URL = TraVoiceTmp
                                AxWindowsMediaPlayer1.Ctlcontrols.play()
                                AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                Call TraPichcont()
                                AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                gCurWMPMaxVolume = 100
                                frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                                AxWindowsMediaPlayer1.Ctlcontrols.play()
                        End Select
                End Select

                ' gusrFolder is created on every click in this mode, before any button is known to
                ' be hit. retMy is typed Object, so under Option Strict Off the later comparisons
                ' with 1 and 2 are resolved at run time.
                Dim gusrFolder As New userDB.structMyFolder
                Dim retMy As Object
                ' In this mode the Tra33QRect buttons lead elsewhere: the first returns to the
                ' drill and the second adds a question to My Folder.
                Select Case pos.X
                    Case Tra33QRect(1).X To Tra33QRect(1).X + Tra33QRect(1).Width
                        Select Case pos.Y
                            Case Tra33QRect(1).Y To Tra33QRect(1).Y + Tra33QRect(1).Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Returns to the drill in the same part or full-text mode that
                                ' produced this answer.
                                If Tra93ZenbunSW = False Then
                                    TraMode = "931"
                                Else
                                    TraMode = "932"
                                End If
                                ' Tra33qcnt is not changed, so ModeSet93 shows the same question
                                ' again.
                                Call ModeSet93()
                            Case Tra33QRect(2).Y To Tra33QRect(2).Y + Tra33QRect(2).Height
                                ' The question added is the one picked by Tra33qcnt, which is the
                                ' question now on the answer screen.
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                'マイフォルダにも連番で登録されてしまうためフォルダ登録時にIDを付ける
                                gusrFolder.studyItemGroup = 3
                                ' Column 0 of field 13 tells which category the question belongs
                                ' to. Category 1 maps values 1 to 14 onto studyItemDetail 0 to 13,
                                ' with itemNo 1. Any other category maps 1 to 8 onto 0 to 7, with
                                ' itemNo 2. For example, a value of 5 stores studyItemDetail 4. A
                                ' value outside these ranges leaves studyItemDetail at the
                                ' structure's initial value.
                                If TraDB2str(Tra33qcnt, 13, 0) = 1 Then
                                    Select Case TraDB2str(Tra33qcnt, 13, 1)
                                        Case 1 : gusrFolder.studyItemDetail = 0
                                        Case 2 : gusrFolder.studyItemDetail = 1
                                        Case 3 : gusrFolder.studyItemDetail = 2
                                        Case 4 : gusrFolder.studyItemDetail = 3
                                        Case 5 : gusrFolder.studyItemDetail = 4
                                        Case 6 : gusrFolder.studyItemDetail = 5
                                        Case 7 : gusrFolder.studyItemDetail = 6
                                        Case 8 : gusrFolder.studyItemDetail = 7
                                        Case 9 : gusrFolder.studyItemDetail = 8
                                        Case 10 : gusrFolder.studyItemDetail = 9
                                        Case 11 : gusrFolder.studyItemDetail = 10
                                        Case 12 : gusrFolder.studyItemDetail = 11
                                        Case 13 : gusrFolder.studyItemDetail = 12
                                        Case 14 : gusrFolder.studyItemDetail = 13
                                    End Select
                                    ' itemNo records which branch was taken: 1 for category-1
                                    ' questions and 2 for all others.
                                    gusrFolder.itemNo = 1
                                Else
                                    Select Case TraDB2str(Tra33qcnt, 13, 1)
                                        Case 1 : gusrFolder.studyItemDetail = 0
                                        Case 2 : gusrFolder.studyItemDetail = 1
                                        Case 3 : gusrFolder.studyItemDetail = 2
                                        Case 4 : gusrFolder.studyItemDetail = 3
                                        Case 5 : gusrFolder.studyItemDetail = 4
                                        Case 6 : gusrFolder.studyItemDetail = 5
                                        Case 7 : gusrFolder.studyItemDetail = 6
                                        Case 8 : gusrFolder.studyItemDetail = 7
                                    End Select
                                    gusrFolder.itemNo = 2
                                End If

                                ' CInt raises an exception if column 4 of field 13 is not numeric
                                ' text. This number is the id stored with the folder entry.
                                gusrFolder.no = CInt(TraDB2str(Tra33qcnt, 13, 4))
                                ' AddMyFolder receives the filled structure, and its result
                                ' decides which message follows.
                                retMy = gUserDB.AddMyFolder(gusrFolder)
                                ' A return of 1 is reported as registered, 2 as already
                                ' registered, and any other value as a failure.
                                If retMy = 1 Then
                                    ' The message starts with field 1, column 0 of the question
                                    ' and a line break, with TraDialogTitle as the caption. MsgBox
                                    ' blocks until OK is pressed. No Exit Sub follows, so the
                                    ' method goes on to the retry, next and column tests
                                    ' afterwards.
                                    MsgBox(TraDB2str(Tra33qcnt, 1, 0) & ControlChars.CrLf & "をマイフォルダに登録しました", MsgBoxStyle.OkOnly, TraDialogTitle)
                                ElseIf retMy = 2 Then
                                    MsgBox(TraDB2str(Tra33qcnt, 1, 0) & ControlChars.CrLf & "はすでに登録されています", MsgBoxStyle.OkOnly, TraDialogTitle)
                                Else
                                    MsgBox(TraDB2str(Tra33qcnt, 1, 0) & ControlChars.CrLf & "の登録に失敗しました", MsgBoxStyle.OkOnly, TraDialogTitle)
                                End If
                        End Select
                End Select


                ' Retry and next on the answer screen share the Y band of Tra35ReTryRect, as in
                ' the drill.
                Select Case pos.Y
                    Case Tra35ReTryRect.Y To Tra35ReTryRect.Y + Tra35ReTryRect.Height
                        Select Case pos.X
                            Case Tra35ReTryRect.X To Tra35ReTryRect.X + Tra35ReTryRect.Width
                                If Debug2SW = False Then Exit Sub

                                ' The counter is decremented first. The Select below then either
                                ' clamps a negative value or moves to the earlier question.
                                Tra33qcnt = Tra33qcnt - 1
                                ' On the answer screen, stepping back from 0 clamps to 0 and does
                                ' nothing else.
                                Select Case Tra33qcnt
                                    Case Is < 0
                                        Tra33qcnt = 0
                                    Case Else
                                        ' For a valid index, for example 4 going to 3, audio and
                                        ' Timer1 are stopped, the drill mode is picked from
                                        ' Tra93ZenbunSW, and ModeSet93 shows the earlier question.
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                        Timer1.Enabled = False

                                        If Tra93ZenbunSW = False Then
                                            TraMode = "931"
                                        Else
                                            TraMode = "932"
                                        End If

                                        Call ModeSet93()
                                End Select

                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width
                                ' Past the last question, the counter is clamped back to the last
                                ' index before the results are computed, so Tra33qcnt stays a
                                ' valid index.
                                Tra33qcnt = Tra33qcnt + 1
                                Select Case Tra33qcnt
                                    Case Is > Tra33syutudaiMax - 1
                                        ' For example, with Tra33syutudaiMax = 10, Tra33qcnt 9
                                        ' becomes 10, is clamped back to 9, and the results are
                                        ' computed.
                                        Tra33qcnt = Tra33syutudaiMax - 1
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                                        ' On the last question the working copies are taken:
                                        ' category, item, question count, voice path and all 301
                                        ' result slots. The results screen restores exactly these
                                        ' values when its return button is used, so they must be
                                        ' captured before CompreteHantei90 runs.
                                        TraCategryWk = TraCategoryInt
                                        TraMaruNoWK = TraMaruNoInt
                                        TraSyutudaiMaxWK = Tra33syutudaiMax
                                        TraVoiceWKStr = TraVoiceTmp

                                        For i = 0 To 300
                                            TraSeihiBoxWK(i) = TraSeiHiBox(i)
                                        Next

                                        ' False here means the return-to-question button on the
                                        ' "95" screen does nothing. That button only works after
                                        ' the results were opened through the score button, which
                                        ' sets the flag to True.
                                        Tra95playSW = False

                                        ' CompreteHantei90 takes no arguments and runs after the
                                        ' copies. Exit Sub then skips the return, next-item and
                                        ' score tests further down.
                                        Call CompreteHantei90()
                                        Exit Sub
                                    ' Before the last question this path moves on without a click
                                    ' sound. Audio and Timer1 stop, the drill mode is chosen from
                                    ' the layout flag, and ModeSet93 shows the already incremented
                                    ' question.
                                    Case Else
                                        AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                        Timer1.Enabled = False

                                        If Tra93ZenbunSW = False Then
                                            TraMode = "931"
                                        Else
                                            TraMode = "932"
                                        End If

                                        Call ModeSet93()
                                End Select

                        End Select
                End Select

                ' The return, next-item and score buttons share the X range of Tra93ReIdeomRect,
                ' and Y picks among them in that order.
                Select Case pos.X
                    Case Tra93ReIdeomRect.X To Tra93ReIdeomRect.X + Tra93ReIdeomRect.Width
                        Select Case pos.Y
                            Case Tra93ReIdeomRect.Y To Tra93ReIdeomRect.Y + Tra93ReIdeomRect.Height
                                ' Leaving to the selection screen resets the question counter,
                                ' then opens the list for the current category.
                                Tra33qcnt = 0
                                ' The category decides which list opens. Any value other than 1
                                ' opens the "912" list.
                                If TraCategoryInt = 1 Then
                                    TraMode = "911"
                                    Call ModeSet911()
                                Else
                                    TraMode = "912"
                                    Call ModeSet912()
                                End If
                            Case Tra93NextQRect.Y To Tra93NextQRect.Y + Tra93NextQRect.Height
                                ' Next item is only offered on the last question of an item, and
                                ' not once Tra94endSW marks the final item.
                                If Tra33syutudaiMax - 1 <= Tra33qcnt Then
                                    If Tra94endSW = True Then
                                        Exit Sub
                                    Else
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        ' Same item advance as the Next button in the drill:
                                        ' counter to 0, 301 result slots cleared, then DB93set and
                                        ' ModeSet93.
                                        TraMaruNoInt = TraMaruNoInt + 1
                                        If TraCategoryInt = 1 Then
                                            If TraMaruNoInt > 14 Then
                                                TraMaruNoInt = 14
                                            End If
                                        Else
                                            If TraMaruNoInt > 8 Then
                                                TraMaruNoInt = 8
                                            End If
                                        End If

                                        If Tra93ZenbunSW = False Then
                                            TraMode = "931"
                                        Else
                                            TraMode = "932"
                                        End If

                                        Tra33qcnt = 0

                                        For i = 0 To 300
                                            TraSeiHiBox(i) = ""
                                        Next

                                        Call DB93set()
                                        Call ModeSet93()

                                    End If
                                End If
                            ' The same working copies as in the Next path are taken here.
                            ' Tra95playSW = True lets the results screen return to this answer.
                            Case Tra93seisekiRect.Y To Tra93seisekiRect.Y + Tra93seisekiRect.Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                TraCategryWk = TraCategoryInt
                                TraMaruNoWK = TraMaruNoInt
                                TraSyutudaiMaxWK = Tra33syutudaiMax
                                TraVoiceWKStr = TraVoiceTmp

                                For j = 0 To 300
                                    TraSeihiBoxWK(j) = TraSeiHiBox(j)
                                Next

                                Tra95playSW = True

                                ' As on the Next path, CompreteHantei90 runs after the copies, and
                                ' the method then ends.
                                Call CompreteHantei90()
                                Exit Sub
                        End Select
                End Select

            ' Mode "95" tests, in order, the category toggle, the return-to-answer button, the
            ' menu and selection buttons, and then the results grid.
            Case "95"
                Select Case pos.Y
                    ' The category toggle reuses the rectangle of the next button from the drill
                    ' screens.
                    Case Tra35NextTryRect.Y To Tra35NextTryRect.Y + Tra35NextTryRect.Height
                        Select Case pos.X
                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' Toggles between the two categories and restarts the list from
                                ' question 0.
                                If TraCategoryInt = 1 Then
                                    TraCategoryInt = 2
                                Else
                                    TraCategoryInt = 1
                                End If
                                Tra33qcnt = 0
                                ' ModeSet95 redraws with the new category and with Tra33qcnt back
                                ' at 0.
                                Call ModeSet95()
                                Exit Sub
                        End Select
                End Select

                ' Restores the values saved on leaving "94", so ModeSet94 redraws the same item
                ' and results that were on screen before the results list was opened.
                If Tra95playSW = True Then
                    Select Case pos.Y
                        Case Tra93NextQRect.Y To Tra93NextQRect.Y + Tra93NextQRect.Height
                            Select Case pos.X
                                Case Tra93NextQRect.X To Tra93NextQRect.X + Tra93NextQRect.Width
                                    ' Tra33qcnt is not among the restored values. After the
                                    ' category toggle on this screen, which sets it to 0, the
                                    ' answer screen therefore comes back at question index 0.
                                    TraMode = "94"

                                    TraCategoryInt = TraCategryWk
                                    TraMaruNoInt = TraMaruNoWK
                                    Tra33syutudaiMax = TraSyutudaiMaxWK
                                    TraVoiceTmp = TraVoiceWKStr

                                    For k = 0 To 300
                                        TraSeiHiBox(k) = TraSeihiBoxWK(k)
                                    Next

                                    Call ModeSet94()
                                    Exit Sub
                            End Select
                    End Select
                End If

                Select Case pos.X
                    Case Tra95ToMenuRect.X To Tra95ToMenuRect.X + Tra95ToMenuRect.Width
                        Select Case pos.Y
                            ' Menu and selection share the X range of Tra95ToMenuRect, and Y
                            ' chooses between them.
                            Case Tra95ToMenuRect.Y To Tra95ToMenuRect.Y + Tra95ToMenuRect.Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' もう一回演習をしてください画面を表示して、めにゅーへに行ったあとに演習をしているとなぜかその画面が出続けるバグ
                                ' 今までのクラスなら処理が終わったタイミングで正解した演習かチェックしていたがここではボタンを押した時点で処理が終わっているため
                                ' ボタンが押された時にチェックする
                                Call CheckCongratulations()
                                ' The counter is reset before ModeSet81, so a later drill starts
                                ' from question 0.
                                TraMode = "81"
                                Tra33qcnt = 0
                                Call ModeSet81()
                                Exit Sub

                            Case Tra95ToSelectRect.Y To Tra95ToSelectRect.Y + Tra95ToSelectRect.Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' もう一回演習をしてください画面を表示して、めにゅーへに行ったあとに演習をしているとなぜかその画面が出続けるバグ
                                ' 今までのクラスなら処理が終わったタイミングで正解した演習かチェックしていたがここではボタンを押した時点で処理が終わっているため
                                ' ボタンが押された時にチェックする
                                Call CheckCongratulations()
                                ' Returns to the item selection list for the category last shown.
                                Tra33qcnt = 0
                                ' Both exits run CheckCongratulations before the mode change.
                                ' Category 1 opens the "911" list, and any other value opens
                                ' "912".
                                If TraCategoryInt = 1 Then
                                    TraMode = "911"
                                    Call ModeSet911()
                                Else
                                    TraMode = "912"
                                    Call ModeSet912()
                                End If
                                Exit Sub
                        End Select
                End Select

                ' In the results grid, Tra95subRect(col, row) selects item row * 3 + col + 1. For
                ' example, (1, 2) gives 8 and (0, 4) gives 13. Category 1 fills 14 cells across
                ' five rows, and category 2 fills 8 cells across three rows.
                Select Case TraCategoryInt
                    Case 1
                        Select Case pos.X
                            ' A column is found by X using the row-0 rectangle of that column, and
                            ' then a row by Y. A click between cells in a column matches no row
                            ' and falls through to the repaint.
                            Case Tra95subRect(0, 0).X To Tra95subRect(0, 0).X + Tra95subRect(0, 0).Width
                                Select Case pos.Y
                                    Case Tra95subRect(0, 0).Y To Tra95subRect(0, 0).Y + Tra95subRect(0, 0).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 1
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    ' Row 1 of column 0 gives 1 * 3 + 0 + 1 = 4.
                                    Case Tra95subRect(0, 1).Y To Tra95subRect(0, 1).Y + Tra95subRect(0, 1).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 4
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(0, 2).Y To Tra95subRect(0, 2).Y + Tra95subRect(0, 2).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 7
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(0, 3).Y To Tra95subRect(0, 3).Y + Tra95subRect(0, 3).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 10
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(0, 4).Y To Tra95subRect(0, 4).Y + Tra95subRect(0, 4).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 13
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                End Select
                            ' Column 1 in category 1 has five rows: items 2, 5, 8, 11 and 14.
                            Case Tra95subRect(1, 0).X To Tra95subRect(1, 0).X + Tra95subRect(1, 0).Width
                                Select Case pos.Y
                                    Case Tra95subRect(1, 0).Y To Tra95subRect(1, 0).Y + Tra95subRect(1, 0).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 2
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(1, 1).Y To Tra95subRect(1, 1).Y + Tra95subRect(1, 2).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 5
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(1, 2).Y To Tra95subRect(1, 2).Y + Tra95subRect(1, 2).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 8
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(1, 3).Y To Tra95subRect(1, 3).Y + Tra95subRect(1, 3).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        If TraCategoryInt = 1 Then
                                            TraMaruNoInt = 11
                                            TraMode = "96"
                                            Call ModeSet96()
                                            Exit Sub
                                        End If
                                    Case Tra95subRect(1, 4).Y To Tra95subRect(1, 4).Y + Tra95subRect(1, 4).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        If TraCategoryInt = 1 Then
                                            TraMaruNoInt = 14
                                            TraMode = "96"
                                            Call ModeSet96()
                                            Exit Sub
                                        End If
                                End Select
                            ' Column 2 has four rows, items 3, 6, 9 and 12, because a row 4 would
                            ' give 15, past the 14 items of category 1.
                            Case Tra95subRect(2, 0).X To Tra95subRect(2, 0).X + Tra95subRect(2, 0).Width
                                Select Case pos.Y
                                    Case Tra95subRect(2, 0).Y To Tra95subRect(2, 0).Y + Tra95subRect(2, 0).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 3
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(2, 1).Y To Tra95subRect(2, 1).Y + Tra95subRect(2, 1).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 6
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(2, 2).Y To Tra95subRect(2, 2).Y + Tra95subRect(2, 2).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        If TraCategoryInt = 1 Then
                                            TraMaruNoInt = 9
                                            TraMode = "96"
                                            Call ModeSet96()
                                            Exit Sub
                                        End If
                                    Case Tra95subRect(2, 3).Y To Tra95subRect(2, 3).Y + Tra95subRect(2, 3).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        If TraCategoryInt = 1 Then
                                            TraMaruNoInt = 12
                                            TraMode = "96"
                                            Call ModeSet96()
                                            Exit Sub
                                        End If
                                End Select
                        End Select

                    ' Category 2 uses three rows. Column 0 gives items 1, 4 and 7, column 1 gives
                    ' 2, 5 and 8, and column 2 gives 3 and 6.
                    Case 2
                        Select Case pos.X
                            Case Tra95subRect(0, 0).X To Tra95subRect(0, 0).X + Tra95subRect(0, 0).Width
                                Select Case pos.Y
                                    Case Tra95subRect(0, 0).Y To Tra95subRect(0, 0).Y + Tra95subRect(0, 0).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 1
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(0, 1).Y To Tra95subRect(0, 1).Y + Tra95subRect(0, 1).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 4
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(0, 2).Y To Tra95subRect(0, 2).Y + Tra95subRect(0, 2).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 7
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                End Select
                            Case Tra95subRect(1, 0).X To Tra95subRect(1, 0).X + Tra95subRect(1, 0).Width
                                Select Case pos.Y
                                    Case Tra95subRect(1, 0).Y To Tra95subRect(1, 0).Y + Tra95subRect(1, 0).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 2
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(1, 1).Y To Tra95subRect(1, 1).Y + Tra95subRect(1, 2).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 5
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(1, 2).Y To Tra95subRect(1, 2).Y + Tra95subRect(1, 2).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 8
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                End Select
                            Case Tra95subRect(2, 0).X To Tra95subRect(2, 0).X + Tra95subRect(2, 0).Width
                                Select Case pos.Y
                                    Case Tra95subRect(2, 0).Y To Tra95subRect(2, 0).Y + Tra95subRect(2, 0).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 3
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                    Case Tra95subRect(2, 1).Y To Tra95subRect(2, 1).Y + Tra95subRect(2, 1).Height
                                        Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                        TraMaruNoInt = 6
                                        TraMode = "96"
                                        Call ModeSet96()
                                        Exit Sub
                                End Select
                        End Select
                End Select
                ' Reached only when no button in the results screen took the click. It redraws for
                ' any hover or highlight change.
                Me.Invalidate()

            ' Mode "96" handles, in order, the back button, the menu and selection buttons, the
            ' icons of answered rows, and the scroll bar.
            Case "96"
                Select Case pos.Y
                    ' The back button uses the same rectangle as the next button of the drill
                    ' screens.
                    Case Tra35NextTryRect.Y To Tra35NextTryRect.Y + Tra35NextTryRect.Height
                        Select Case pos.X
                            Case Tra35NextTryRect.X To Tra35NextTryRect.X + Tra35NextTryRect.Width
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' もう一回演習をしてください画面を表示して、めにゅーへに行ったあとに演習をしているとなぜかその画面が出続けるバグ
                                ' 今までのクラスなら処理が終わったタイミングで正解した演習かチェックしていたがここではボタンを押した時点で処理が終わっているため
                                ' ボタンが押された時にチェックする
                                Call CheckCongratulations()
                                ' Returns to the results list without resetting category or
                                ' counter, so the list shows the category it was opened from.
                                TraMode = "95"
                                Call ModeSet95()
                                Exit Sub
                        End Select
                End Select

                Select Case pos.X
                    Case Tra95ToMenuRect.X To Tra95ToMenuRect.X + Tra95ToMenuRect.Width
                        Select Case pos.Y
                            ' The same two rectangles as in mode "95" lead to the menu and to the
                            ' selection list.
                            Case Tra95ToMenuRect.Y To Tra95ToMenuRect.Y + Tra95ToMenuRect.Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' もう一回演習をしてください画面を表示して、めにゅーへに行ったあとに演習をしているとなぜかその画面が出続けるバグ
                                ' 今までのクラスなら処理が終わったタイミングで正解した演習かチェックしていたがここではボタンを押した時点で処理が終わっているため
                                ' ボタンが押された時にチェックする
                                Call CheckCongratulations()
                                ' Unlike the menu button of mode "95", this path does not reset
                                ' Tra33qcnt.
                                TraMode = "81"
                                Call ModeSet81()
                                Exit Sub

                            ' In this mode, CheckCongratulations runs before the mode change in
                            ' each of the three exits: back, menu and selection.
                            Case Tra95ToSelectRect.Y To Tra95ToSelectRect.Y + Tra95ToSelectRect.Height
                                Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)
                                ' もう一回演習をしてください画面を表示して、めにゅーへに行ったあとに演習をしているとなぜかその画面が出続けるバグ
                                ' 今までのクラスなら処理が終わったタイミングで正解した演習かチェックしていたがここではボタンを押した時点で処理が終わっているため
                                ' ボタンが押された時にチェックする
                                Call CheckCongratulations()
                                ' Goes back to the selection list of the current category without
                                ' resetting Tra33qcnt.
                                If TraCategoryInt = 1 Then
                                    TraMode = "911"
                                    Call ModeSet911()
                                Else
                                    TraMode = "912"
                                    Call ModeSet912()
                                End If

                                Exit Sub
                        End Select
                End Select

                ' Only rows already marked "○" or "×" react to clicks, so questions not yet
                ' answered have no active icons.
                For i = 0 To Tra33syutudaiMax - 1
                    ' Row i counts only when its slot holds exactly "○" or "×". Empty slots, such
                    ' as those cleared when an item starts, are skipped.
                    Select Case TraSeiHiBox(i)
                        Case "○", "×"
                            Select Case pos.Y
                                ' The list shows a band 270 pixels tall starting at
                                ' TraSclFormRect.Y. A click outside that band leaves the whole
                                ' handler, so the scroll handling further down is skipped for that
                                ' click.
                                Case Is < TraSclFormRect.Y
                                    Exit Sub
                                Case Is > TraSclFormRect.Y + 270
                                    Exit Sub
                                ' The stored row rectangle is shifted by TraSclBarPos.Y, so the
                                ' hit area follows the current scroll offset rather than the
                                ' unscrolled layout.
                                Case Tra35VoiceIconRect(i).Y + TraSclBarPos.Y To Tra35VoiceIconRect(i).Y + Tra35VoiceIconRect(i).Height + TraSclBarPos.Y
                                    Select Case pos.X
                                        ' Within a row, the voice icon's X range is tried before
                                        ' the folder icon's, so where they overlap the voice icon
                                        ' wins.
                                        Case Tra35VoiceIconRect(i).X To Tra35VoiceIconRect(i).X + Tra35VoiceIconRect(i).Width
                                            ' Playback is refused while the player is
                                            ' transitioning, ready or playing. Unlike replay on
                                            ' the drill and answer screens, TraMaruBatuTimer is
                                            ' not checked here.
                                            If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsTransitioning Then Exit Sub
                                            If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsReady Then Exit Sub
                                            If AxWindowsMediaPlayer1.playState = WMPPlayState.wmppsPlaying Then Exit Sub

                                            ' Plays the recording of list row i, taken from field
                                            ' 0 of that row, using the same open, reset and volume
                                            ' steps as the replay button.
                                            AxWindowsMediaPlayer1.URL = TraDB2str(i, 0, 0)
                                            AxWindowsMediaPlayer1.Ctlcontrols.play()
                                            AxWindowsMediaPlayer1.Ctlcontrols.stop()
                                            ' These are the same player steps as the replay
                                            ' button: set the URL, play then stop, TraPichcont,
                                            ' rewind, volume 100, then the final play.
                                            Call TraPichcont()
                                            AxWindowsMediaPlayer1.Ctlcontrols.currentPosition = 0
                                            gCurWMPMaxVolume = 100
                                            frmVolume.SetMediaPlayerVolume(gCurWMPMaxVolume)

                                            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                                            AxWindowsMediaPlayer1.Ctlcontrols.play()

                                            ' TraDspWait is given a fixed count here after
                                            ' playback of a row starts.
                                            TraDspWait = 14
                                            Exit Sub
                                        ' This adds the question of row i, not the one at
                                        ' Tra33qcnt, to My Folder, using the same mapping as the
                                        ' answer screen.
                                        Case Tra35MyFolderIconRect(i).X To Tra35MyFolderIconRect(i).X + Tra35MyFolderIconRect(i).Width
                                            Call PlaySound(SEWavFolderStr & "1click1.wav", SoundBuffer.Se1, False, -1)

                                            ' A new structure is made for each folder click, so no
                                            ' field carries over from an earlier row.
                                            Dim gusrFolder1 As New userDB.structMyFolder
                                            gusrFolder1.studyItemGroup = 3
                                            'マイフォルダにも連番で登録されてしまうためフォルダ登録時にIDを付ける
                                            If TraDB2str(i, 13, 0) = 1 Then
                                                Select Case TraDB2str(i, 13, 1)
                                                    Case 1 : gusrFolder1.studyItemDetail = 0
                                                    Case 2 : gusrFolder1.studyItemDetail = 1
                                                    Case 3 : gusrFolder1.studyItemDetail = 2
                                                    Case 4 : gusrFolder1.studyItemDetail = 3
                                                    Case 5 : gusrFolder1.studyItemDetail = 4
                                                    Case 6 : gusrFolder1.studyItemDetail = 5
                                                    Case 7 : gusrFolder1.studyItemDetail = 6
                                                    Case 8 : gusrFolder1.studyItemDetail = 7
                                                    Case 9 : gusrFolder1.studyItemDetail = 8
                                                    Case 10 : gusrFolder1.studyItemDetail = 9
                                                    Case 11 : gusrFolder1.studyItemDetail = 10
                                                    Case 12 : gusrFolder1.studyItemDetail = 11
                                                    Case 13 : gusrFolder1.studyItemDetail = 12
                                                    Case 14 : gusrFolder1.studyItemDetail = 13
                                                End Select
                                                gusrFolder1.itemNo = 1
                                            Else
                                                Select Case TraDB2str(i, 13, 1)
                                                    Case 1 : gusrFolder1.studyItemDetail = 0
                                                    Case 2 : gusrFolder1.studyItemDetail = 1
                                                    Case 3 : gusrFolder1.studyItemDetail = 2
                                                    Case 4 : gusrFolder1.studyItemDetail = 3
                                                    Case 5 : gusrFolder1.studyItemDetail = 4
                                                    Case 6 : gusrFolder1.studyItemDetail = 5
                                                    Case 7 : gusrFolder1.studyItemDetail = 6
                                                    Case 8 : gusrFolder1.studyItemDetail = 7
                                                End Select
                                                gusrFolder1.itemNo = 2
                                            End If
                                            ' CInt raises an exception if column 4 of field 13 of
                                            ' row i is not numeric text.
                                            gusrFolder1.no = CInt(TraDB2str(i, 13, 4))
                                            Dim retMy1 As Object
                                            ' A return of 1 means registered, 2 means already
                                            ' present, and anything else means the registration
                                            ' failed.
                                            retMy1 = gUserDB.AddMyFolder(gusrFolder1)
                                            ' No Exit Sub follows the message, so the loop carries
                                            ' on with the remaining rows and then reaches the
                                            ' scroll handling.
                                            If retMy1 = 1 Then
                                                MsgBox(TraDB2str(i, 1, 0) & ControlChars.CrLf & "をマイフォルダに登録しました", MsgBoxStyle.OkOnly, TraDialogTitle)
                                            ElseIf retMy1 = 2 Then
                                                MsgBox(TraDB2str(i, 1, 0) & ControlChars.CrLf & "はすでに登録されています", MsgBoxStyle.OkOnly, TraDialogTitle)
                                            Else
                                                MsgBox(TraDB2str(i, 1, 0) & ControlChars.CrLf & "の登録に失敗しました", MsgBoxStyle.OkOnly, TraDialogTitle)
                                            End If

                                    End Select
                            End Select
                    End Select
                Next

                ' The scroll bar is only handled when there are more than 5 questions. With 5 or
                ' fewer, every row fits and the scroll flags are left as they are.
                If Tra33syutudaiMax > 5 Then
                    ' TraScrollBerUpDownObj takes no arguments. TraSclBarOn and TraReverOn are
                    ' cleared only after it returns.
                    Call TraScrollBerUpDownObj()
                    TraSclBarOn = False
                    TraReverOn = False
                End If

                ' Reached after a folder click or a click that hit no button, and it requests a
                ' repaint of the list.
                Me.Invalidate()

            ' Mode "97" has a single button at Tra37seisekiRect, and both of its paths end the
            ' method.
            Case "97"
                Select Case pos.Y
                    Case Tra37seisekiRect.Y To Tra37seisekiRect.Y + Tra37seisekiRect.Height
                        Select Case pos.X
                            Case Tra37seisekiRect.X To Tra37seisekiRect.X + Tra37seisekiRect.Width

                                ' TraRirekiRootSW is cleared before either path. When TraCompretSW
                                ' is set, ALLComp_Hantei runs once and the flag is cleared, so a
                                ' later click goes back to the previous screen instead.
                                TraRirekiRootSW = False
                                If TraCompretSW = False Then
                                    ' ChangePrevScreen takes no arguments, and TraRirekiRootSW is
                                    ' already False when it runs.
                                    Call ChangePrevScreen()
                                    Exit Sub
                                Else
                                    ' ALLComp_Hantei runs before TraCompretSW is cleared, so the
                                    ' flag is still True while it runs.
                                    Call ALLComp_Hantei()
                                    TraCompretSW = False
                                    Exit Sub
                                End If

                        End Select
                End Select
                ' Reached only when the click misses Tra37seisekiRect.
                Me.Invalidate()

        End Select

    End Sub

#End Region

End Class

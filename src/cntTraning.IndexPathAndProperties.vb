' Builds the breadcrumb text for the training control's current screen, reacts when a popup
' closes, and exposes the control's shared settings. TraIndexSet reads TraMode, TraCategoryInt,
' TraMaruNoInt and TraClassInt and writes the resulting path into TraIndexStr. PopupEvenCB runs on
' the popup's Close callback and chooses the next step from the full TraMode value. For TraMode
' "92", "A2" and "B2" it starts the next stage, sets TraMode, loads data and then resets stDate.
' The Shared properties keep their values in fields that must also be Shared, since a Shared
' accessor cannot reach instance fields.
Partial Public Class cntTraning
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Returning False for Right, Left and Tab tells WinForms the key was not handled as a dialog
    ''' key. Those keys then skip focus navigation and reach the control as ordinary key input,
    ''' while every other key takes the base handling.
    ''' </summary>
    Protected Overrides Function ProcessDialogKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.Right Then
            Return False
        End If
        If keyData = Keys.Left Then
            Return False
        End If
        If keyData = Keys.Tab Then
            Return False
        End If
        Return MyBase.ProcessDialogKey(keyData)
    End Function

#Region " TraIndexSet Procedure "

    ''' <summary>
    ''' Builds the path in two passes over the first character of TraMode: the first adds the
    ''' top-level section, the second adds the sub-course and item. For example, TraMode "3…" with
    ''' category 2, TraMaruNoInt 3 and TraClassInt 2 gives "メニュー &gt; 基礎編 &gt; 母音の聞きトレ &gt;
    ''' 長母音と二重母音(1) &gt; 基本文 (3)".
    ''' </summary>
    Private Sub TraIndexSet()

        TraIndexStr = ""
        ' Every path starts at this root, so a first character that matches no case in either pass
        ' leaves just "メニュー".
        TraIndexStr = "メニュー"
        Select Case Mid(TraMode, 1, 1)

            Case "2", "8"

                ' Modes starting with "2" or "8" leave the whole sub, so the second pass never
                ' runs and the path stays at the root.
                Exit Sub

                ' 「基礎編」の場合
            Case "3", "4", "5", "6"

                TraIndexStr = TraIndexStr & " > 基礎編"

                ' 「Visualコーチ」の場合
            Case "7"

                TraIndexStr = TraIndexStr & " > Visualコーチ"
                ' A zero TraMaruNoInt ends the path at the section name. "7" has no case in the
                ' second pass, so the category label added below is the last segment.
                If TraMaruNoInt = 0 Then Exit Sub
                Select Case TraCategoryInt
                    Case 1
                        TraIndexStr = TraIndexStr & " > 開く音、狭い音"
                    Case 2
                        TraIndexStr = TraIndexStr & " > 長母音と二重母音(1)"
                    Case 3
                        TraIndexStr = TraIndexStr & " > 長母音と二重母音(2)"
                    Case 4
                        TraIndexStr = TraIndexStr & " > 長短で異なる音"
                    Case 5
                        TraIndexStr = TraIndexStr & " > 主な子音"
                    Case 6
                        TraIndexStr = TraIndexStr & " > ＬとＲ"
                End Select

                ' 「活用編」の場合
            Case "9", "A", "B"

                ' Only the section is added here; the second pass adds the specific course for
                ' "9", "A" and "B".
                TraIndexStr = TraIndexStr & " > 活用編"

        End Select

        ' Sections that reach this point get their deeper segments here; "7" matches nothing, so
        ' its path stays as the first pass left it.
        Select Case Mid(TraMode, 1, 1)

            Case "3"

                TraIndexStr = TraIndexStr & " > 母音の聞きトレ"
                ' Categories 1 to 4 each add their label and, when TraMaruNoInt is non-zero,
                ' append the item kind from TraClassInt with the number in parentheses. A
                ' TraClassInt other than 1 or 2 adds nothing after the category.
                Select Case TraCategoryInt
                    Case 1
                        TraIndexStr = TraIndexStr & " > 開く音、狭い音"
                        If TraMaruNoInt = 0 Then Exit Sub
                        Select Case TraClassInt
                            Case 1
                                TraIndexStr = TraIndexStr & " > 重要単語 (" & TraMaruNoInt & ")"
                            Case 2
                                TraIndexStr = TraIndexStr & " > 基本文 (" & TraMaruNoInt & ")"
                        End Select
                    Case 2
                        TraIndexStr = TraIndexStr & " > 長母音と二重母音(1)"
                        If TraMaruNoInt = 0 Then Exit Sub
                        Select Case TraClassInt
                            Case 1
                                TraIndexStr = TraIndexStr & " > 重要単語 (" & TraMaruNoInt & ")"
                            Case 2
                                TraIndexStr = TraIndexStr & " > 基本文 (" & TraMaruNoInt & ")"
                        End Select
                    Case 3
                        TraIndexStr = TraIndexStr & " > 長母音と二重母音(2)"
                        If TraMaruNoInt = 0 Then Exit Sub
                        Select Case TraClassInt
                            Case 1
                                TraIndexStr = TraIndexStr & " > 重要単語 (" & TraMaruNoInt & ")"
                            Case 2
                                TraIndexStr = TraIndexStr & " > 基本文 (" & TraMaruNoInt & ")"
                        End Select
                    Case 4
                        TraIndexStr = TraIndexStr & " > 長短で異なる音"
                        If TraMaruNoInt = 0 Then Exit Sub
                        Select Case TraClassInt
                            Case 1
                                TraIndexStr = TraIndexStr & " > 重要単語 (" & TraMaruNoInt & ")"
                            Case 2
                                TraIndexStr = TraIndexStr & " > 基本文 (" & TraMaruNoInt & ")"
                        End Select
                    Case 5
                        ' The review test takes no item segment, so TraMaruNoInt and TraClassInt
                        ' are not read for category 5.
                        TraIndexStr = TraIndexStr & " > 母音の復習テスト"
                    ' Any category outside 1 to 5, zero included, ends up here. Only a second
                    ' TraMode character of "7" adds a segment; otherwise the path ends at the
                    ' course name.
                    Case Else
                        ' 母音の聞きトレの修了証書モード
                        Select Case Mid(TraMode, 2, 1)
                            '修了証書
                            Case "7"
                                TraIndexStr = TraIndexStr & " > 修了証書"
                        End Select
                End Select

            Case "4"

                TraIndexStr = TraIndexStr & " > 子音の聞きトレ"
                ' Same layout as the vowel course, with two categories, a review test as category
                ' 3, and a Case Else for everything else.
                Select Case TraCategoryInt
                    Case 1
                        TraIndexStr = TraIndexStr & " > 主な子音"
                        If TraMaruNoInt = 0 Then Exit Sub
                        Select Case TraClassInt
                            Case 1
                                TraIndexStr = TraIndexStr & " > 重要単語 (" & TraMaruNoInt & ")"
                            Case 2
                                TraIndexStr = TraIndexStr & " > 基本文 (" & TraMaruNoInt & ")"
                        End Select
                    Case 2
                        TraIndexStr = TraIndexStr & " > ＬとＲ"
                        If TraMaruNoInt = 0 Then Exit Sub
                        Select Case TraClassInt
                            Case 1
                                TraIndexStr = TraIndexStr & " > 重要単語 (" & TraMaruNoInt & ")"
                            Case 2
                                TraIndexStr = TraIndexStr & " > 基本文 (" & TraMaruNoInt & ")"
                        End Select
                    Case 3
                        TraIndexStr = TraIndexStr & " > 子音の復習テスト"
                    Case Else
                        ' 子音の聞きトレの修了証書モード
                        Select Case Mid(TraMode, 2, 1)
                            '修了証書
                            Case "7"
                                TraIndexStr = TraIndexStr & " > 修了証書"
                        End Select
                End Select

            Case "5"

                TraIndexStr = TraIndexStr & " > 復習テスト"
                ' Categories 1 and 2 map to words and 3 to 5 to conversation. Any other value adds
                ' nothing, and item numbers are never shown here.
                Select Case TraCategoryInt
                    Case 1, 2
                        TraIndexStr = TraIndexStr & " > 単語"
                    Case 3, 4, 5
                        TraIndexStr = TraIndexStr & " > 会話文"
                End Select

            Case "6"

                TraIndexStr = TraIndexStr & " > 番外チャレンジ"

            Case "9"

                '301
                TraIndexStr = TraIndexStr & " > 重要イディオム301"
                ' In the idiom course TraMaruNoInt picks a letter range instead of being shown as
                ' a number. For example, category 1 with TraMaruNoInt 5 gives "メニュー > 活用編 >
                ' 重要イディオム301 > 動詞イディオム > （Ｅ～Ｆ）". Values outside 1–14, or 1–8 for category 2, add
                ' no range.
                Select Case TraCategoryInt
                    Case 1
                        TraIndexStr = TraIndexStr & " > 動詞イディオム"
                        If TraMaruNoInt = 0 Then Exit Sub
                        Select Case TraMaruNoInt
                            Case 1
                                TraIndexStr = TraIndexStr & " > （Ａ）"
                            Case 2
                                TraIndexStr = TraIndexStr & " > （Ｂ）"
                            Case 3
                                TraIndexStr = TraIndexStr & " > （Ｃ）"
                            Case 4
                                TraIndexStr = TraIndexStr & " > （Ｄ）"
                            Case 5
                                TraIndexStr = TraIndexStr & " > （Ｅ～Ｆ）"
                            Case 6
                                TraIndexStr = TraIndexStr & " > （Ｇ）"
                            Case 7
                                TraIndexStr = TraIndexStr & " > （Ｈ）"
                            Case 8
                                TraIndexStr = TraIndexStr & " > （Ｉ～Ｌ）"
                            Case 9
                                TraIndexStr = TraIndexStr & " > （Ｍ）"
                            Case 10
                                TraIndexStr = TraIndexStr & " > （Ｏ～Ｐ）"
                            Case 11
                                TraIndexStr = TraIndexStr & " > （Ｒ）"
                            Case 12
                                TraIndexStr = TraIndexStr & " > （Ｓ）"
                            Case 13
                                TraIndexStr = TraIndexStr & " > （Ｔ）"
                            Case 14
                                TraIndexStr = TraIndexStr & " > （Ｕ～Ｗ）"
                        End Select
                    Case 2
                        TraIndexStr = TraIndexStr & " > 副詞・前置詞イディオム"
                        If TraMaruNoInt = 0 Then Exit Sub
                        Select Case TraMaruNoInt
                            Case 1
                                TraIndexStr = TraIndexStr & " > （Ａ）"
                            Case 2
                                TraIndexStr = TraIndexStr & " > （Ｂ）"
                            Case 3
                                TraIndexStr = TraIndexStr & " > （Ｃ～Ｆ）"
                            Case 4
                                TraIndexStr = TraIndexStr & " > （Ｈ～Ｉ）"
                            Case 5
                                TraIndexStr = TraIndexStr & " > （Ｎ）"
                            Case 6
                                TraIndexStr = TraIndexStr & " > （Ｏ）"
                            Case 7
                                TraIndexStr = TraIndexStr & " > （Ｒ～Ｕ）"
                            Case 8
                                TraIndexStr = TraIndexStr & " > （Ｗ）"
                        End Select
                End Select

            Case "A"

                ' 53
                TraIndexStr = TraIndexStr & " > カジュアル会話 > 音の規則編"
                ' TraMaruNoInt values 1 to 8 are shown as "(n)" and TraCategoryInt is not read.
                ' Any other non-zero value ends the path after "音の規則編".
                If TraMaruNoInt = 0 Then Exit Sub
                Select Case TraMaruNoInt
                    Case 1
                        TraIndexStr = TraIndexStr & " > (1)"
                    Case 2
                        TraIndexStr = TraIndexStr & " > (2)"
                    Case 3
                        TraIndexStr = TraIndexStr & " > (3)"
                    Case 4
                        TraIndexStr = TraIndexStr & " > (4)"
                    Case 5
                        TraIndexStr = TraIndexStr & " > (5)"
                    Case 6
                        TraIndexStr = TraIndexStr & " > (6)"
                    Case 7
                        TraIndexStr = TraIndexStr & " > (7)"
                    Case 8
                        TraIndexStr = TraIndexStr & " > (8)"
                End Select

            Case "B"

                ' オーラル
                TraIndexStr = TraIndexStr & " > カジュアル会話 > 会話表現編"
                ' A zero TraMaruNoInt stops at "会話表現編". Otherwise the scene range comes from
                ' TraCategoryInt 1 to 5, and any other category adds nothing.
                If TraMaruNoInt = 0 Then Exit Sub
                Select Case TraCategoryInt
                    Case 1
                        TraIndexStr = TraIndexStr & " > シーン１～７"
                    Case 2
                        TraIndexStr = TraIndexStr & " > シーン８～１４"
                    Case 3
                        TraIndexStr = TraIndexStr & " > シーン１５～２１"
                    Case 4
                        TraIndexStr = TraIndexStr & " > シーン２２～２８"
                    Case 5
                        TraIndexStr = TraIndexStr & " > シーン２９～３２"
                End Select

        End Select

    End Sub
#End Region

#Region "popupEvent"
    ''' <summary>
    ''' Only the Close status is handled, and the branch is chosen by matching the whole TraMode
    ''' string. Modes not listed, or statuses other than Close, leave the control unchanged.
    ''' </summary>
    Private Sub PopupEvenCB(ByVal sender As Object, ByVal e As cmnPopupEvenArgs) Handles popupEventInstance.Callback
        If e.status = cmnPopupEvenArgs.StatusType.Close Then
            Select Case TraMode
                Case "35", "45", "55"
                    ' Makes this control's player the one gCurWMP points to for the review-test
                    ' modes.
                    gCurWMP = AxWindowsMediaPlayer1
                ' Beyond pointing gCurWMP at the player, this mode also shows it again and resumes
                ' playback.
                Case "742"
                    gCurWMP = AxWindowsMediaPlayer1
                    AxWindowsMediaPlayer1.Visible = True
                    AxWindowsMediaPlayer1.Ctlcontrols.play()

                Case "92"
                    ' The player is hidden whether or not the next stage starts.
                    AxWindowsMediaPlayer1.Visible = False
                    If TraGuidStartSWInstance Then
                        ' Setting Cursor.Current only lasts while the UI thread is busy, so it is
                        ' set back to Default once setup returns.
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        ' Tra93ZenbunSW picks the stage: False gives "931" and True gives "932".
                        If Tra93ZenbunSW = False Then
                            TraMode = "931"
                        Else
                            TraMode = "932"
                        End If
                        ' TraMode is assigned before these two calls, so any read of TraMode
                        ' inside them already sees the new stage.
                        DB93set()
                        ModeSet93()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        ' The start time is taken after loading and setup finish, so time measured
                        ' from stDate excludes setup.
                        stDate = Date.Now
                        TraModeInstance = ""
                    End If
                    ' Invalidate runs even when the next stage was not started, so the area the
                    ' hidden player covered gets repainted.
                    Me.Invalidate()
                Case "A2"
                    AxWindowsMediaPlayer1.Visible = False
                    If TraGuidStartSWInstance Then
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        ' "A2" always moves to "A3" and has no alternate stage.
                        TraMode = "A3"
                        DBA3set()
                        ModeSetA3()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        stDate = Date.Now
                        TraModeInstance = ""
                    End If
                    Me.Invalidate()
                Case "B2"
                    AxWindowsMediaPlayer1.Visible = False
                    If TraGuidStartSWInstance Then
                        ' Unlike the "92" and "A2" branches, TraModeInstance is cleared before
                        ' setup here, so anything that reads it during DBB3set or ModeSetB3 sees
                        ' an empty string.
                        TraModeInstance = ""
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                        TraMode = "B3"
                        DBB3set()
                        ModeSetB3()
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        stDate = Date.Now
                    End If
                    Me.Invalidate()

            End Select

        End If

    End Sub
#End Region

    Private Sub cntTraning_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus

    End Sub

#Region " プロパティ宣言 "
    'カテゴリ番号
    ''' <summary>
    ''' These properties are Shared, so the program holds one value for each, and every instance of
    ''' this control reads and writes that same value.
    ''' </summary>
    Public Shared Property TraCategoryInstance() As Integer
        Get
            ' A plain pass-through with no range check; callers can store any integer, including
            ' zero or negative values.
            Return _CategoryInstance
        End Get
        Set(ByVal Value As Integer)
            _CategoryInstance = Value
        End Set
    End Property

    '丸囲み番号 
    Public Shared Property TraMaruNoInstance() As Integer
        Get
            Return _MaruNoInstance
        End Get
        Set(ByVal Value As Integer)
            ' Stored unchanged; nothing in these accessors ties it to TraMaruNoInt, which
            ' TraIndexSet reads.
            _MaruNoInstance = Value
        End Set
    End Property

    '項目番号
    Public Shared Property TraItemNoInstance() As Integer
        Get
            Return _ItemNoInstance
        End Get
        Set(ByVal Value As Integer)
            ' Stored unchanged, with no side effect when it is set.
            _ItemNoInstance = Value
        End Set
    End Property

    'ガイドチェックswプロパティ 
    Public Shared Property TraGuidChkSWInstance() As Boolean
        Get
            Return _GuidChkSW
        End Get
        Set(ByVal Value As Boolean)
            ' Setting this flag triggers nothing right away; it only holds the value for whoever
            ' reads it.
            _GuidChkSW = Value
        End Set
    End Property

    'ガイド画面スタートsw
    ''' <summary>
    ''' Read when the guide popup closes to decide whether the next exercise starts.
    ''' </summary>
    Public Shared Property TraGuidStartSWInstance() As Boolean
        Get
            Return _GuidStartSW
        End Get
        Set(ByVal Value As Boolean)
            ' Setting this has no immediate effect. It only matters when the popup closes while
            ' TraMode is "92", "A2" or "B2", and if it is False then only the player is hidden and
            ' the control repainted.
            _GuidStartSW = Value
        End Set
    End Property

    'ガイド画面表示順swプロパティ 
    Public Shared Property TraGuidDspSWInstance() As Boolean
        Get
            Return _GuidDspSW
        End Get
        Set(ByVal Value As Boolean)
            ' Stored unchanged, with no validation or notification.
            _GuidDspSW = Value
        End Set
    End Property

    '学習モード
    ''' <summary>
    ''' Shared, so one pending value serves every instance of this control. It is read and cleared
    ''' by Timer2_Tick.
    ''' </summary>
    Public Shared Property TraModeInstance() As String
        Get
            Return _TraModeInstance
        End Get
        Set(ByVal Value As String)
            ' No validation is done. PopupEvenCB writes an empty string here after it starts the
            ' next stage.
            _TraModeInstance = Value
        End Set
    End Property

#End Region

    Private Sub cntTraning_RightToLeftChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.RightToLeftChanged

    End Sub

End Class

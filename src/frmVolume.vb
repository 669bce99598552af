''' <summary>
''' A volume popup that draws a vertical slider from bitmap resources and keeps the 0–100 master
''' volume in gMasterVolume. On load and each time it is shown, it reads the mixer level through
''' gPzMixer, converts it to a percentage and places the knob. A drag starts on MouseDown over the
''' knob. Each MouseMove then recomputes the percentage and pushes it to the mixer and the current
''' media player, and MouseUp saves the mixer level into the current user's record. Leaving the form
''' hides it and records whether the calling control had focus.
''' </summary>
Public Class frmVolume
    Inherits System.Windows.Forms.Form

    Private Const cBarX As Integer = 8                  '音量バーの表示開始位置
    Private Const cBarY As Integer = 5                  '〃
    Private Const cTsumamiX As Integer = 4              '音量バーつまみの表示開始位置
    ''' <summary>
    ''' Knob Y runs from 1 at the top (100%) to 78 at the bottom (0%).
    ''' </summary>
    Private Const cTsumamiMinY As Integer = 1           '音量バーつまみのY座標（=音量100%）
    Private Const cTsumamiMaxY As Integer = 78          '〃    （=音量0%）
    Private Const cVolumeMin As Integer = 0             '音量の最小値、最大値
    Private Const cVolumeMax As Integer = 65535         '〃

    Public callControlName As String                    '呼出コントロール名
    Public bCallControl As Boolean = False              'フォーム終了直前に呼出コントロールにフォーカスがあったかどうか

    Private tsumamiY As Integer                         '音量バーつまみのY座標
    ''' <summary>
    ''' Set to 1 while the knob is being dragged, and back to 0 on MouseUp.
    ''' </summary>
    Private stTsumami As Integer                        '音量バーつまみ移動（MouseMove～MouseUp）

    'システムの音量を取得してゲームの音量を設定する
    Public Shared Sub SetMixerVol()
        Dim nowVol As Integer
        ' nowVol is still 0 here, so dwVolume starts at 0 before the mixer read.
        Dim dwVolume As Long = nowVol
        gPzMixer.GetVolume(dwVolume)
        nowVol = dwVolume
        ' Converts the mixer range to a percentage: 65535 gives 100, 0 gives 0, and 32767 gives
        ' just under 50.
        gMasterVolume = (nowVol - cVolumeMin) * 100 / cVolumeMax
    End Sub

    'Windows 7の場合のMediaPlayerのボリュームを取得する
    Public Shared Function GetMediaPlayerVolume(ByVal baseVolume As Integer) As Integer
        Dim osv As OperatingSystem = Environment.OSVersion
        ' Minor is never negative, so the test depends only on Major being 6 or more. Otherwise
        ' the base volume is returned unscaled.
        If osv.Version.Major >= 6 AndAlso osv.Version.Minor >= 0 Then        'Windows 7
            ' Scales the base volume by the master percentage: master 50 and base 80 give 40.
            GetMediaPlayerVolume = gMasterVolume * baseVolume / 100
        Else
            '何もしない
            Return baseVolume
        End If
    End Function

    'WindowsXPの場合のMediaPlayerのボリュームを設定する
    Public Shared Sub SetMediaPlayerVolume(ByVal baseVolume As Integer)
        '音量を設定する
        SetMixerVol()
        '音量を設定する
        gCurWMP.settings.volume = GetMediaPlayerVolume(baseVolume)
    End Sub

    '音量バーつまみのY座標を取得する
    Private Function GetTsumamiY(ByVal volume As Integer) As Integer
        ' Maps a percentage to a knob Y: 100 gives 1, 0 gives 78, and 50 gives 39.5, which becomes
        ' 40 when converted to Integer.
        GetTsumamiY = cTsumamiMinY + (cTsumamiMaxY - cTsumamiMinY) * (100 - volume) / 100
    End Function

    '画面の表示切替
    Public Sub SetVisible(ByVal bVisible As Boolean)
        Me.Visible = bVisible
        ' The mixer is re-read only when showing the form, so the knob reflects changes made while
        ' it was hidden.
        If bVisible Then
            '音量を再取得して設定する
            SetMixerVol()
            'タスクバーのY座標も設定する
            tsumamiY = GetTsumamiY(gMasterVolume)
        End If
    End Sub

    Private Sub frmVolume_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '初期設定
        '-------------------------------------------------
        'ダブルバッファリング有効
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)
        '音量を設定する
        SetMixerVol()
        'タスクバーのY座標も設定する
        tsumamiY = GetTsumamiY(gMasterVolume)
    End Sub

    'フォーム描画
    Private Sub frmVolume_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        '音量バーを描画
        e.Graphics.DrawImage(My.Resources.volume_bar_min, New System.Drawing.RectangleF(cBarX, cBarY, My.Resources.volume_bar_min.Width, My.Resources.volume_bar_min.Height))
        ' The filled bar starts at the knob's centre and shrinks in height as tsumamiY grows, so
        ' less of it shows at lower volume.
        e.Graphics.DrawImage(My.Resources.volume_bar_max, New System.Drawing.RectangleF(cBarX, tsumamiY + My.Resources.volume_tsumami.Height / 2, My.Resources.volume_bar_max.Width, My.Resources.volume_bar_max.Height - tsumamiY))
        '音量バーつまみ描画
        e.Graphics.DrawImage(My.Resources.volume_tsumami, New System.Drawing.RectangleF(cTsumamiX, tsumamiY, My.Resources.volume_tsumami.Width, My.Resources.volume_tsumami.Height))
    End Sub

    Private Sub frmVolume_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Leave
        ' Assumes the parent is a UserControl and compares its active control's name with
        ' callControlName.
        If CType(Parent, UserControl).ActiveControl.Name = callControlName Then     '呼び出しボタンにフォーカスがあったか保持する
            bCallControl = True
        Else
            bCallControl = False
        End If
        Me.Visible = False
    End Sub

    Private Sub frmVolume_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        ' Inclusive hit test against the knob's current rectangle, so a press beside the knob does
        ' not start a drag.
        If e.X >= cTsumamiX AndAlso e.X <= cTsumamiX + My.Resources.volume_tsumami.Width AndAlso e.Y >= tsumamiY AndAlso e.Y <= tsumamiY + My.Resources.volume_tsumami.Height Then
            stTsumami = 1
        End If
    End Sub

    '音量を設定する
    Private Sub frmVolume_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        Dim dwVolume As Long
        Dim userParam As userDB.structUser
        If stTsumami = 1 Then
            stTsumami = 0
            ' Saves only when the mixer read succeeds and a user is selected (GetUserNo is 0 or
            ' more). The raw 0–65535 value goes into se.
            If gPzMixer.GetVolume(dwVolume) Then
                If gUserDB.GetUserNo >= 0 Then
                    userParam = gUserDB.GetUser()
                    userParam.se = dwVolume
                    gUserDB.SetUser(userParam)
                End If
            End If
        End If
    End Sub

    'MediaPlayerのボリュームを設定する
    Private Sub frmVolume_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        Dim now_tsumamiY As Integer                         '音量バーつまみのY座標（現在）
        If stTsumami = 1 Then
            'マスターハンドラーにたいしてボリュームを設定
            '------------------------------------------------------
            Dim tsumamiH As Integer = My.Resources.volume_tsumami.Height / 2        '音量バーつまみの高さの半分（設定する縦座標をつまみの中央にする）
            ' Thresholds are shifted by half the knob height so the pointer tracks the knob's
            ' centre. With a 10-pixel knob, e.Y 45 gives 100 − 39·100/77, about 49.
            If e.Y <= cTsumamiMinY + tsumamiH Then
                '音量 最大
                gMasterVolume = 100
            ElseIf e.Y >= cTsumamiMaxY + tsumamiH Then
                '音量最小
                gMasterVolume = 0
            Else
                gMasterVolume = 100 - ((e.Y - (cTsumamiMinY + tsumamiH)) * 100 / (cTsumamiMaxY - cTsumamiMinY))
            End If
            now_tsumamiY = GetTsumamiY(gMasterVolume)
            '前回表示位置から移動していたら
            '------------------------------------------------------
            If now_tsumamiY <> tsumamiY Then
                'MediaPlayerが初期生成されていれば
                '-------------------------
                If Not gCurWMP Is Nothing Then
                    ' The media player gets its maximum volume scaled by the new master
                    ' percentage.
                    gCurWMP.settings.volume = GetMediaPlayerVolume(gCurWMPMaxVolume)
                End If
                'マスターハンドラーにたいしてボリュームを設定
                '------------------------------------------------------
                gPzMixer.SetVolume(cVolumeMax * gMasterVolume / 100 + 0)
                'タスクバーのY座標を設定
                '-------------------------
                tsumamiY = now_tsumamiY
                '画面の再描画
                '-------------------------
                Me.Invalidate()                     'Me.Refresh()だと補正がかかり変になる
            End If
        End If
    End Sub
End Class

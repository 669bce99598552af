' Plays a countdown followed by a celebration sequence on a form, paced by a tick counter. Load
' sets up double-buffered user painting, loads and positions every bitmap through ModeSetF5, stops
' one sound buffer and starts Timer1. Each tick advances TimeCnt, swaps the countdown or
' background bitmap or toggles HanabiSW flags, disposes any bitmap it replaced, and invalidates
' the form. Paint composites the background, the countdown while cuntDownSW is False, and each
' flagged image into an off-screen bitmap, then copies that to the screen. At tick 25 the timer
' stops and the program moves on to the contents screen with Graduation content.
Option Strict On
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class scrCongratulations
    Private BakpicBmp As Bitmap
    Private CuntDownBmp As Bitmap
    ''' <summary>
    ''' Sized from the first countdown bitmap only, so every later countdown bitmap is drawn into
    ''' this same centered rectangle.
    ''' </summary>
    Private CuntDownRect As Rectangle
    ''' <summary>
    ''' While False the countdown is drawn; tick 10 sets it True, which hides the countdown for the
    ''' rest of the sequence.
    ''' </summary>
    Private cuntDownSW As Boolean
    ''' <summary>
    ''' For each index k, HanabiSW(2k) shows Hanabi_o_Bmp(k) and HanabiSW(2k+1) shows HanabiBmp(k).
    ''' </summary>
    Private HanabiBmp(2) As Bitmap
    Private HanabiRect(2) As Rectangle
    Private Hanabi_o_Bmp(2) As Bitmap
    Private Hanabi_o_rect(2) As Rectangle
    Private HanabiSW(5) As Boolean
    ''' <summary>
    ''' Incremented before the Select Case, so the first case reached is 1; ticks without a case
    ''' (11, 14, 17, 21 to 24) only repaint.
    ''' </summary>
    Private TimeCnt As Integer

    Private SEWavFolderStr As String = ".\kiTR\8SE\"
    Private BGMWavFolderStr As String = ".\kiTR\7BGM\"


    Private Sub scrCongratulations_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        imagDspF5(e)
    End Sub

    ''' <summary>
    ''' Draw order sets the layering: background first, then the countdown, then the flagged images
    ''' in index order, so each HanabiBmp lands on top of its matching _o image.
    ''' </summary>
    Private Sub imagDspF5(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim ig As Graphics = e.Graphics

        Dim BufBmp As Bitmap = New Bitmap(Me.Width, Me.Height)
        Dim bg As Graphics = Graphics.FromImage(BufBmp)

        'Backup
        bg.DrawImage(Me.BakpicBmp, 0, 0, Me.Width, Me.Height)
        'カウントダウン
        If Me.cuntDownSW = False Then
            bg.DrawImage(Me.CuntDownBmp, Me.CuntDownRect)
        End If

        '花火
        If Me.HanabiSW(0) = True Then
            bg.DrawImage(Me.Hanabi_o_Bmp(0), Me.Hanabi_o_rect(0))
        End If
        If Me.HanabiSW(1) = True Then
            bg.DrawImage(Me.HanabiBmp(0), Me.HanabiRect(0))
        End If
        If Me.HanabiSW(2) = True Then
            bg.DrawImage(Me.Hanabi_o_Bmp(1), Me.Hanabi_o_rect(1))
        End If
        If Me.HanabiSW(3) = True Then
            bg.DrawImage(Me.HanabiBmp(1), Me.HanabiRect(1))
        End If
        If Me.HanabiSW(4) = True Then
            bg.DrawImage(Me.Hanabi_o_Bmp(2), Me.Hanabi_o_rect(2))
        End If
        If Me.HanabiSW(5) = True Then
            bg.DrawImage(Me.HanabiBmp(2), Me.HanabiRect(2))
        End If

        ' This overload copies only the ClientRectangle-sized top-left part of the buffer to the
        ' origin, at pixel scale.
        ig.DrawImage(BufBmp, 0, 0, Me.ClientRectangle, GraphicsUnit.Pixel)

        ' A fresh buffer is created and released on every paint.
        BufBmp.Dispose()
        bg.Dispose()
    End Sub

    ''' <summary>
    ''' Has to run before the first paint, because imagDspF5 draws BakpicBmp and CuntDownBmp without
    ''' checking them.
    ''' </summary>
    Private Sub ModeSetF5()
        Me.BakpicBmp = My.Resources.F_5_bak
        Me.CuntDownBmp = My.Resources.F_5_ContDown10
        Me.HanabiBmp(0) = My.Resources.F_5_GreenHana : Me.Hanabi_o_Bmp(0) = My.Resources.F_5_Green_o
        Me.HanabiBmp(1) = My.Resources.F_5_Pinkhana : Me.Hanabi_o_Bmp(1) = My.Resources.F_5_pink_o
        Me.HanabiBmp(2) = My.Resources.F_5_YelloHana : Me.Hanabi_o_Bmp(2) = My.Resources.F_5_yello_o

        'カウントダウン
        Me.CuntDownRect.Width = Me.CuntDownBmp.Width
        Me.CuntDownRect.Height = Me.CuntDownBmp.Height
        ' The / operator yields Double and CType rounds half to even; for example, Width 801 and a
        ' bitmap width of 200 give 400.5 - 100 = 300.5, which becomes 300.
        Me.CuntDownRect.X = CType(CType((Me.Width / 2) - Me.CuntDownRect.Width / 2, Integer) _
                                  , Integer)
        Me.CuntDownRect.Y = CType(CType((Me.Height / 2) - Me.CuntDownRect.Height / 2, Integer) _
                                  , Integer)

        '花火
        'はなび0
        With Me.HanabiRect(0)
            ' These positions are fixed pixel offsets and do not depend on the form's size.
            .X = 0
            .Y = 32
            .Width = Me.HanabiBmp(0).Width
            .Height = Me.HanabiBmp(0).Height
        End With
        'はなび0
        With Me.Hanabi_o_rect(0)
            .X = 96
            .Y = 240
            .Width = Me.Hanabi_o_Bmp(0).Width
            .Height = Me.Hanabi_o_Bmp(0).Height
        End With
        With Me.HanabiRect(1)
            .X = 512
            .Y = 256
            .Width = Me.HanabiBmp(1).Width
            .Height = Me.HanabiBmp(1).Height
        End With
        With Me.Hanabi_o_rect(1)
            .X = 608
            .Y = 464
            .Width = Me.Hanabi_o_Bmp(1).Width
            .Height = Me.Hanabi_o_Bmp(1).Height
        End With
        With Me.HanabiRect(2)
            .X = 608
            .Y = 64
            .Width = Me.HanabiBmp(2).Width
            .Height = Me.HanabiBmp(2).Height
        End With
        With Me.Hanabi_o_rect(2)
            .X = 688
            .Y = 224
            .Width = Me.Hanabi_o_Bmp(2).Width
            .Height = Me.Hanabi_o_Bmp(2).Height
        End With

        Me.Invalidate()
    End Sub

    Private Sub scrCongratulations_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click

    End Sub


    Private Sub scrCongratulations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.UserPaint, True)
        ' Bitmaps are loaded before the timer is enabled, so the first tick finds them in place.
        Call Me.ModeSetF5()

        StopSound(SoundBuffer.Bgm1)
        Timer1.Enabled = True
        ' Tick events arrive through the message loop, so this reset takes effect before any tick
        ' is handled.
        Me.TimeCnt = 0
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        TimeCnt += 1
        ' The current bitmaps are kept so that any bitmap replaced in the Select Case can be
        ' disposed afterwards.
        Dim oldCuntDownBmp As Bitmap = Me.CuntDownBmp
        Dim oldBakpicBmp As Bitmap = Me.BakpicBmp

        Select Case TimeCnt
            Case 0
            Case 1
                PlaySound(SEWavFolderStr & "16-9sec.wav", SoundBuffer.Se1, False, -1)
                Me.CuntDownBmp = My.Resources.F_5_ContDown9

            Case 2
                Me.CuntDownBmp = My.Resources.F_5_ContDown8

            Case 3
                Me.CuntDownBmp = My.Resources.F_5_ContDown7

            Case 4
                Me.CuntDownBmp = My.Resources.F_5_ContDown6

            Case 5
                Me.CuntDownBmp = My.Resources.F_5_ContDown5

            Case 6
                Me.CuntDownBmp = My.Resources.F_5_ContDown4

            Case 7
                Me.CuntDownBmp = My.Resources.F_5_ContDown3

            Case 8
                Me.CuntDownBmp = My.Resources.F_5_ContDown2

            Case 9
                Me.CuntDownBmp = My.Resources.F_5_ContDown1

            Case 10
                ' Stops the sound effect started at tick 1.
                StopSound(SoundBuffer.Se1)
                Me.BakpicBmp = My.Resources.F_5_congrat_A
                PlaySound(Me.BGMWavFolderStr & "19congratulations.wav", SoundBuffer.Bgm1, True, -1)
                Me.cuntDownSW = True

            Case 12
                Me.HanabiSW(0) = True
            Case 13
                Me.HanabiSW(1) = True

            Case 15
                Me.HanabiSW(2) = True
            Case 16
                Me.HanabiSW(3) = True

            Case 18
                Me.HanabiSW(4) = True
            Case 19
                Me.HanabiSW(5) = True
                ' Tick 19 hides Hanabi_o_Bmp(1) while the other shown images stay visible until
                ' tick 20.
                Me.HanabiSW(2) = False

            Case 20
                Me.HanabiSW(0) = False
                Me.HanabiSW(1) = False
                Me.HanabiSW(3) = False
                Me.HanabiSW(4) = False
                Me.HanabiSW(5) = False

                ' After tick 20, only this background is drawn until tick 25.
                Me.BakpicBmp = My.Resources.F_5_congrat_B

            Case 25
                ' The timer is disabled before the screen switch so that no further tick runs.
                Me.Timer1.Enabled = False
                SetContents(scrContentsBase.ContentsType.Graduation, "")
                ChangeScreen(ScreenType.ContentsBase, "")
        End Select
        ' The comparison is by reference, so a bitmap is disposed only when it was actually
        ' replaced; for example, tick 1 disposes the ContDown10 bitmap.
        If oldCuntDownBmp IsNot Nothing AndAlso oldCuntDownBmp IsNot Me.CuntDownBmp Then oldCuntDownBmp.Dispose()
        If oldBakpicBmp IsNot Nothing AndAlso oldBakpicBmp IsNot Me.BakpicBmp Then oldBakpicBmp.Dispose()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Releases the bitmaps held at disposal time; bitmaps replaced earlier were already disposed
    ''' in Timer1_Tick.
    ''' </summary>
    Private Sub scrCongratulations_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If Me.BakpicBmp IsNot Nothing Then Me.BakpicBmp.Dispose()
        If Me.CuntDownBmp IsNot Nothing Then Me.CuntDownBmp.Dispose()
        For i As Integer = 0 To 2
            If Me.HanabiBmp(i) IsNot Nothing Then Me.HanabiBmp(i).Dispose()
            If Me.Hanabi_o_Bmp(i) IsNot Nothing Then Me.Hanabi_o_Bmp(i).Dispose()
        Next
    End Sub

End Class

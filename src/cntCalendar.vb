' Draws a month-view calendar of training days, along with the training start date and either the
' days left or the end date. Load turns on double-buffered user painting and caches the status
' from GetStatus, which decides whether the target-date button is shown. Load also starts the
' background music. Paint draws the menu header, then PaintDate with the cached status, then a
' Sunday-first grid for curDate's month, marking today and each day found in the calendar log. The
' month buttons move curDate and repaint only the grid area. The target-date button opens the user
' popup, and closing that popup re-runs GetStatus.
Imports System.Windows.Forms.Form
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports WMPLib
Imports System.Array

Public Class cntCalendar
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Set by GetStatus: Graduation when a graduation date is recorded, Over when the training end
    ''' date is in the past, Normal otherwise.
    ''' </summary>
    Public Enum eStatus
        Normal
        Over
        Graduation
    End Enum

    ''' <summary>
    ''' Pixel positions on the control for the items drawn by PaintDate.
    ''' </summary>
    Public Const cStTraX = 590
    Public Const cStTraY = 84

    Public Const cEndDayX = 604
    Public Const cEndDayY = 104

    ''' <summary>
    ''' The target-day and target-date labels share one position because PaintDate draws only one of
    ''' them, depending on status.
    ''' </summary>
    Public Const cTargetDayX = 512
    Public Const cTargetDayY = 109

    Public Const cTargetDateX = 512
    Public Const cTargetDateY = 109

    Public Const cEdTraX = 590
    Public Const cEdTraY = 109

    Public Const cGraduationX = 331
    Public Const cGraduationY = 86

    '日にちの位置
    Const ctYearX = 332
    Const ctYearY = 158
    Const ctMonthX = 412
    Const ctMonthY = 158
    ''' <summary>
    ''' Top-left corner of the day grid. A cell sits at column DayOfWeek times cMasuW and row l
    ''' times cMasuH, so a Wednesday (3) in row 2 is at 209+165, 209+82 = 374, 291.
    ''' </summary>
    Const cMasuX = 209
    Const cMasuY = 209
    '枡の中の文字(日にち)オフセット
    Const cMasuNumX = 211
    Const cMasuNumY = 212

    Const cMasuTrainingX = 225
    Const cMasuTrainingY = 227

    Const cMasuW = 55
    Const cMasuH = 41

    ''' <summary>
    ''' Number of grid rows covered by the repaint rectangle in the month buttons; six rows fit any
    ''' month laid out Sunday-first.
    ''' </summary>
    Const cMasuLine = 6

    ''' <summary>
    ''' Only the year and month are used, because Paint rewinds to the 1st. AddMonths clamps the
    ''' day, so Jan 31 becomes Feb 28 or 29 and stays in the intended month.
    ''' </summary>
    Dim curDate As Date = Date.Today        ' 現在表示している日
    ''' <summary>
    ''' Cached result of GetStatus, refreshed in Load and when the user popup closes; Paint reads
    ''' this value rather than calling GetStatus again.
    ''' </summary>
    Private status As eStatus

    ''' <summary>
    ''' Graduation is tested first, so a graduated user whose end date has passed still gets
    ''' Graduation. tmpGraduation keeps the default Date, so any assigned graduation date counts.
    ''' Over needs endTra strictly before today, so on the end date itself the status is Normal.
    ''' </summary>
    Public Shared Function GetStatus() As eStatus
        Dim tmpGraduation As Date
        Dim sUser As userDB.structUser = gUserDB.GetUser()
        Dim sLearn As userDB.structLearn = gUserDB.GetLearn()

        If sLearn.graduation <> tmpGraduation Then
            Return eStatus.Graduation
        End If

        If sUser.endTra < Date.Today Then
            Return eStatus.Over
        End If
        Return eStatus.Normal
    End Function

    ''' <summary>
    ''' Shared drawing of the status area. The start date is always drawn right-aligned. Normal
    ''' shows the remaining-day count with its label; the other states show the end date and its
    ''' label, and Graduation adds the graduation image.
    ''' </summary>
    Public Shared Sub PaintDate(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal st As eStatus, ByVal sUser As userDB.structUser)
        Dim familyName As String = "ＭＳ Ｐゴシック"		     'フォントの名前を指定する
        Dim em As Integer = 10								 'フォントサイズを指定する
        Dim fontKaisu As New System.Drawing.Font(familyName, PointToPixel(em), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fontNum As New System.Drawing.Font(familyName, PointToPixel(16), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim strBrush As New System.Drawing.SolidBrush(Color.Black)
        Dim strFormat As New System.Drawing.StringFormat
        strFormat.Alignment = StringAlignment.Far

        Dim itemRect As RectangleF

        itemRect = New RectangleF(cStTraX, cStTraY, 94, 12)
        e.Graphics.DrawString(sUser.startTra.ToString("yyyy年M月d日"), fontKaisu, strBrush, itemRect, strFormat)

        If st = eStatus.Normal Then
            ' Whole days from today to the end date; for example today the 10th and an end on the
            ' 25th gives 15, and the end day itself gives 0.
            Dim target As Integer = CInt(DateDiff(DateInterval.Day, Date.Today, sUser.endTra))
            itemRect = New RectangleF(cEndDayX, cEndDayY, 62, 20)
            e.Graphics.DrawString(target, fontNum, strBrush, itemRect, strFormat)
            e.Graphics.DrawImage(My.Resources.calendar_textTargetDay, New RectangleF(cTargetDayX, cTargetDayY, My.Resources.calendar_textTargetDay.Width, My.Resources.calendar_textTargetDay.Height))
        Else
            itemRect = New RectangleF(cEdTraX, cEdTraY, 94, 12)
            e.Graphics.DrawString(sUser.endTra.ToString("yyyy年M月d日"), fontKaisu, strBrush, itemRect, strFormat)

            e.Graphics.DrawImage(My.Resources.calendar_textTargetDate, New RectangleF(cTargetDateX, cTargetDateY, My.Resources.calendar_textTargetDate.Width, My.Resources.calendar_textTargetDate.Height))

            If st = eStatus.Graduation Then
                e.Graphics.DrawImage(My.Resources.calendar_textGraduation, New RectangleF(cGraduationX, cGraduationY, My.Resources.calendar_textGraduation.Width, My.Resources.calendar_textGraduation.Height))
            End If
        End If

        fontKaisu.Dispose()
        fontNum.Dispose()
        strBrush.Dispose()
        strFormat.Dispose()
    End Sub

    Public WithEvents popupEventInstance As New cmnPopupEvent
    ''' <summary>
    ''' Acts only on a Close callback whose param is 0, then re-evaluates status so the target-date
    ''' button shows only while status is Over.
    ''' </summary>
    Private Sub PopupEvenCB(ByVal sender As Object, _
                    ByVal e As cmnPopupEvenArgs) Handles popupEventInstance.Callback

        If e.status <> cmnPopupEvenArgs.StatusType.Close Then
            Exit Sub
        End If

        If e.param <> 0 Then
            Exit Sub
        End If

        status = GetStatus()

        If status = eStatus.Over Then
            btnTargetDate.Visible = True
        Else
            btnTargetDate.Visible = False
        End If
    End Sub

    Private Sub cntCalendar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Double-buffered user painting lets the full repaint below happen without flicker.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.UserPaint Or _
            ControlStyles.OptimizedDoubleBuffer, True)

        status = GetStatus()

        If status = eStatus.Over Then
            btnTargetDate.Visible = True
        Else
            btnTargetDate.Visible = False
        End If

        ' Starts the calendar music on the Bgm1 buffer with the loop flag set to True.
        PlaySound("./kiTR/7BGM/14calender.wav", SoundBuffer.Bgm1, True, -1)
    End Sub

    Private Sub cntCalendar_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim familyName As String = "ＭＳ Ｐゴシック"		     'フォントの名前を指定する
        Dim em As Integer = 9								 'フォントサイズを指定する
        Dim fontYoubi As New System.Drawing.Font(familyName, PointToPixel(em), FontStyle.Bold, GraphicsUnit.Pixel)
        em = 10
        Dim fontTitle As New System.Drawing.Font(familyName, PointToPixel(em), FontStyle.Regular, GraphicsUnit.Pixel)
        em = 12
        Dim fontDay As New System.Drawing.Font(familyName, PointToPixel(em), FontStyle.Regular, GraphicsUnit.Pixel)
        Dim fontTargetDay As New System.Drawing.Font(familyName, PointToPixel(em), FontStyle.Bold, GraphicsUnit.Pixel)
        em = 16
        Dim fontNum As New System.Drawing.Font(familyName, PointToPixel(em), FontStyle.Bold, GraphicsUnit.Pixel)
        Dim strBrush As New System.Drawing.SolidBrush(Color.Black)
        Dim strFormat As New System.Drawing.StringFormat

        ' Read on every paint, so edits to the user data show on the next repaint.
        Dim sUser As userDB.structUser = gUserDB.GetUser()
        Dim sLearn As userDB.structLearn = gUserDB.GetLearn()

        Dim itemRect As RectangleF

        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        scrContentsBase.PaintMenu(e, "メニュー > カレンダー")

        PaintDate(e, status, sUser)

        strFormat.Alignment = StringAlignment.Far

        itemRect = New RectangleF(ctYearX, ctYearY, 62, 20)
        e.Graphics.DrawString(curDate.Year, fontNum, strBrush, itemRect, strFormat)
        itemRect = New RectangleF(ctMonthX, ctMonthY, 34, 20)
        e.Graphics.DrawString(curDate.Month, fontNum, strBrush, itemRect, strFormat)

        '0)日にちを前に戻して行き、その月の1日にする
        Dim sDate As Date = curDate.AddDays(-(curDate.Day - 1))
        Dim eDate As Date                       ' その月の最後の日にち
        Dim l As Integer = 0                    ' 縦軸サイズ
        Dim eLogs As ArrayList
        ' Last day of the month: for example March 1 plus one month is April 1, minus one day is
        ' March 31.
        eDate = sDate.AddMonths(1).AddDays(-1)
        ' The loop below walks this list with a single index that advances only on a match.
        ' Entries therefore have to be in ascending studyDate order, one per day, for every day to
        ' be marked.
        eLogs = gUserDB.ReadCalendar(sDate, eDate)

        Dim logIdx As Integer = 0               ' eLogs 用カウンタ

        ' すべての日にちで
        strFormat.Alignment = StringAlignment.Far
        ' Runs until sDate rolls into the next month; the first iteration starts on the 1st.
        While sDate.Month = curDate.Month

            ' 今日の日付に印を付ける
            If sDate = Date.Today Then
                e.Graphics.DrawImage(My.Resources.calendar_today, _
                                     New RectangleF(cMasuX + CInt(sDate.DayOfWeek) * cMasuW, _
                                                    cMasuY + l * cMasuH, _
                                                    My.Resources.calendar_today.Width, _
                                                    My.Resources.calendar_today.Height))
            End If

            Dim pX As Single
            Dim pY As Single

            ' 日にちを描画
            pX = cMasuNumX + CInt(sDate.DayOfWeek) * cMasuW
            pY = cMasuNumY + l * cMasuH
            ' The number box is cMasuW - 31.5 = 23.5 pixels wide and right-aligned, so numbers end
            ' at the same x in each cell.
            itemRect = New RectangleF(pX, pY, cMasuW - 31.5, cMasuH - 1)
            e.Graphics.DrawString(sDate.Day, fontDay, strBrush, itemRect, strFormat)

            '1枡ずつぐりぐり回る
            If (logIdx < eLogs.Count AndAlso sDate = eLogs(logIdx).studyDate) Then
                '   2.1)今日が錬成された日ならデータ出す
                e.Graphics.DrawImage(My.Resources.calendar_training, _
                                     New RectangleF(cMasuTrainingX + CInt(sDate.DayOfWeek) * cMasuW, _
                                                    cMasuTrainingY + l * cMasuH, _
                                                    My.Resources.calendar_training.Width, _
                                                    My.Resources.calendar_training.Height))
                ' Moves to the next log entry only after it has been drawn, keeping the index in
                ' step with the day loop.
                logIdx += 1
            End If

            '   3.1)一日おもりを進める
            sDate = sDate.AddDays(1)

            ' A new row starts whenever the next day is a Sunday. For a month that begins on a
            ' Saturday, the 1st is in row 0 and the 2nd starts row 1.
            If (sDate.DayOfWeek = DayOfWeek.Sunday) Then
                l += 1
            End If
        End While

        fontYoubi.Dispose()
        fontTitle.Dispose()
        fontDay.Dispose()
        fontTargetDay.Dispose()
        fontNum.Dispose()
        strBrush.Dispose()
        strFormat.Dispose()
    End Sub

    Private Sub btnPrevMonth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevMonth.Click
        curDate = curDate.AddMonths(-1)
        ' Repaints seven columns, from the button's top down to the bottom of the sixth row
        ' (height 209 + 246 minus the button's Y), which covers the year, month and grid.
        Me.Invalidate(New Rectangle(cMasuX, btnPrevMonth.Location.Y, cMasuW * 7, cMasuY + cMasuH * cMasuLine - btnPrevMonth.Location.Y))
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnNextMonth_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNextMonth.Click
        curDate = curDate.AddMonths(1)
        ' Uses btnPrevMonth's Y, so both month buttons invalidate the same area.
        Me.Invalidate(New Rectangle(cMasuX, btnPrevMonth.Location.Y, cMasuW * 7, cMasuY + cMasuH * cMasuLine - btnPrevMonth.Location.Y))
        PlaySound(".\kiTR\8SE\1click1.wav", SoundBuffer.Se1, False, -1)
    End Sub

    Private Sub btnTargetDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTargetDate.Click
        PopupScreen(PopupType.User, "")
        ' Registers this control's event object so that the popup's close is delivered to
        ' PopupEvenCB.
        hPopupEvent = popupEventInstance
    End Sub

End Class

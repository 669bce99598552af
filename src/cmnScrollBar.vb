''' <summary>
''' A vertical scroll bar drawn by hand; the host form forwards its Paint and mouse events, and the
''' mouse handlers return True to ask for a repaint. The position nPos runs from 0 to nMaxPos and is
''' kept in step with the thumb rectangle rcTsumami. The thumb's Y snaps to a 3-pixel grid inside
''' the track between the two 15-pixel buttons. SetBarPos places the bar and puts the thumb at the
''' top, SetMaxPos sizes the thumb, and GetTsumamiPos reads the position.
''' </summary>
Public Class cmnScrollBar
    Private Const cBarW As Integer = 16
    Private Const cBarH As Integer = 271
    Private Const cBtnUpH As Integer = 15
    Private Const cBtnDownH As Integer = 15

    Private Const cBarBaseY As Integer = cBtnUpH
    ''' <summary>
    ''' The track between the buttons is 271 - (15 + 15) = 241 pixels; the thumb can travel this
    ''' minus its own height.
    ''' </summary>
    Private Const cBarBaseH As Integer = cBarH - (cBtnUpH + cBtnDownH)

    Private Const cTsumamiMinH As Integer = 32
    ''' <summary>
    ''' Thumb Y values snap to multiples of 3 from the track top. Unless the thumb is at its minimum
    ''' height, SetMaxPos makes it 3 pixels shorter per position, so each step moves it exactly 3
    ''' pixels.
    ''' </summary>
    Private Const cPixelPerDivision As Integer = 3

    Private Const cBtnUpY As Integer = 0
    Private Const cBtnDownY As Integer = cBtnUpH + cBarBaseH

    'member
    Private nMaxPos As Integer
    Private nPos As Integer
    Private rcBar As Rectangle
    Private rcTsumami As Rectangle

    Private status As eStatus
    Private posOver As eMouseOver
    ''' <summary>
    ''' Offset from the thumb's top to the point where it was grabbed, so that point stays under the
    ''' pointer while dragging.
    ''' </summary>
    Private hold As Integer

    Public Sub SetBarPos(ByVal x As Integer, ByVal y As Integer)
        rcBar.X = x
        rcBar.Y = y
        rcBar.Width = cBarW
        rcBar.Height = cBarH
        rcTsumami.X = x
        rcTsumami.Width = My.Resources.ScloolBar.Width

        ' Puts the thumb at the track top; when the thumb is shorter than the track, this also
        ' resets nPos to 0.
        SetTsumamiPosY(y + cBtnUpY + cBtnUpH)
    End Sub

    Public Sub SetMaxPos(ByVal maxPos As Integer)
        nMaxPos = maxPos

        ' Below 209 positions (241 - 32), the thumb is 241 - 3 × maxPos tall, with 32 as the
        ' floor. For example, maxPos 10 gives 211, leaving 30 pixels of travel; maxPos 70 would
        ' give 31 and is raised to 32.
        If nMaxPos < (cBarBaseH - cTsumamiMinH) Then
            rcTsumami.Height = cBarBaseH - (maxPos * cPixelPerDivision)
            If rcTsumami.Height < cTsumamiMinH Then rcTsumami.Height = cTsumamiMinH
        Else
            rcTsumami.Height = cTsumamiMinH
        End If

        If nPos > nMaxPos Then
            SetTsumamiPos(nMaxPos)
        End If
    End Sub

    Public Sub SetTsumamiPos(ByVal pos As Integer)
        If pos < 0 Then pos = 0
        If pos > nMaxPos Then pos = nMaxPos

        nPos = pos
        rcTsumami.Y = GetTsumamiPosY(nPos)
    End Sub

    Public Function GetTsumamiPos() As Integer
        Return nPos
    End Function

    ''' <summary>
    ''' Snaps a pixel Y down to the 3-pixel grid measured from the track top. Otherwise it clamps Y
    ''' to limit, the lowest Y at which the whole thumb still fits above the down button.
    ''' </summary>
    Private Function GetTsumamiPos(ByVal y As Integer) As Integer
        Dim limit As Integer = rcBar.Y + cBtnDownY - rcTsumami.Height

        If y < limit Then
            y = y - ((y - (rcBar.Y + cBtnUpH)) Mod cPixelPerDivision)
        Else
            y = limit
        End If

        GetTsumamiPos = y
    End Function

    Private Function GetTsumamiPosY(ByVal pos As Integer) As Integer
        GetTsumamiPosY = 0

        If nMaxPos <= 0 Then
            Return 0
        End If

        Dim d As Integer = cBarBaseH - rcTsumami.Height
        ' The division is floating-point, and the result is rounded when stored in the Integer.
        ' With bar Y 0, maxPos 10 and d 30, pos 5 gives 15 + 15 = 30, and pos 10 gives 45, which
        ' equals limit.
        Dim nY As Integer = rcBar.Y + cBtnUpH + (d * pos) / nMaxPos
        GetTsumamiPosY = GetTsumamiPos(nY)
    End Function

    Private Sub SetTsumamiPosY(ByVal y As Integer)
        Dim limit As Integer = rcBar.Y + cBtnDownY - rcTsumami.Height

        If y < limit Then
            rcTsumami.Y = y - ((y - (rcBar.Y + cBtnUpH)) Mod cPixelPerDivision)
        Else
            rcTsumami.Y = limit
        End If

        Dim d As Integer = cBarBaseH - rcTsumami.Height
        Dim n As Integer = rcTsumami.Y - (rcBar.Y + cBtnUpH)

        If d > 0 Then
            ' Reverses GetTsumamiPosY. With maxPos 10 and d 30, y 37 snaps to 36, n is 21 and nPos
            ' becomes 7. When d is 0 the thumb fills the track and nPos is left unchanged.
            nPos = (nMaxPos * n) / d
        End If
    End Sub

    Public Sub Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If nMaxPos <= 0 Then
            e.Graphics.DrawImage(My.Resources.ScloolBar_base_gry, rcBar)
        Else
            e.Graphics.DrawImage(My.Resources.ScloolBar_base, rcBar)
            e.Graphics.DrawImage(My.Resources.ScloolBar, rcTsumami)

            Select Case posOver
                Case eMouseOver.UpBtn
                    e.Graphics.DrawImage(My.Resources.ScloolBar_UP_ovr, New Rectangle(rcBar.X, rcBar.Y + cBtnUpY, cBarW, cBtnUpH))
                Case eMouseOver.DownBtn
                    e.Graphics.DrawImage(My.Resources.ScloolBar_DW_ovr, New Rectangle(rcBar.X, rcBar.Y + cBtnDownY, cBarW, cBtnDownH))
            End Select
        End If
    End Sub

    Public Function MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        MouseDown = False

        ' A press on the thumb starts a drag and is checked before the buttons; presses elsewhere
        ' on the track are ignored.
        If e.X >= rcTsumami.X AndAlso e.X < rcTsumami.X + rcTsumami.Width AndAlso _
            e.Y >= rcTsumami.Y AndAlso e.Y < rcTsumami.Y + rcTsumami.Height Then
            status = eStatus.Hold
            hold = e.Y - rcTsumami.Y
        Else
            posOver = GetMouseOver(e.X, e.Y)

            Select Case posOver
                Case eMouseOver.UpBtn
                    status = eStatus.UpBtn
                    If nPos > 0 Then
                        SetTsumamiPos(nPos - 1)
                        MouseDown = True
                    End If
                Case eMouseOver.DownBtn
                    status = eStatus.DownBtn
                    If nPos < nMaxPos Then
                        SetTsumamiPos(nPos + 1)
                        MouseDown = True
                    End If
            End Select
        End If
    End Function

    Public Function MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        MouseUp = False

        Select Case status
            Case eStatus.UpBtn
            Case eStatus.DownBtn
        End Select
        status = eStatus.Normal
    End Function

    Public Function MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        MouseMove = False

        If status = eStatus.Hold Then
            Dim y As Integer = e.Y - hold
            ' The dragged top is clamped between the track top and limit before snapping; an
            ' unchanged Y asks for no repaint.
            If y < rcBar.Y + cBtnUpY + cBtnUpH Then y = rcBar.Y + cBtnUpY + cBtnUpH
            If y > rcBar.Y + rcBar.Height - cBtnDownH - rcTsumami.Height Then _
                y = rcBar.Y + rcBar.Height - cBtnDownH - rcTsumami.Height

            If y <> rcTsumami.Y Then
                SetTsumamiPosY(y)
                MouseMove = True
            End If
        ElseIf status = eStatus.Normal Then
            Dim tmp As eMouseOver = GetMouseOver(e.X, e.Y)
            If tmp <> posOver Then
                posOver = tmp
                MouseMove = True
            End If
        End If
    End Function

    Public Function MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) As Boolean
        MouseLeave = False

        If posOver <> eMouseOver.None Then
            posOver = eMouseOver.None
            MouseLeave = True
        End If
    End Function

    Public Function MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean
        Dim d As Integer
        MouseWheel = False

        If e.Delta > 0 Then
            ' One notch of 120 moves one step, and scrolling up lowers nPos. The division is
            ' floating-point, so a delta of 60 gives 0.5, which rounds to even, i.e. 0. Any
            ' nonzero delta returns True, even at the end.
            d = e.Delta / 120
            SetTsumamiPos(nPos - d)
            MouseWheel = True
        ElseIf e.Delta < 0 Then
            d = e.Delta / -120
            SetTsumamiPos(nPos + d)
            MouseWheel = True
        End If
    End Function

    Private Function GetMouseOver(ByVal x As Integer, ByVal y As Integer) As eMouseOver
        If x >= rcBar.X AndAlso x < rcBar.X + cBarW Then
            ' The up button is the top 15 pixels, and the down button covers 256 to 270, both
            ' within the bar's 16-pixel width.
            If y >= rcBar.Y + cBtnUpY AndAlso y < rcBar.Y + cBtnUpY + cBtnUpH Then
                Return eMouseOver.UpBtn
            ElseIf y >= rcBar.Y + cBtnDownY AndAlso y < rcBar.Y + cBtnDownY + cBtnDownH Then
                Return eMouseOver.DownBtn
            End If
        End If
        Return eMouseOver.None
    End Function

    Public Function GetBarRect() As Rectangle
        Return rcBar
    End Function

    Private Enum eMouseOver
        None
        UpBtn
        DownBtn
    End Enum

    Private Enum eStatus
        Normal
        Hold
        UpBtn
        DownBtn
    End Enum

End Class

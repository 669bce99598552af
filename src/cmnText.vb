' Lays out text with word wrapping in two routines, one that only measures and one that draws;
' runs inside parentheses are drawn red, and the parentheses themselves are dropped. Both walk the
' string one character at a time and build a chunk until a space or a closing parenthesis ends it.
' Each chunk is measured with MeasureCharacterRanges and moved to a new line when it would pass
' the width. Measure first to size the area, then draw into it.
Imports System.Drawing.Drawing2D

Public Class cmnText
    Private Const cWordSpace As Integer = 1
    ''' <summary>
    ''' Each new line moves down by the font height plus this, one pixel less than Height;
    ''' MeasureTextKakkoRed still adds full font heights to its result.
    ''' </summary>
    Private Const cNewLineSpace As Integer = -1

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Returns the widest line by the number of lines times the font height, for text wrapped to
    ''' width. Empty text gives zero width and one line's height.
    ''' </summary>
    Public Function MeasureTextKakkoRed(ByVal gOff As Graphics, ByVal text As String, ByVal textFont As Font, ByVal width As Integer) As SizeF
        Dim sp(1) As Char
        sp(0) = " "c : sp(1) = "　"c

        Dim ret As New SizeF(0, 0)

        Dim sf As Drawing.StringFormat = New Drawing.StringFormat
        sf.Alignment = Drawing.StringAlignment.Near

        Dim Length As Integer = text.Length
        Dim flag As Boolean = False

        Dim s_tmp As String
        Dim s As String = ""

        Dim nKakkoLvl As Integer = 0
        Dim nDrawPosX As Integer = 0
        Dim nDrawPosY As Integer = 0
        For i As Integer = 0 To Length - 1
            s_tmp = text.Substring(i, 1)

            ' Parentheses are never added to the chunk. A closing one that brings the level back
            ' to 0 ends the chunk, and so does each space. A chunk carries its leading space, so a
            ' space is only stored when the chunk is empty.
            Select Case s_tmp
                Case "("
                    nKakkoLvl = nKakkoLvl + 1
                Case ")"
                    nKakkoLvl = nKakkoLvl - 1
                    If nKakkoLvl <= 0 Then
                        nKakkoLvl = 0
                        flag = True
                    End If
                Case " "
                    flag = True
                    If s.Length = 0 Then
                        s = s & s_tmp
                    End If
                Case Else
                    s = s & s_tmp
            End Select

            If flag OrElse i = Length - 1 Then
                flag = False
                If s.Length > 0 Then
                    Dim cRanges(0) As CharacterRange
                    cRanges(0) = New CharacterRange(0, s.Length)
                    sf.SetMeasurableCharacterRanges(cRanges)

                    Dim regions() As Region = gOff.MeasureCharacterRanges(s, textFont, New Rectangle(0, 0, width, 1024), sf)
                    Dim rect As RectangleF = regions(0).GetBounds(gOff)

                    '文字が1行に収まりきらないので改行
                    If rect.Width + (nDrawPosX - 0) > width AndAlso Not _
                        (s = "." OrElse s = "," OrElse s = "?" OrElse s = "!") Then
                        ' An overflowing chunk wraps unless it is a lone . , ? or !, which happens
                        ' right after a closing parenthesis; those stay on the line. For example,
                        ' width 100, x 80 and chunk " hello" 30 wide gives 110 > 100, so "hello"
                        ' starts the next line.
                        If nDrawPosX > ret.Width Then
                            ret.Width = nDrawPosX
                        End If

                        ret.Height = ret.Height + textFont.Height
                        nDrawPosX = 0
                        nDrawPosY = nDrawPosY + (textFont.Height + cNewLineSpace)
                        s = s.TrimStart(sp)

                        cRanges(0).Length = s.Length
                        sf.SetMeasurableCharacterRanges(cRanges)

                        regions(0).Dispose()
                        regions = gOff.MeasureCharacterRanges(s, textFont, New Rectangle(0, 0, width, 1024), sf)
                        rect = regions(0).GetBounds(gOff)
                    End If
                    regions(0).Dispose()

                    nDrawPosX = CType(nDrawPosX + (rect.Width + cWordSpace), Integer)

                    ' The next chunk starts with a space unless it directly follows a closing
                    ' parenthesis, so "(word)." keeps the period beside the word.
                    If s_tmp <> ")" Then
                        s = " "
                    Else
                        s = ""
                    End If
                End If
            End If
        Next

        If nDrawPosX > ret.Width Then
            ret.Width = nDrawPosX
        End If
        ret.Height = ret.Height + textFont.Height
        sf.Dispose()
        Return ret
    End Function

    ''' <summary>
    ''' Uses the same chunking and wrapping as MeasureTextKakkoRed, starting at the top-left of rect
    ''' and wrapping at rect.Width. Unlike the measure, a double quote also ends a chunk and is
    ''' itself drawn.
    ''' </summary>
    Public Sub DrawTextKakkoRed(ByVal gOff As Graphics, ByVal text As String, ByVal textFont As Font, ByVal brush As SolidBrush, ByVal rect As Rectangle)
        Dim sp(1) As Char
        sp(0) = " "c : sp(1) = "　"c

        Dim brushRed As New SolidBrush(Color.Red)
        Dim sf As Drawing.StringFormat = New Drawing.StringFormat
        sf.Alignment = Drawing.StringAlignment.Near

        Dim bh As SolidBrush = brush
        Dim Length As Integer = text.Length
        Dim flag As Boolean = False
        Dim bKakko As Boolean = False

        Dim s_tmp As String
        Dim s As String = ""

        Dim nKakkoLvl As Integer = 0
        Dim nDrawPosX As Integer = rect.X
        Dim nDrawPosY As Integer = rect.Y
        For i As Integer = 0 To Length - 1
            s_tmp = text.Substring(i, 1)

            Select Case s_tmp
                Case "("
                    nKakkoLvl = nKakkoLvl + 1
                Case ")"
                    nKakkoLvl = nKakkoLvl - 1
                    If nKakkoLvl <= 0 Then
                        nKakkoLvl = 0
                        flag = True
                        bKakko = True
                    End If
                Case " ", ControlChars.Quote
                    flag = True
                    ' A quote is always kept in the chunk; a space only when the chunk is empty.
                    If s.Length = 0 Or s_tmp <> " " Then
                        s = s & s_tmp
                    End If
                Case Else
                    s = s & s_tmp
            End Select

            If flag OrElse i = Length - 1 Then
                flag = False
                If s.Length > 0 Then
                    ' Colour is chosen when the chunk is flushed: a space inside parentheses
                    ' leaves the level above 0, and a closing parenthesis sets bKakko. So in "a (b
                    ' c) d", b and c are red. An unmatched ) also turns the preceding chunk red.
                    If nKakkoLvl > 0 OrElse bKakko Then
                        bh = brushRed
                        bKakko = False
                    Else
                        bh = brush
                    End If

                    Dim cRanges(0) As CharacterRange
                    cRanges(0) = New CharacterRange(0, s.Length)
                    sf.SetMeasurableCharacterRanges(cRanges)

                    Dim regions() As Region = gOff.MeasureCharacterRanges(s, textFont, rect, sf)
                    Dim rectd As RectangleF = regions(0).GetBounds(gOff)

                    '文字が1行に収まりきらないので改行
                    If rectd.Width + (nDrawPosX - rect.X) > rect.Width AndAlso Not _
                        (s = "." OrElse s = "," OrElse s = "?" OrElse s = "!") Then
                        nDrawPosX = rect.X
                        nDrawPosY = nDrawPosY + (textFont.Height + cNewLineSpace)
                        s = s.TrimStart(sp)

                        ' Trimming can leave an empty chunk, such as a lone space; then nothing is
                        ' drawn and x does not advance.
                        If s.Length > 0 Then
                            cRanges(0).Length = s.Length
                            sf.SetMeasurableCharacterRanges(cRanges)

                            regions(0).Dispose()
                            regions = gOff.MeasureCharacterRanges(s, textFont, rect, sf)
                            rectd = regions(0).GetBounds(gOff)
                        End If
                    End If
                    regions(0).Dispose()

                    If s.Length > 0 Then
                        gOff.DrawString(s, textFont, bh, nDrawPosX, nDrawPosY)
                        nDrawPosX = CType(nDrawPosX + (rectd.Width + cWordSpace), Integer)
                    End If

                    If s_tmp <> ")" And s_tmp <> ControlChars.Quote Then
                        s = " "
                    Else
                        s = ""
                    End If
                End If
            End If
        Next

        brushRed.Dispose()
        sf.Dispose()
    End Sub

End Class

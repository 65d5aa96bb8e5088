' Runs regex searches over a RichTextBox or a plain string. FindAll colours every match in a box
' from a start offset and reports counts through ByRef arguments. FindAllCases only counts
' matches. FindOnce steps to the next or previous match, wrapping round, and returns where that
' match ends; callers pass that position back as the next start. FindOnce keeps one static flag
' that all its calls share.
Imports System.Text.RegularExpressions

Public Class SearchNamespace
    Public Enum Direction As UShort
        Up = 1
        Down = 0
    End Enum
    ''' <summary>
    ''' Returns True when the loop finishes and False on any exception, such as a searchFrom past
    ''' the text length or an invalid pattern. The ByRef outputs end up holding values from the
    ''' final match only.
    ''' </summary>
    Public Shared Function FindAll(ByRef rtb As RichTextBox, searchFrom As Integer, searchPattern As String, ByRef totalEvent As Integer, ByRef hitEvent As Long, ByRef lineEvent As Long, ByRef indexEvent As Long,
                                Optional regexOption As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Multiline, Optional colourPatterns As Boolean = True, Optional patternColor As KnownColor = KnownColor.DodgerBlue) As Boolean
        Try
            ' Matching runs on the tail that begins at searchFrom, so each m.Index counts from
            ' searchFrom, not from the start of the text.
            Dim findCases As MatchCollection = Regex.Matches(rtb.Text.Substring(searchFrom, rtb.Text.Length - searchFrom), searchPattern, regexOption)
            totalEvent = findCases.Count

            Dim _hit As Long
            For Each m As Match In findCases
                ' In a one-line If, all three colon-separated statements depend on colourPatterns;
                ' adding searchFrom turns the match index back into a position in the box.
                If colourPatterns Then rtb.SelectionStart = searchFrom + m.Index : rtb.SelectionLength = m.Length : rtb.SelectionColor = Color.FromKnownColor(patternColor)
                _hit += 1
                indexEvent = m.Index
                lineEvent = rtb.GetLineFromCharIndex(m.Index)
                hitEvent = _hit
            Next
            FindAll = True
        Catch ex As Exception
            FindAll = False
        End Try
        ' Runs after success or failure and clears the selection that the colouring left behind.
        rtb.SelectionStart = 0 : rtb.SelectionLength = 0 : rtb.DeselectAll()
    End Function
    Public Shared Function FindAllCases(buffer As String, pattern As String, Optional regexOption As RegexOptions = RegexOptions.IgnoreCase) As Integer
        ' A keyword that is not a valid pattern, such as "(", counts no cases.
        Try
            Dim findCases As MatchCollection = Regex.Matches(buffer, pattern, regexOption)
            Return findCases.Count
        Catch ex As ArgumentException
            Return 0
        End Try
    End Function
    Public Shared Function FindOnce(ByRef Search_StartIndex As Integer, Buffer As String, SearchText As String, Direction As Direction,
                                    Optional IgnoreCase As RegexOptions = RegexOptions.IgnoreCase) As Integer

        If Buffer.Length = 0 Then Return 0

        Dim _HitCount As Integer = 0
        ' A Static local in a Shared method keeps its value across every call, so separate
        ' searches share this flag.
        Static includeIndexZero As Boolean = True

        ' On the first Down search from 0, the start becomes -1 so that a match at index 0 passes
        ' the greater-than test below.
        If includeIndexZero AndAlso Search_StartIndex = 0 AndAlso Direction = Direction.Down Then
            Search_StartIndex = -1
            includeIndexZero = False
        ElseIf Not includeIndexZero AndAlso Search_StartIndex = 0 AndAlso Direction = Direction.Down Then
            includeIndexZero = False
            Search_StartIndex = 0
        End If

        ' RightToLeft yields matches from the end backward, so findCases(0) is then the last match
        ' in the text. A keyword that is not a valid pattern finds nothing.
        Dim findCases As MatchCollection
        Try
            findCases = Regex.Matches(Buffer, SearchText, IgnoreCase Or If(Direction = Direction.Up, RegexOptions.RightToLeft, 0))
        Catch ex As ArgumentException
            includeIndexZero = True : Return 0
        End Try

        ' Setting the flag again lets the next search from 0 include index 0.
        If findCases.Count = 0 Then includeIndexZero = True : Return 0

        For Each currentMatch As Match In findCases
            _HitCount += 1

            Select Case Direction
                Case Direction.Down
                    If currentMatch.Index > Search_StartIndex Then
                        ' Example with "abcab" and pattern "ab", searching Down from 0 on the
                        ' first call: the start becomes -1, the match at 0 wins, and 2 is
                        ' returned. From 2, the match at 3 gives 5. From 5, no match lies further
                        ' on, so the last hit wraps to findCases(0) and gives 2.
                        Search_StartIndex = currentMatch.Index + currentMatch.Length
                        Exit For
                    ElseIf currentMatch.Index <= Search_StartIndex AndAlso _HitCount = findCases.Count Then
                        Search_StartIndex = findCases(0).Index + findCases(0).Length
                        Exit For
                    End If
                Case Direction.Up
                    If currentMatch.Index < Search_StartIndex Then
                        Search_StartIndex = currentMatch.Index + currentMatch.Length
                        Exit For
                    ElseIf currentMatch.Index >= Search_StartIndex AndAlso _HitCount = findCases.Count Then
                        ' For Up, findCases(0) is the last match in the text, so wrapping lands on
                        ' the bottom match.
                        Search_StartIndex = findCases(0).Index + findCases(0).Length
                        Exit For
                    End If
            End Select
        Next
        Return Search_StartIndex
    End Function
End Class

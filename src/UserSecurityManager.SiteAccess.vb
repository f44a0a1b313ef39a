' Parses a fixed-layout site-range string into a shared two-column table of first and last site
' pairs, then answers whether a site falls inside any stored pair. FromString reads up to six
' pairs from fixed positions and appends each accepted pair at the row after the shared ArrayPtr.
' IsValidSite then scans the rows in order until one contains the site. The enums beside them hold
' access and eraser option values.
Partial Public NotInheritable Class UserSecurityManager
    Partial Public Class USERSEC_PTA210SX

        ''' <summary>
        ''' Logon has no explicit value, so as the first member it is 0, ahead of AllSites at 1.
        ''' </summary>
        Public Enum SiteAccess
            Logon
            AllSites = 1
            Limited = 2
        End Enum
        ''' <summary>
        '''  Reads a formated site access string into the
        '''  site ranges holder holdSiteRanges.
        ''' </summary>
        ''' <remarks>
        ''' 4 digit numbers with a 1 space or a slash between each number,
        ''' read as pairs of first and last site.
        ''' 1234#1236#1240#1248#1490#1499
        ''' The "#" represents a blank space
        ''' </remarks>
        Private Shared Sub FromString(ByVal str As String)
            ' Nothing, empty or all-space input leaves the table and ArrayPtr untouched.
            If Not String.IsNullOrEmpty(Trim(str)) Then
                ' Any exception, such as writing past the table's last row, is swallowed, and
                ' pairs already stored are kept.
                Try
                    ' Pair k is read from positions 10k-9 and 10k-4, so the separator characters
                    ' at 5 and 10 are never checked. Mid past the end gives an empty string, which
                    ' IsNumeric rejects, so a short string adds fewer pairs. For example, "1234
                    ' 1236 1240 1248" adds (1234,1236) and (1240,1248).
                    If IsNumeric(Mid(str, 1, 4)) AndAlso IsNumeric(Mid(str, 6, 4)) Then
                        ' ArrayPtr is raised before the write, so repeated calls append rows
                        ' rather than overwrite them.
                        ArrayPtr += 1
                        holdSiteRanges(ArrayPtr, 0) = CInt(Mid(str, 1, 4))
                        holdSiteRanges(ArrayPtr, 1) = CInt(Mid(str, 6, 4))
                    End If
                    If IsNumeric(Mid(str, 11, 4)) AndAlso IsNumeric(Mid(str, 16, 4)) Then
                        ArrayPtr += 1
                        holdSiteRanges(ArrayPtr, 0) = CInt(Mid(str, 11, 4))
                        holdSiteRanges(ArrayPtr, 1) = CInt(Mid(str, 16, 4))
                    End If
                    If IsNumeric(Mid(str, 21, 4)) AndAlso IsNumeric(Mid(str, 26, 4)) Then
                        ArrayPtr += 1
                        holdSiteRanges(ArrayPtr, 0) = CInt(Mid(str, 21, 4))
                        holdSiteRanges(ArrayPtr, 1) = CInt(Mid(str, 26, 4))
                    End If
                    If IsNumeric(Mid(str, 31, 4)) AndAlso IsNumeric(Mid(str, 36, 4)) Then
                        ArrayPtr += 1
                        holdSiteRanges(ArrayPtr, 0) = CInt(Mid(str, 31, 4))
                        holdSiteRanges(ArrayPtr, 1) = CInt(Mid(str, 36, 4))
                    End If
                    If IsNumeric(Mid(str, 41, 4)) AndAlso IsNumeric(Mid(str, 46, 4)) Then
                        ArrayPtr += 1
                        holdSiteRanges(ArrayPtr, 0) = CInt(Mid(str, 41, 4))
                        holdSiteRanges(ArrayPtr, 1) = CInt(Mid(str, 46, 4))
                    End If
                    ' Sixth and last pair; characters after position 59 are ignored.
                    If IsNumeric(Mid(str, 51, 4)) AndAlso IsNumeric(Mid(str, 56, 4)) Then
                        ArrayPtr += 1
                        holdSiteRanges(ArrayPtr, 0) = CInt(Mid(str, 51, 4))
                        holdSiteRanges(ArrayPtr, 1) = CInt(Mid(str, 56, 4))
                    End If
                Catch ex As Exception
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Anyone can read this, but it can only be set inside the class.
        ''' </summary>
        Public Shared Property Buffer() As String
            Get
                Return holdBuffer
            End Get
            Private Set(ByVal value As String)
                holdBuffer = value
            End Set
        End Property

        ''' <summary>
        ''' Test if a site is includeded in the Allowed Site Access array.
        ''' </summary>
        ''' <param name="pSite"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function IsValidSite(ByVal pSite As Integer) As Boolean
            ' Any error in the scan ends in the Catch and returns False.
            Try
                'the next statement will error if there is no data.
                For i As Integer = 0 To holdSiteRanges.GetLength(0) - 1
                    ' The scan stops at the first row whose first value IsNumeric rejects.
                    If IsNumeric(holdSiteRanges(i, 0)) = False Then
                        Exit For
                    End If
                    ' Both bounds are inclusive: with the row (1240,1248), site 1248 matches and
                    ' 1249 does not. With no match, the function returns Boolean's default, False.
                    If pSite >= holdSiteRanges(i, 0) AndAlso pSite <= holdSiteRanges(i, 1) Then
                        Return True
                    End If
                Next
            Catch ex As Exception
                Return False
            End Try

        End Function


    End Class

    ''' <summary>
    ''' Explicit values run from 0 to 2.
    ''' </summary>
    Public Enum DefaultEraserSettings
        UseCustomChangeAllowed = 0
        UseDefaultChangeDisallowed = 1
        UseDefaultChangeAllowed = 2
    End Enum

    ''' <summary>
    ''' Explicit values run from NoView at 0 to AssignAndChange at 4.
    ''' </summary>
    Public Enum EIDAccess
        NoView = 0
        ViewOnly = 1
        AssignOnly = 2
        ChangeOnly = 3
        AssignAndChange = 4
    End Enum

    ''' <summary>
    ''' NotSet is 0, and each erase style takes a value from 1 to 3.
    ''' </summary>
    Public Enum EraserStyle
        NotSet = 0
        EraseAll = 1
        EraseSelected = 2
        EraseAsk = 3
    End Enum
End Class

Imports Microsoft.WindowsCE.Forms
Imports RENBEBEX.Classes
Imports System.Windows.Forms


'This class contains Shared declared 'Methods' for the 'Order' class.
'(And possibly other classes in the future, but the Methods for the Order class will be placed here
'(instead of the Order class itself, as it is easier and cleaner to type in 'OrderSharedMembers' as
'opposed to actually inserting the Order class identifier (for shared members) and results in less 
'object instantiation (of Order class) for every usage of Order members.

Public Class OrderSharedMembers
    ''' <summary>
    ''' Expects 'mm/dd/yyyy hh:mm AM/PM'. Blank input returns the default Date, and so does
    ''' unparsable input after an error box, so callers cannot tell the two apart.
    ''' </summary>
    Public Shared Function ConvertStringToDateTime(ByVal sDateTime As String) As Date
        Dim dtmSelected As Date
        Dim cSeparators() As Char
        Dim iDateBound As Integer

        Try

            'Convert string representation of a date/time value to a datetime variable
            'Valid string input format is 'mm/dd/yyyy hh:mm AM/PM'

            'Check for blank string passed in
            If sDateTime = "" Then
                ' Only an exactly empty string stops here. Whitespace-only input is trimmed
                ' below, fails to parse and shows the error box.
                ConvertStringToDateTime = Nothing
                Exit Function
            Else
                cSeparators = New Char(3) {}
                iDateBound = 5
            End If

            cSeparators(0) = CChar("/")
            cSeparators(1) = CChar(":")
            cSeparators(2) = CChar(" ")
            sDateTime = sDateTime.Trim.ToUpper
            ' A full entry splits into month, day, year, hour, minute, then AM/PM at index 5
            ' (iDateBound).
            Dim sDateEls As String() = sDateTime.Split(cSeparators)

            'If date is not entered add current date (short date) to value
            If sDateEls.Length < 4 And (sDateTime.EndsWith("AM") Or sDateTime.EndsWith("PM")) Then
                ' The added date comes from the device's short date format, so this parse relies
                ' on it splitting into month/day/year.
                sDateTime = DateTime.Today.ToShortDateString & " " & sDateTime
                sDateEls = sDateTime.Split(cSeparators)
            ElseIf sDateEls.Length < 4 Then
                'If time is not entered add today's time value (midnight) to string
                sDateTime = sDateTime & " " & DateTime.Today.ToString("h:mm tt")
                ' Today carries no time of day, so a date-only entry becomes midnight.
                sDateEls = sDateTime.Split(cSeparators)
            End If

            'Check for 12s in hour and correct it
            If sDateEls(3) = "12" And sDateEls(iDateBound) = "AM" Then
                ' 12 AM becomes hour 0, any other PM hour gets 12 added (2 PM gives 14), and
                ' 12 PM stays 12.
                sDateEls(3) = "0"
            ElseIf sDateEls(3) <> "12" And sDateEls(iDateBound) = "PM" Then
                sDateEls(3) = (CInt(sDateEls(3)) + 12).ToString
            End If

            ' Seconds are always 0.
            dtmSelected = New Date(CInt(sDateEls(2)), CInt(sDateEls(0)), CInt(sDateEls(1)), CInt(sDateEls(3)), CInt(sDateEls(4)), 0)
            ConvertStringToDateTime = dtmSelected

        Catch ex As Exception
            MsgBox("Error in parsing date and/or time values.", MsgBoxStyle.Exclamation, "Error")

        End Try

    End Function

    Public Shared Function DateTimeInFuture(ByVal sDateTime As String) As Boolean

        'Validates if date/time passed in is in the future.  Returns 
        'true if date/time is in the future and false if it is not.
        'Does not check time for same date, returns false if dates are same.
        Dim sCurTime As String = Date.Now.ToString("h:mm tt")
        ' The current time goes in as a time-only string, so it gets today's date and loses
        ' its seconds; an entry within the current minute is therefore not in the future.
        ' Blank or unparsable input gives the default Date and so returns False.
        Dim dtmDateTime As Date = ConvertStringToDateTime(sDateTime)
        Dim dtmCurTime As Date = ConvertStringToDateTime(sCurTime)

        DateTimeInFuture = Date.Compare(dtmDateTime, dtmCurTime) > 0

    End Function

    ''' <summary>
    ''' Same text as Order.GetDURText; keep the two in step.
    ''' </summary>
    Public Shared Function GetDURText(ByVal iIconVal As Integer, Optional ByVal bSelect As Boolean = True) As String
        Select Case iIconVal
            Case 1
                GetDURText = "Contraindication Alert"
            Case 2
                GetDURText = "Severe Alert"
            Case 3
                GetDURText = "Moderate Alert"
            Case 4
                GetDURText = "Informational Alert"
            Case 9
                GetDURText = "No DUR Alerts"
            Case Else
                GetDURText = "No DUR Information Available"
        End Select
        If iIconVal < 9 And bSelect Then
            GetDURText &= vbCrLf & vbCrLf & "Select 'OK' for more information."

        End If
    End Function

End Class

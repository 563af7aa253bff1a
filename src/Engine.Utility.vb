' Helpers that turn late-bound values into display text: a recipient list, dates, durations and
' zero-or-blank values. Each function stands alone and shares no state.
Partial Public Class Engine
#Region "Progress Reporting"
    Public Delegate Sub ProgressChangedEventHandler(sender As Engine)
#End Region 'Progress Reporting

#Region "Utility Functions"
    Public Function ListRecipients(myRecipients As Object)
        ' Any error skips only the failing statement, so a bad recipient leaves its separator
        ' without text and the partial list is still returned.
        On Error Resume Next
        Dim Result As String = ""
        For Each Recipient In myRecipients.Recipients
            If Result <> "" Then Result += "; "
            Result += Recipient.DisplayName & " [" & Recipient.SmtpAddress & "]"
        Next
        Return Result
    End Function

    Public Function ConvertDate(myDate)
        If IsDate(myDate) Then
            ' Year 1 is the default date, treated as no date.
            If Year(myDate) = 1 Then
                Return Nothing
            Else
                Return myDate.ToString
            End If
        Else
            Return myDate
        End If
    End Function

    Public Function ConvertTime(myTime, Optional DivideByLots = True)
        If myTime <> 0 Then
            'We're assuming that we are receiving 100 Nanosecond units
            Dim Days As Double
            If DivideByLots Then
                Days = myTime / 10000000.0 / 24 / 60 / 60
            Else
                ' Here the input is minutes, not 100-nanosecond ticks.
                Days = myTime / 24 / 60
            End If
            ' Example: 36,000,000,000 ticks give 1/24 day, times 24 is 1 hour, times 3600 is 3600
            ' seconds, shown as "01:00:00.0".
            Days *= 24
            ' Seconds, rounded to the four decimals shown, so that 59.99996 carries into the minutes.
            Days = Math.Round(Days * 3600, 4)
            Dim hours As String = Int(Days / 3600).ToString("00") & ":"
            hours &= (Int(Days / 60) Mod 60).ToString("00") & ":"
            hours &= (Days - Int(Days / 60) * 60).ToString("00.0###")
            Return hours
        Else
            Return ""
        End If
    End Function

    Public Function NotZero(strValue)
        If IsDate(strValue) Then
            If strValue = Date.MinValue Then
                Return Nothing
            Else
                Return strValue
            End If
        Else
            If strValue = "0" Then
                Return Nothing
            Else
                ' Line breaks become spaces, so the value stays on one line.
                Return Replace(Replace(strValue, vbCr, " "), vbLf, " ")
            End If
        End If
    End Function

#End Region 'Utility Functions
End Class

' Computes the gap between two dates and adds it into running hour, minute and second totals.
Imports System
Imports System.Math

Module DateLib

    Public Function TimeSpanDifference(ByVal startDate As Date, ByVal endDate As Date) As TimeSpan

        If startDate > endDate Then
            Dim d As Date
            d = startDate
            startDate = endDate
            endDate = d
        End If
        TimeSpanDifference = endDate.Subtract(startDate)
    End Function

    ''' <summary>
    ''' Adds to the ByRef totals instead of setting them, carrying 60 seconds or 60 minutes at most
    ''' once each; equal or reversed dates add nothing. Example: totals of 0:50:40 plus a gap of 1
    ''' day 2:15:30 give 70 s, which becomes 10 s and 51 min; 66 min becomes 6 min and 1 h; then
    ''' 1+2+24 = 27 h.
    ''' </summary>
    Public Sub TimeDifference(ByVal startDate As Date, ByVal endDate As Date, ByRef hours As Integer, ByRef minutes As Integer, ByRef seconds As Integer)

        Dim tsp As TimeSpan

        If startDate < endDate Then
            tsp = TimeSpanDifference(startDate, endDate)
            seconds += tsp.Seconds
            If seconds >= 60 Then
                minutes += 1
                seconds -= 60
            End If
            minutes += tsp.Minutes
            If minutes >= 60 Then
                hours += 1
                minutes -= 60
            End If
            hours += tsp.Hours + (tsp.Days * 24)
        End If
    End Sub

End Module

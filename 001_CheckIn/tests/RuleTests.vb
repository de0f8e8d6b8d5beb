''' <summary>
''' The rules the kiosk's jobs rest on: time sums, input checks, report formatting, the employee list.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub TimeDifferenceCarriesAndAddsOntoTheSums()
        ' The sums start at 0:50:40.
        Dim hours As Integer = 0, minutes As Integer = 50, seconds As Integer = 40
        ' 1 day 2:15:30 on top of 0:50:40 carries a minute and an hour.
        TimeDifference(#1/1/2020 10:00:00 AM#, #1/2/2020 12:15:30 PM#, hours, minutes, seconds)
        ' 1 day 2:15:30 is 26:15:30; 30 plus 40 seconds is 70, giving 10 and a minute carried; 15
        ' plus 50 plus 1 minutes is 66, giving 6 and an hour carried; 26 plus 1 is 27 hours.
        Assert.Equal({27, 6, 10}, {hours, minutes, seconds})

        ' With the start after the end the sums stay as they were, while TimeSpanDifference gives
        ' the gap as a positive day.
        TimeDifference(#1/2/2020#, #1/1/2020#, hours, minutes, seconds)
        Assert.Equal({27, 6, 10}, {hours, minutes, seconds})
        Assert.Equal(TimeSpan.FromDays(1), TimeSpanDifference(#1/2/2020#, #1/1/2020#))
    End Sub

    <Fact>
    Public Sub ValidateStringGivesOneMessagePerProblem()
        ' A minimum of 0 lets an empty value through.
        Assert.Equal("", ValidateString("Name", "", 0, 5))
        Assert.Equal("Name cannot be empty." & vbCr, ValidateString("Name", "", 1, 5))
        Assert.Equal("Name must be more than 2 chars." & vbCr, ValidateString("Name", "a", 2, 10))
        Assert.Equal("Name must be less than 3 chars." & vbCr, ValidateString("Name", "abcd", 1, 3))
    End Sub

    <Fact>
    Public Sub ValidateDoubleChecksEmptinessThenBounds()
        ' With no bounds given, even x yields no message; 3.5kg with a lower bound of 4 reports
        ' that bound.
        Assert.Equal("", ValidateDouble("Wage", "x", False))
        Assert.Equal("Wage cannot be empty." & vbCr, ValidateDouble("Wage", "", False))
        Assert.Equal("Wage must be a decimal greater than 4." & vbCr, ValidateDouble("Wage", "3.5kg", False, 4.0))
        Assert.Equal("Wage must be a decimal less than 3." & vbCr, ValidateDouble("Wage", "3.5", False, 0.0, 3.0))
    End Sub

    <Fact>
    Public Sub FormatStringAndCurrencyPadOrCut()
        ' Pads on the right up to the width, cuts at it, and turns Nothing into an empty string.
        Assert.Equal("ab  ", formatString("ab", 4))
        Assert.Equal("abc", formatString("abcdef", 3))
        Assert.Equal("", formatString(Nothing, 3))
        Assert.Equal("$12.50  ", formatCurrency(12.5, 8))
        ' Currency text longer than the width is kept whole, not cut.
        Assert.Equal("$1234.00", formatCurrency(1234, 3))
    End Sub

    <Fact>
    Public Sub EmployeeCollectionFindsByIdAndIgnoresBadIndexes()
        Dim list As New EmployeeCollection
        list.Add(New Employee(7, "Ann", "Lee"))
        list.Add(New Employee(8, "Bob", "Ray"))
        Assert.Equal("Bob Ray", list.Find(8).FullName)
        ' A missing ID gives an employee with staffID -1, not Nothing.
        Assert.Equal(-1, list.Find(9).staffID)

        ' An index past the end is ignored; index 0 removes the first employee.
        list.Remove(5)
        Assert.Equal(2, list.Count)
        list.Remove(0)
        Assert.Equal("Bob Ray", list(0).FullName)
    End Sub

End Class

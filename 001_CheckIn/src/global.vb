' Holds the program's shared state (the employee, card and log tables, the current card, the
' report date range and the login flags) together with lookup, validation and fixed-width
' formatting helpers. The tables stay Nothing until MainLib.LoadEmployeesData fills them and sets
' the primary keys that Rows.Find in CheckCardId and isCardIdValid depends on. The Validate
' functions return error text rather than a flag: each problem adds a line ending in a carriage
' return, and an empty result means the input passed.
Imports System
Imports System.IO
Imports System.Data
Imports System.Math

Module [Global]
    Public employeeList As EmployeeCollection = New EmployeeCollection
    Public selectedEmpList As EmployeeCollection = New EmployeeCollection
    ''' <summary>
    ''' Filled, keyed and replaced on each MainLib.LoadEmployeesData call, so rows held from before
    ''' a reload belong to the old tables.
    ''' </summary>
    Public employeeTable As DataTable
    Public cardTable As DataTable
    Public logTable As DataTable
    Public curEmployee As EmployeeCard

    ''' <summary>
    ''' Both default to Date.MinValue; EmployeeCardLib filters logTable to intime values between
    ''' them, inclusive.
    ''' </summary>
    Public dtStartDate As New Date()
    Public dtEndDate As New Date()

    ''' <summary>
    ''' A value of -1 in adminRole and adminID means nobody is logged in; LoginLib.DoLogin sets role
    ''' 0 and the login ID.
    ''' </summary>
    Public isLogin As Boolean = False
    Public adminRole As Integer = -1
    Public adminID As Integer = -1

    ''' <summary>
    ''' Looks up a card row by its primary key cardID and returns Nothing when the card is unknown.
    ''' </summary>
    Public Function CheckCardId(ByVal id As String) As DataRow
        Dim dr As DataRow = cardTable.Rows.Find(id)
        If id.Length > 0 AndAlso Not dr Is Nothing Then
            Return dr
        End If
        Return dr
    End Function

    ''' <summary>
    ''' An empty id is rejected without a lookup.
    ''' </summary>
    Public Function isCardIdValid(ByVal id As String) As Boolean
        Dim found As Boolean = False
        If id.Length > 0 Then
            Dim dr As DataRow = cardTable.Rows.Find(id)
            If Not dr Is Nothing Then
                found = True
            End If
        End If
        Return found
    End Function


    Public Function GetProjectPath(ByVal Filename As String) As String
        Dim strPath As String = IO.Path.GetFullPath(Application.StartupPath)
        ' Adds the separator only when it is missing, so "C:\App" and "C:\App\" both give
        ' "C:\App\Jalnoto.mdb".
        If Not strPath.EndsWith("\") Then strPath = strPath & "\"
        GetProjectPath = strPath & Filename
    End Function

    ''' <summary>
    ''' Checks length against minLength and maxLength. Example with minLength 3 and maxLength 10: ""
    ''' gives "cannot be empty", "ab" gives "must be more than 3 chars", and "abc" passes. With
    ''' minLength 0, an empty input passes.
    ''' </summary>
    Public Function ValidateString(ByVal name As String, ByVal input As String, ByVal minLength As Integer, ByVal maxLength As Integer) As String

        Dim retStr As String = String.Empty

        If input IsNot DBNull.Value Then
            If input.Length = 0 And minLength <> 0 Then
                retStr = retStr & name & " cannot be empty." & Chr(13)
            End If
            If (input.Length > 0 And input.Length < minLength) Then
                retStr = retStr & name & " must be more than " & minLength & " chars." & Chr(13)
            ElseIf input.Length > maxLength Then
                retStr = retStr & name & " must be less than " & maxLength & " chars." & Chr(13)
            End If
        Else
            retStr = retStr & name & " is invalid." & Chr(13)
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' Val reads the leading number and ignores the rest, so "12abc" counts as 12 and "abc" as 0,
    ''' and the bound itself passes. When canBeEmpty is True, an empty input is read as 0 and still
    ''' checked, so it passes only if minValue is 0 or less.
    ''' </summary>
    Public Function ValidateNumber(ByVal name As String, ByVal input As String, ByVal canBeEmpty As Boolean, ByVal minValue As Integer) As String

        Dim retStr As String = String.Empty

        If input IsNot DBNull.Value Then
            If canBeEmpty = False And input.Length = 0 Then
                retStr = retStr & name & " cannot be empty." & Chr(13)
            Else
                Dim data As Integer = Val(input)
                If data < minValue Then
                    retStr = retStr & name & " must be a number greater than " & minValue & "." & Chr(13)
                End If
            End If
        Else
            retStr = retStr & name & " is invalid." & Chr(13)
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' Same as above with an upper bound; maxValue itself is accepted.
    ''' </summary>
    Public Function ValidateNumber(ByVal name As String, ByVal input As String, ByVal canBeEmpty As Boolean, ByVal minValue As Integer, ByVal maxValue As Integer) As String

        Dim retStr As String = String.Empty

        If input IsNot DBNull.Value Then
            If canBeEmpty = False And input.Length = 0 Then
                retStr = retStr & name & " cannot be empty." & Chr(13)
            Else
                Dim data As Integer = Val(input)
                If data < minValue Then
                    retStr = retStr & name & " must be a number greater than " & minValue & "." & Chr(13)
                ElseIf data > maxValue Then
                    retStr = retStr & name & " must be a number less than " & maxValue & "." & Chr(13)
                End If
            End If
        Else
            retStr = retStr & name & " is invalid." & Chr(13)
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' Only checks emptiness; the text is not parsed.
    ''' </summary>
    Public Function ValidateDouble(ByVal name As String, ByVal input As String, ByVal canBeEmpty As Boolean) As String

        Dim retStr As String = String.Empty

        If input IsNot DBNull.Value Then
            If canBeEmpty = False And input.Length = 0 Then
                retStr = retStr & name & " cannot be empty." & Chr(13)
            End If
        Else
            retStr = retStr & name & " is invalid." & Chr(13)
        End If

        Return retStr
    End Function

    Public Function ValidateDouble(ByVal name As String, ByVal input As String, ByVal canBeEmpty As Boolean, ByVal minValue As Double) As String

        Dim retStr As String = String.Empty

        If input IsNot DBNull.Value Then
            If canBeEmpty = False And input.Length = 0 Then
                retStr = retStr & name & " cannot be empty." & Chr(13)
            Else
                ' Val uses a period as the decimal separator whatever the locale, so "1,5" reads
                ' as 1.
                Dim data As Double = Val(input)
                If data < minValue Then
                    retStr = retStr & name & " must be a decimal greater than " & minValue & "." & Chr(13)
                End If
            End If
        Else
            retStr = retStr & name & " is invalid." & Chr(13)
        End If

        Return retStr
    End Function

    Public Function ValidateDouble(ByVal name As String, ByVal input As String, ByVal canBeEmpty As Boolean, ByVal minValue As Double, ByVal maxValue As Double) As String

        Dim retStr As String = String.Empty

        If input IsNot DBNull.Value Then
            If canBeEmpty = False And input.Length = 0 Then
                retStr = retStr & name & " cannot be empty." & Chr(13)
            Else
                Dim data As Double = Val(input)
                If data < minValue Then
                    retStr = retStr & name & " must be a decimal greater than " & minValue & "." & Chr(13)
                ElseIf data > maxValue Then
                    retStr = retStr & name & " must be a decimal less than " & maxValue & "." & Chr(13)
                End If
            End If
        Else
            retStr = retStr & name & " is invalid." & Chr(13)
        End If

        Return retStr
    End Function

    ''' <summary>
    ''' Pads with spaces or cuts to exactly ml characters: ("abc", 5) gives "abc  " and ("abcdef",
    ''' 5) gives "abcde". Nothing gives an empty string, not padded.
    ''' </summary>
    Public Function formatString(ByVal str As String, ByVal ml As Integer) As String
        If str Is Nothing Then Return String.Empty
        If str.Length > ml Then Return str.Substring(0, ml)

        For i As Integer = 1 To ml - str.Length
            str += " "
        Next

        Return str
    End Function

    ''' <summary>
    ''' Formats as a dollar amount with two decimals and no thousands separator, then pads to
    ''' maxLength; longer results are returned whole. Example: 1234.5 with maxLength 10 gives
    ''' "$1234.50  ".
    ''' </summary>
    Public Function formatCurrency(ByVal amount As Double, ByVal maxLength As Integer) As String
        Dim l As Integer
        Dim retStr As String = Format(amount, "$0.00")

        l = retStr.Length
        If l < maxLength Then
            retStr = formatString(retStr, maxLength)
        End If
        Return retStr
    End Function

End Module

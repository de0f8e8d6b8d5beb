' Holds one card's attendance state and turns a card scan into a check-in or check-out against the
' shared in-memory tables and the database. ProcessEmployee loads the state from a card row, and
' DoCheckAction then picks CheckIn or CheckOut from the shared curEmployee's isCheckedin flag.
' CheckIn inserts a log row through SQL, keeps its ID in lastActionID and sets isCheckedin.
' CheckOut finds that ID in logTable, stamps its outtime and resets the ID to -1. Both copy
' lastactionid and ischeckedin into the matching cardTable row before saving, so the card table
' carries the open-visit link between runs.
Imports System
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.Data.Odbc

Public Class EmployeeCard
    ''' <summary>
    ''' A value of -1 in staffID and lastActionID marks no staff member and no open log entry;
    ''' Date.MinValue marks that no action has happened yet.
    ''' </summary>
    Sub New()
        cardID = String.Empty
        staffID = -1
        lastActionTime = Date.MinValue
        lastActionID = -1
        wage = 0
        isCheckedin = False
    End Sub

    Sub New(ByVal id As String, ByVal staffIdValue As Integer, ByVal lastactid As Integer, ByVal wageamount As Double, ByVal checkedIn As Boolean)
        cardID = id
        staffID = staffIdValue
        lastActionTime = Date.MinValue
        lastActionID = lastactid
        wage = wageamount
        isCheckedin = checkedIn
    End Sub

    ''' <summary>
    ''' Clears identity and visit state back to the constructor defaults, but leaves wage unchanged.
    ''' </summary>
    Sub ResetData()
        cardID = String.Empty
        staffID = -1
        lastActionTime = Date.MinValue
        lastActionID = -1
        isCheckedin = False
    End Sub


    Private _cardID As String
    Public Property cardID() As String
        Get
            Return _cardID
        End Get
        Set(ByVal Value As String)
            _cardID = Value
        End Set
    End Property


    Private _staffID As Integer
    Public Property staffID() As Integer
        Get
            Return _staffID
        End Get
        Set(ByVal Value As Integer)
            _staffID = Value
        End Set
    End Property

    Private _lastActionTime As DateTime
    Public Property lastActionTime() As DateTime
        Get
            Return _lastActionTime
        End Get
        Set(ByVal Value As DateTime)
            _lastActionTime = Value
        End Set
    End Property

    Private _lastActionID As Integer
    Public Property lastActionID() As Integer
        Get
            Return _lastActionID
        End Get
        Set(ByVal Value As Integer)
            _lastActionID = Value
        End Set
    End Property

    Private _wage As Double
    Public Property wage() As Double
        Get
            Return _wage
        End Get
        Set(ByVal Value As Double)
            _wage = Value
        End Set
    End Property

    Private _isCheckedin As Boolean
    Public Property isCheckedin() As Boolean
        Get
            Return _isCheckedin
        End Get
        Set(ByVal Value As Boolean)
            _isCheckedin = Value
        End Set
    End Property

    ''' <summary>
    ''' Copies the card-table columns into this object; a missing or DBNull lastactionid becomes the
    ''' -1 no-open-visit marker. wage and lastActionTime are left unchanged.
    ''' </summary>
    Public Sub ProcessEmployee(ByVal dr As DataRow)
        cardID = dr("cardID")
        staffID = dr("staffID")
        If (dr.Item("lastactionid") Is Nothing Or dr.Item("lastactionid") Is DBNull.Value) Then
            lastActionID = -1
        Else
            lastActionID = dr.Item("lastactionid")
        End If
        isCheckedin = dr.Item("ischeckedin")
    End Sub

    ''' <summary>
    ''' Writes a one-line timestamped result into msg for the caller to show. The branch follows the
    ''' shared curEmployee's isCheckedin, so a checked-in card is checked out and any other card is
    ''' checked in.
    ''' </summary>
    Overloads Sub DoCheckAction(ByRef msg As String)
        If curEmployee.isCheckedin Then
            If curEmployee.CheckOut Then
                msg = Me.lastActionTime & " - Card: " & Me.cardID & "  Action: CHECK OUT Successful!"
            Else
                'Check out failed
                msg = Me.lastActionTime & " - Card: " & Me.cardID & "  Action: CHECK OUT Failed."
            End If
        Else 'check in
            If curEmployee.CheckIn Then
                msg = Me.lastActionTime & " - Card: " & Me.cardID & "  Action: CHECK IN Successful!"
            Else
                'Check in failed
                msg = Me.lastActionTime & " - Card: " & Me.cardID & "  Action: CHECK IN Failed."
            End If
        End If
    End Sub


    Public Function CheckOut() As Boolean
        Dim conn As IDbConnection
        Dim myDR As DataRow
        Dim retb As Boolean = False

        GlobalLib.InitDB(conn)
        ' Stamped before the lookup, so it changes even when the check-out fails.
        Me.lastActionTime = Now

        'Get LastActionId, then look for this ID in visit log.
        '-1 means no last action ID (not inserted after check in); if given, update log
        myDR = logTable.Rows.Find(Me.lastActionID)
        ' If no log row has the stored ID, the card stays checked in and False is returned, but
        ' the save below still runs.
        If myDR Is DBNull.Value Or myDR Is Nothing Then 'lastActionId is empty
            Me.isCheckedin = True
            retb = False
        Else ' Update Log
            myDR.Item("outtime") = Me.lastActionTime
            lastActionID = -1 'Reset ID
            Me.isCheckedin = False
            'Update info to card table
            Dim cardTableRow As DataRow = CheckCardId(Me.cardID)
            If Not cardTableRow Is Nothing Then
                cardTableRow.Item("lastactionid") = Me.lastActionID
                cardTableRow.Item("ischeckedin") = Me.isCheckedin
            End If
            retb = True
        End If
        ' Pushes pending edits in all three shared tables, including the outtime set above.
        MainLib.SaveEmployeesData(conn)
        conn.Close()

        Return retb

    End Function

    Public Function CheckIn() As Boolean

        Dim conn As IDbConnection
        Dim myid As Integer
        Dim retb As Boolean = False

        'Update lastActionTime
        GlobalLib.InitDB(conn)
        Me.lastActionTime = Now
        ' InsertNewLog returns the new row's ID, or 0 when the insert or the ID lookup fails (see
        ' GlobalLib.UpdateDBScalar).
        myid = EmployeeCardLib.InsertNewLog(conn, Me.cardID, Me.lastActionTime)
        If myid > 0 Then 'After insert of new log, if successful returns a row id; 0 when it failed
            Me.lastActionID = myid
            Me.isCheckedin = True
            'Update info to card table
            Dim cardTableRow As DataRow = CheckCardId(Me.cardID)
            If Not cardTableRow Is Nothing Then
                cardTableRow.Item("lastactionid") = Me.lastActionID
                cardTableRow.Item("ischeckedin") = Me.isCheckedin
            End If
            retb = True
        Else
            lastActionID = -1
            Me.isCheckedin = False
            retb = False
        End If
        ' The save must come first, because the reload replaces employeeTable, cardTable and
        ' logTable with fresh copies and would drop the unsaved cardTable edits.
        MainLib.SaveEmployeesData(conn)
        'NOTE THE MainLib Function is being used here.
        MainLib.LoadEmployeesData(conn)
        conn.Close()
        Return retb
    End Function

End Class

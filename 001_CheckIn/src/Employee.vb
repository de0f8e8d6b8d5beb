' Holds one employee's ID and names and answers questions about that employee from the shared
' employeeTable and cardTable. Data comes in through the full constructor or through
' ProcessEmployee from a DataRow. The card methods each filter cardTable on the current staffID
' and read only the first matching row, so staffID must be set before calling them.
' GetStatusString builds its label on top of isCheckedIn.
Option Explicit On

Public Class Employee

   ''' <summary>
   ''' -1 means no employee is loaded; ResetData puts it back to -1.
   ''' </summary>
   Private _staffID As Integer = -1
   Private _Fname As String = String.Empty
   Private _Lname As String = String.Empty

#Region "Constructors"

   Public Sub New()

   End Sub

   Public Sub New(ByVal id As Integer, ByVal fname As String, ByVal lname As String)
      _staffID = id
      _Fname = fname
      _Lname = lname
   End Sub

   Public Sub ResetData()
      staffID = -1
      _Fname = String.Empty
      _Lname = String.Empty
   End Sub

#End Region

#Region "PROPERTIES"

   Public Property staffID() As Integer
      Get
         Return _staffID
      End Get
      Set(ByVal value As Integer)
         _staffID = value
      End Set
   End Property

   Public Property Fname() As String
      Get
         Return _Fname
      End Get
      Set(ByVal value As String)
         _Fname = value
      End Set
   End Property

   Public Property Lname() As String
      Get
         Return _Lname
      End Get
      Set(ByVal value As String)
         _Lname = value
      End Set
   End Property

   Public ReadOnly Property FullName() As String
      Get
         ' Always includes the space, so empty names give " " rather than an empty string.
         Return _Fname & " " & _Lname
      End Get
   End Property

#End Region

#Region "METHODS"

   ''' <summary>
   ''' Expects columns named staffID, Fname and Lname; the values go through the property setters.
   ''' </summary>
   Public Sub ProcessEmployee(ByVal dr As DataRow)
      staffID = CInt(dr("staffID"))
      Fname = CType(dr("Fname"), String)
      Lname = CType(dr("Lname"), String)
   End Sub

   ' returns name of an employee given a staffID
   Public Function GetNameByID(ByVal id As String) As String

      Dim dr As DataRow
      Dim name As String = String.Empty

      ' Given: the employee's id
      dr = employeeTable.Rows.Find(id)

      ' get employee's name from id
      If Not dr Is Nothing Then
         ' Finds the row by primary key, so a missing id leaves name as an empty string.
         name = CStr(dr("Fname") & " " & dr("Lname"))
      End If

      ' Return: the employee's name
      Return name

   End Function

   ' named 'card' because "you can check in ANY card" 
   Public Function GetCardID() As String

      Dim card As DataRow()
      Dim id As String = String.Empty

      ' The filter is built by joining the number into the text, e.g. staffID 7 gives "staffID =
      ' 7".
      card = cardTable.Select("staffID = " & Me.staffID)
      If Not card Is Nothing And card.Length <> 0 Then
         id = CStr(card(0)("cardID"))
      End If

      ' Returns an empty string when no card row matches.
      Return id
   End Function

   Public Function GetWage() As Double

      Dim card As DataRow()
      Dim wage As Double = 0

      card = cardTable.Select("staffID = " & Me.staffID)
      If Not card Is Nothing And card.Length <> 0 Then
         wage = CType(card(0)("wage"), Double)
      End If

      ' Returns 0 when no card row matches.
      Return wage
   End Function

   Public Function isCheckedIn() As Boolean
      Dim card As DataRow()

      card = cardTable.Select("staffID = " & Me.staffID)
      ' Returns True only when a matching row exists and its first row's ischeckedin value
      ' converts to True.
      Return Not card Is Nothing And card.Length <> 0 AndAlso CBool(card(0)("ischeckedin"))

   End Function

   Public Function GetStatusString() As String
      If isCheckedIn() Then
         Return "CHECKED IN"
      Else
         Return "CHECKED OUT"
      End If
   End Function

   Public Function CreateNew() As Object

   End Function

#End Region

End Class

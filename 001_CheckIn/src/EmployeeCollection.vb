' Typed list of Employee objects over CollectionBase, with lookup by position, by reference and by
' staffID.
Imports System
Imports System.Collections
Imports Microsoft.VisualBasic
Imports System.Math

Public Class EmployeeCollection
    Inherits CollectionBase

    Public Sub Add(ByVal item As Employee)
        List.Add(item)
    End Sub
    Public Sub Remove(ByVal index As Integer)
        ' Out-of-range indexes are ignored instead of throwing.
        If index >= 0 And index < Count Then
            List.RemoveAt(index)
        End If
    End Sub

    Default Public ReadOnly Property item(ByVal index As Integer) As Employee
        Get
            Return CType(List.Item(index), Employee)
        End Get
    End Property

    Public ReadOnly Property indexOf(ByVal item As Employee) As Integer
        Get
            Return List.IndexOf(item)
        End Get
    End Property

    ''' <summary>
    ''' Scans the list in order and returns the first Employee with the given staffID. When none
    ''' matches, it returns a newly constructed Employee rather than Nothing, so callers never get a
    ''' null.
    ''' </summary>
    Public ReadOnly Property Find(ByVal id As Integer) As Employee
        Get
            Dim retEmp As New Employee
            Dim emp As Employee
            For Each emp In List
                If emp.staffID = id Then Return emp
            Next
            Return retEmp
        End Get
    End Property

End Class

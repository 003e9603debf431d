' SHELL - to be replaced: stand-in for InTheHand.AdoceNet over SQLite.
Imports System.ComponentModel

Namespace InTheHand.AdoceNet

    Public Enum LockType
        Optimistic
        OptimisticLock
        adLockOptimistic
        OpenDynamic
    End Enum

    Public Enum Bookmarks
        Beginning
    End Enum

    Public Class Connection
        Implements IDisposable
        Public Sub New()
        End Sub
        Public Sub Open()
        End Sub
        Public Sub Open(ByVal path As String)
        End Sub
        Public Sub Close()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
        Public ReadOnly Property State() As ConnectionState
            Get
                Return ConnectionState.Closed
            End Get
        End Property
        Public Property ConnectionString() As String
        Public Function Execute(ByVal sql As String) As Integer
            Return 0
        End Function
        Public Function ExecuteNonQuery(ByVal sql As String) As Integer
            Return 0
        End Function
    End Class

    Public Class Recordset
        Implements IDisposable, IEnumerable, IListSource
        Public Sub New()
        End Sub
        Public Sub Open(ByVal source As String, ByVal conn As Connection)
        End Sub
        Public Sub Open(ByVal source As String, ByVal conn As Connection, ByVal lock As LockType)
        End Sub
        Public Sub Close()
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return 0
            End Get
        End Property
        Public ReadOnly Property Fields() As FieldCollection
            Get
                Return Nothing
            End Get
        End Property
        Public Sub AddNew()
        End Sub
        Public Sub Update()
        End Sub
        Public Sub Delete()
        End Sub
        Public Sub MoveNext()
        End Sub
        Public Sub MovePrevious()
        End Sub
        Public Sub MoveFirst()
        End Sub
        Public Sub MoveLast()
        End Sub
        Public Sub Move(ByVal n As Integer, ByVal start As Bookmarks)
        End Sub
        Public ReadOnly Property EOF() As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property BOF() As Boolean
            Get
                Return True
            End Get
        End Property
        Public Property AbsolutePosition() As Integer
        Public ReadOnly Property Bookmark() As Object
            Get
                Return Nothing
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New ArrayList().GetEnumerator()
        End Function
        Public ReadOnly Property ContainsListCollection() As Boolean Implements IListSource.ContainsListCollection
            Get
                Return False
            End Get
        End Property
        Public Function GetList() As IList Implements IListSource.GetList
            Return New ArrayList()
        End Function
    End Class

    Public Class FieldCollection
        Default Public ReadOnly Property Item(ByVal name As String) As Field
            Get
                Return Nothing
            End Get
        End Property
        Default Public ReadOnly Property Item(ByVal index As Integer) As Field
            Get
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property Count() As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

    Public Class Field
        Public Property Value() As Object
        Public ReadOnly Property Name() As String
            Get
                Return ""
            End Get
        End Property
        Public ReadOnly Property Type() As DbType
            Get
                Return DbType.Object
            End Get
        End Property
        Public ReadOnly Property DefinedSize() As Integer
            Get
                Return 0
            End Get
        End Property
    End Class

End Namespace

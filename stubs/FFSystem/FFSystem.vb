' Stand-in for the client's FFSystem library: the exception type the screens catch and the
' keyed collection that clsMacroRepairCollection builds on.
Namespace FFSystem

    ''' <summary>An error raised by the business layer.</summary>
    <Serializable()>
    Public Class FFException
        Inherits Exception

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    ''' <summary>A 1-based collection whose items may carry a key; a key may be used once.</summary>
    <Serializable()>
    Public Class ffCollectionBase
        Implements IEnumerable

        Private ReadOnly m_Items As New List(Of Object)
        Private ReadOnly m_Keys As New List(Of String)

        Public Sub Add(ByVal item As Object)
            Add(Nothing, item)
        End Sub

        Public Sub Add(ByVal key As String, ByVal item As Object)
            If key IsNot Nothing AndAlso m_Keys.Contains(key) Then Throw New ArgumentException("The key is already in the collection: " & key)
            m_Keys.Add(key)
            m_Items.Add(item)
        End Sub

        Public Sub Remove(ByVal index As Integer)
            m_Keys.RemoveAt(index - 1)
            m_Items.RemoveAt(index - 1)
        End Sub

        Public Sub Clear()
            m_Keys.Clear()
            m_Items.Clear()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return m_Items.Count
            End Get
        End Property

        Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return m_Items(index - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_Items.GetEnumerator()
        End Function
    End Class

End Namespace

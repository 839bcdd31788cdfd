' Stand-in for the host framework library (InovarMais.Core.Bus): the in-session message bus.
Namespace InovarMais.Core.Bus

    Public Interface IHandle(Of T)
        ReadOnly Property Identity As String
        Sub React(message As T)
    End Interface

    ''' <summary>A message on the bus (no handler reads its source, so it is not kept).</summary>
    Public MustInherit Class MessageBase
        Protected Sub New(source As String)
        End Sub
    End Class

    ''' <summary>Every handler registered for a message type receives each message of that type published in the session.
    ''' Handlers are held weakly; disposed controls are dropped.</summary>
    Public NotInheritable Class Bus
        Private Shared ReadOnly _handlers As New Dictionary(Of Type, List(Of WeakReference))

        Public Shared Sub Register(Of T As MessageBase)(handler As IHandle(Of T))
            SyncLock _handlers
                Dim l As List(Of WeakReference) = Nothing
                If Not _handlers.TryGetValue(GetType(T), l) Then l = New List(Of WeakReference) : _handlers(GetType(T)) = l
                If Not l.Any(Function(w) w.Target Is handler) Then l.Add(New WeakReference(handler))
            End SyncLock
        End Sub

        Public Shared Sub Publish(Of T As MessageBase)(message As T)
            Dim targets As List(Of IHandle(Of T))
            SyncLock _handlers
                Dim l As List(Of WeakReference) = Nothing
                If Not _handlers.TryGetValue(GetType(T), l) Then Return
                l.RemoveAll(Function(w) Gone(w.Target))
                targets = l.Select(Function(w) DirectCast(w.Target, IHandle(Of T))).ToList()
            End SyncLock
            For Each h In targets
                If Not Gone(h) Then h.React(message)
            Next
        End Sub

        Private Shared Function Gone(h As Object) As Boolean
            Return h Is Nothing OrElse (TypeOf h Is System.Windows.Forms.Control AndAlso DirectCast(h, System.Windows.Forms.Control).IsDisposed)
        End Function
    End Class

End Namespace

' Stand-in for the Composite UI Application Block and its ObjectBuilder, which no registry here
' serves: a WorkItem with its state and services, a builder that fills <ServiceDependency>
' constructor parameters and properties and <CreateNew> properties, and the event broker that
' hands every <EventPublication> event to every <EventSubscription> method of the same topic.
Imports System.Reflection
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports Microsoft.Practices.ObjectBuilder

Namespace Global.Microsoft.Practices.CompositeUI

    <AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)> _
    Public Class ServiceDependencyAttribute
        Inherits Attribute
    End Class

    Public Class State
        Private ReadOnly _values As New Dictionary(Of String, Object)

        Default Public Property Item(ByVal key As String) As Object
            Get
                Dim value As Object = Nothing
                _values.TryGetValue(key, value)
                Return value
            End Get
            Set(ByVal value As Object)
                _values(key) = value
            End Set
        End Property
    End Class

    Public Class ServiceCollection
        Private ReadOnly _services As New Dictionary(Of Type, Object)

        Public Sub Add(Of TService)(ByVal service As TService)
            _services(GetType(TService)) = service
        End Sub

        Public Function [Get](Of TService)(Optional ByVal ensureExists As Boolean = False) As TService
            Return CType([Get](GetType(TService), ensureExists), TService)
        End Function

        Public Function [Get](ByVal serviceType As Type, ByVal ensureExists As Boolean) As Object
            Dim service As Object = Nothing
            ' CAB signals a missing required service with its own ServiceMissingException and also
            ' searches parent WorkItems. This stub throws InvalidOperationException and searches
            ' only this collection.
            If Not _services.TryGetValue(serviceType, service) AndAlso ensureExists Then
                Throw New InvalidOperationException("Service " & serviceType.FullName & " is not registered.")
            End If
            Return service
        End Function
    End Class

    ''' <summary>
    ''' The objects a WorkItem built. Adding one wires its events to the root's broker; removing
    ''' it takes them off again.
    ''' </summary>
    Public Class ItemCollection
        Private ReadOnly _workItem As WorkItem
        Private ReadOnly _items As New List(Of Object)

        Public Sub New(ByVal workItem As WorkItem)
            _workItem = workItem
        End Sub

        Public Function AddNew(Of T)() As T
            Return CType(Build(GetType(T)), T)
        End Function

        Public Sub Remove(ByVal item As Object)
            _items.Remove(item)
            _workItem.RootWorkItem.Broker.Unregister(item)
        End Sub

        Private Function Build(ByVal type As Type) As Object
            Dim ctor As ConstructorInfo = type.GetConstructors().OrderByDescending(Function(c) c.GetParameters().Length).First()
            Dim args As New List(Of Object)
            For Each parameter As ParameterInfo In ctor.GetParameters()
                args.Add(_workItem.Services.Get(parameter.ParameterType, True))
            Next
            Dim item As Object = ctor.Invoke(args.ToArray())
            For Each prop As PropertyInfo In type.GetProperties()
                If prop.IsDefined(GetType(ServiceDependencyAttribute), True) Then
                    prop.SetValue(item, _workItem.Services.Get(prop.PropertyType, True), Nothing)
                ElseIf prop.IsDefined(GetType(CreateNewAttribute), True) Then
                    prop.SetValue(item, Build(prop.PropertyType), Nothing)
                End If
            Next
            _items.Add(item)
            _workItem.RootWorkItem.Broker.Register(item)
            Return item
        End Function
    End Class

    ''' <summary>
    ''' The program has one WorkItem, the root; it hands itself to what asks for a WorkItem.
    ''' </summary>
    Public Class WorkItem
        Public ReadOnly State As New State()
        Public ReadOnly Services As New ServiceCollection()
        Public ReadOnly Items As ItemCollection
        Friend ReadOnly Broker As New EventBroker.EventBrokerService()

        Public Sub New()
            Items = New ItemCollection(Me)
            Services.Add(Of WorkItem)(Me)
        End Sub

        Public ReadOnly Property RootWorkItem() As WorkItem
            Get
                Return Me
            End Get
        End Property
    End Class

End Namespace

Namespace Global.Microsoft.Practices.CompositeUI.SmartParts

    <AttributeUsage(AttributeTargets.Class)> _
    Public Class SmartPartAttribute
        Inherits Attribute
    End Class

End Namespace

Namespace Global.Microsoft.Practices.ObjectBuilder

    <AttributeUsage(AttributeTargets.Property)> _
    Public Class CreateNewAttribute
        Inherits Attribute
    End Class

End Namespace

Namespace Global.Microsoft.Practices.CompositeUI.EventBroker

    Public Enum PublicationScope
        [Global]
        WorkItem
    End Enum

    Public Enum ThreadOption
        Publisher
        UserInterface
    End Enum

    <AttributeUsage(AttributeTargets.Event)> _
    Public Class EventPublicationAttribute
        Inherits Attribute
        Public ReadOnly Topic As String

        ''' <summary>
        ''' The scope argument is ignored here, unlike CAB, where a WorkItem-scoped publication
        ''' reaches only subscribers in the publishing WorkItem.
        ''' </summary>
        Public Sub New(ByVal topic As String, ByVal scope As PublicationScope)
            Me.Topic = topic
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Method)> _
    Public Class EventSubscriptionAttribute
        Inherits Attribute
        Public ReadOnly Topic As String
        Public Thread As ThreadOption

        Public Sub New(ByVal topic As String)
            Me.Topic = topic
        End Sub
    End Class

    ''' <summary>
    ''' Subscribers run on the publisher's thread, which for this program is the UI thread.
    ''' </summary>
    Friend Class EventBrokerService
        Private ReadOnly _subscribers As New List(Of KeyValuePair(Of String, KeyValuePair(Of Object, MethodInfo)))
        Private ReadOnly _publications As New List(Of KeyValuePair(Of Object, KeyValuePair(Of EventInfo, [Delegate])))

        Public Sub Register(ByVal item As Object)
            For Each method As MethodInfo In item.GetType().GetMethods()
                For Each subscription As EventSubscriptionAttribute In method.GetCustomAttributes(GetType(EventSubscriptionAttribute), True)
                    _subscribers.Add(New KeyValuePair(Of String, KeyValuePair(Of Object, MethodInfo))(subscription.Topic, New KeyValuePair(Of Object, MethodInfo)(item, method)))
                Next
            Next
            For Each evt As EventInfo In item.GetType().GetEvents()
                For Each publication As EventPublicationAttribute In evt.GetCustomAttributes(GetType(EventPublicationAttribute), True)
                    Dim handler As [Delegate] = [Delegate].CreateDelegate(evt.EventHandlerType, New Topic(Me, publication.Topic), GetType(Topic).GetMethod("Fire"))
                    evt.AddEventHandler(item, handler)
                    _publications.Add(New KeyValuePair(Of Object, KeyValuePair(Of EventInfo, [Delegate]))(item, New KeyValuePair(Of EventInfo, [Delegate])(evt, handler)))
                Next
            Next
        End Sub

        Public Sub Unregister(ByVal item As Object)
            _subscribers.RemoveAll(Function(s) s.Value.Key Is item)
            For Each publication In _publications.FindAll(Function(p) p.Key Is item)
                publication.Value.Key.RemoveEventHandler(item, publication.Value.Value)
            Next
            _publications.RemoveAll(Function(p) p.Key Is item)
        End Sub

        Private Sub Fire(ByVal topic As String, ByVal sender As Object, ByVal e As EventArgs)
            For Each subscriber In _subscribers.FindAll(Function(s) s.Key = topic)
                ' The first failing subscriber's exception is rethrown at once, and later
                ' subscribers do not run. CAB instead calls them all and then throws an
                ' EventTopicException holding the failures.
                Try
                    subscriber.Value.Value.Invoke(subscriber.Value.Key, New Object() {sender, e})
                Catch ex As TargetInvocationException
                    System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
                End Try
            Next
        End Sub

        Private Class Topic
            Private ReadOnly _broker As EventBrokerService
            Private ReadOnly _name As String

            Public Sub New(ByVal broker As EventBrokerService, ByVal name As String)
                _broker = broker
                _name = name
            End Sub

            Public Sub Fire(ByVal sender As Object, ByVal e As EventArgs)
                _broker.Fire(_name, sender, e)
            End Sub
        End Class
    End Class

End Namespace

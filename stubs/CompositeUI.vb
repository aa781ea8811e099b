' Stand-in for the Composite UI Application Block and ObjectBuilder: the attributes this panel
' carries and a WorkItem whose service collection the shell fills. Not the real library.
Namespace Microsoft.Practices.CompositeUI

    ''' <summary>Marks a constructor parameter or property that the builder fills from WorkItem.Services.</summary>
    <AttributeUsage(AttributeTargets.Parameter Or AttributeTargets.Property)>
    Public Class ServiceDependencyAttribute
        Inherits Attribute
    End Class

    ''' <summary>The container of a module's services.</summary>
    Public Class WorkItem
        Public ReadOnly Property Services As New ServiceCollection
    End Class

    ''' <summary>Services registered by the type they are asked for.</summary>
    Public Class ServiceCollection
        Private ReadOnly _services As New Dictionary(Of Type, Object)

        Public Sub Add(Of TService)(ByVal service As TService)
            _services.Add(GetType(TService), service)
        End Sub

        ''' <summary>Nothing when no such service is registered.</summary>
        Public Function [Get](Of TService)() As TService
            Return [Get](Of TService)(False)
        End Function

        ''' <summary>With ensureExists, a missing service throws instead of giving Nothing.</summary>
        Public Function [Get](Of TService)(ByVal ensureExists As Boolean) As TService
            Dim service As Object = Nothing
            If _services.TryGetValue(GetType(TService), service) Then Return DirectCast(service, TService)
            If ensureExists Then Throw New InvalidOperationException("Service " & GetType(TService).FullName & " is not registered.")
            Return Nothing
        End Function
    End Class

End Namespace

Namespace Microsoft.Practices.CompositeUI.SmartParts

    ''' <summary>Marks a view that a workspace can host.</summary>
    <AttributeUsage(AttributeTargets.Class)>
    Public Class SmartPartAttribute
        Inherits Attribute
    End Class

End Namespace

Namespace Microsoft.Practices.CompositeUI.EventBroker

    Public Enum PublicationScope
        [Global]
    End Enum

    ''' <summary>Names the topic under which an event is published.</summary>
    <AttributeUsage(AttributeTargets.Event)>
    Public Class EventPublicationAttribute
        Inherits Attribute

        ''' <summary>The shell subscribes to the presenter's events itself, so the topic is not kept.</summary>
        Public Sub New(ByVal topic As String, ByVal scope As PublicationScope)
        End Sub
    End Class

End Namespace

Namespace Microsoft.Practices.ObjectBuilder

    ''' <summary>Marks a property that the builder fills with a newly created object.</summary>
    <AttributeUsage(AttributeTargets.Property Or AttributeTargets.Parameter)>
    Public Class CreateNewAttribute
        Inherits Attribute
    End Class

End Namespace

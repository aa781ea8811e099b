' Stand-in for the client's infrastructure library: unit access, event data, the bindable
' client list and the entity translator. Not the real library.
Namespace TALMEBEX.Infrastructure.Interface

    ''' <summary>What the login user may do with one unit of the application.</summary>
    Public Interface IUnitAccess
        ReadOnly Property CanEdit As Boolean
    End Interface

    ''' <summary>Event data of one value.</summary>
    Public Class EventArgs(Of T)
        Inherits System.EventArgs

        Public Sub New(ByVal data As T)
            Me.Data = data
        End Sub

        Public ReadOnly Property Data As T
    End Class

    ''' <summary>Event data of two values.</summary>
    Public Class EventArgs(Of T1, T2)
        Inherits System.EventArgs

        Public Sub New(ByVal data1 As T1, ByVal data2 As T2)
            Me.Data1 = data1
            Me.Data2 = data2
        End Sub

        Public ReadOnly Property Data1 As T1
        Public ReadOnly Property Data2 As T2
    End Class

End Namespace

Namespace TALMEBEX.Infrastructure.Interface.BusinessEntities

    ''' <summary>A list that binds to controls.</summary>
    Public Class ClientList(Of T)
        Inherits System.ComponentModel.BindingList(Of T)

        ''' <summary>The first item whose named properties equal the given values, else Nothing.</summary>
        Public Function FindFirstInTheList(ByVal criteria As Hashtable) As T
            For Each item As T In Me
                If criteria.Keys.Cast(Of String)().All(Function(name) Object.Equals(GetType(T).GetProperty(name).GetValue(item, Nothing), criteria(name))) Then
                    Return item
                End If
            Next
            Return Nothing
        End Function
    End Class

End Namespace

Namespace TALMEBEX.Infrastructure.Interface.Services

    ''' <summary>Turns service business objects into client entities.</summary>
    Public Interface IEntityTranslatorService
        Function Translate(Of T)(ByVal source As Object) As T
    End Interface

    ''' <summary>
    ''' Copies the properties that source and target share by name. A target list named cX is
    ''' filled from the source's array X, each item translated the same way.
    ''' </summary>
    Public Class EntityTranslatorService
        Implements IEntityTranslatorService

        Public Function Translate(Of T)(ByVal source As Object) As T Implements IEntityTranslatorService.Translate
            Return DirectCast(Translate(GetType(T), source), T)
        End Function

        Private Function Translate(ByVal targetType As Type, ByVal source As Object) As Object
            Dim target As Object = Activator.CreateInstance(targetType)
            For Each targetProperty As System.Reflection.PropertyInfo In targetType.GetProperties()
                Dim sourceProperty As System.Reflection.PropertyInfo = source.GetType().GetProperty(targetProperty.Name)
                If sourceProperty IsNot Nothing Then
                    targetProperty.SetValue(target, sourceProperty.GetValue(source, Nothing), Nothing)
                ElseIf targetProperty.Name.StartsWith("c") AndAlso GetType(IList).IsAssignableFrom(targetProperty.PropertyType) Then
                    sourceProperty = source.GetType().GetProperty(targetProperty.Name.Substring(1))
                    If sourceProperty Is Nothing Then Continue For
                    Dim list As IList = CType(Activator.CreateInstance(targetProperty.PropertyType), IList)
                    Dim itemType As Type = targetProperty.PropertyType.GetGenericArguments()(0)
                    For Each item As Object In CType(sourceProperty.GetValue(source, Nothing), IEnumerable)
                        list.Add(Translate(itemType, item))
                    Next
                    targetProperty.SetValue(target, list, Nothing)
                End If
            Next
            Return target
        End Function
    End Class

End Namespace

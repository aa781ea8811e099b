' Stand-in for the system-parameter module: parameters come from the data file.
' Not the real module.
Namespace TALMEBEX.SystemParameterController.[Interface].BusinessEntities

    Public Class cSystemParameter
        Public Property IntegerValue As Integer?
        Public Property CharacterValue As String
    End Class

End Namespace

Namespace TALMEBEX.SystemParameterController.[Interface].Services

    Public Interface ISystemParameterService
        Function GetSystemParameter(ByVal name As String) As BusinessEntities.cSystemParameter
    End Interface

End Namespace

Namespace TALMEBEX.SystemParameterController

    Public Class SystemParameterService
        Implements [Interface].Services.ISystemParameterService

        Private ReadOnly _data As XElement

        Public Sub New(ByVal data As XElement)
            _data = data
        End Sub

        ''' <summary>Nothing for a name the data does not hold.</summary>
        Public Function GetSystemParameter(ByVal name As String) As [Interface].BusinessEntities.cSystemParameter _
            Implements [Interface].Services.ISystemParameterService.GetSystemParameter
            Dim parameter As XElement = _data.<parameters>.<parameter>.FirstOrDefault(Function(p) p.@name = name)
            If parameter Is Nothing Then Return Nothing
            Return New [Interface].BusinessEntities.cSystemParameter With {
                .IntegerValue = CType(parameter.Attribute("integer"), Integer?), .CharacterValue = parameter.@character}
        End Function
    End Class

End Namespace

' Stand-in for the security module: unit permissions come from the data file.
' Not the real module.
Namespace TALMEBEX.SecurityController.[Interface].Services

    Public Interface ISecurityService
        Function GetUnitPermission(ByVal unitName As String, ByVal laId As Guid, ByVal clinicId As Guid) As Infrastructure.Interface.IUnitAccess
    End Interface

End Namespace

Namespace TALMEBEX.SecurityController

    Public Class SecurityService
        Implements [Interface].Services.ISecurityService

        Private ReadOnly _data As XElement

        Public Sub New(ByVal data As XElement)
            _data = data
        End Sub

        ''' <summary>Nothing where the data holds no permission for the unit at that agency and clinic.</summary>
        Public Function GetUnitPermission(ByVal unitName As String, ByVal laId As Guid, ByVal clinicId As Guid) As Infrastructure.Interface.IUnitAccess _
            Implements [Interface].Services.ISecurityService.GetUnitPermission
            Dim permission As XElement = _data.<permissions>.<permission>.FirstOrDefault(Function(p) _
                p.@unit = unitName AndAlso New Guid(p.@agency) = laId AndAlso New Guid(p.@clinic) = clinicId)
            If permission Is Nothing Then Return Nothing
            Return New UnitAccess(CBool(permission.@canEdit))
        End Function

        Private Class UnitAccess
            Implements Infrastructure.Interface.IUnitAccess

            Public Sub New(ByVal canEdit As Boolean)
                Me.CanEdit = canEdit
            End Sub

            Public ReadOnly Property CanEdit As Boolean Implements Infrastructure.Interface.IUnitAccess.CanEdit
        End Class
    End Class

End Namespace

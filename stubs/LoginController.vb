' Stand-in for the login module: the login user's agency, clinic and staff ID come from the
' data file. Not the real module.
Namespace TALMEBEX.LoginController.[Interface].BusinessEntities

    Public Class cUserApplicationSetting
        Public Property LAID As Guid
        Public Property ClinicID As Guid
    End Class

End Namespace

Namespace TALMEBEX.LoginController.[Interface].Services

    Public Interface ILoginService
        Function GetUserApplicationSetting() As BusinessEntities.cUserApplicationSetting
        Function GetStfpID() As Guid
    End Interface

End Namespace

Namespace TALMEBEX.LoginController

    Public Class LoginService
        Implements [Interface].Services.ILoginService

        Private ReadOnly _login As XElement

        Public Sub New(ByVal data As XElement)
            _login = data.<login>.Single()
        End Sub

        Public Function GetUserApplicationSetting() As [Interface].BusinessEntities.cUserApplicationSetting _
            Implements [Interface].Services.ILoginService.GetUserApplicationSetting
            Return New [Interface].BusinessEntities.cUserApplicationSetting With {.LAID = New Guid(_login.@agency), .ClinicID = New Guid(_login.@clinic)}
        End Function

        Public Function GetStfpID() As Guid Implements [Interface].Services.ILoginService.GetStfpID
            Return New Guid(_login.@staffId)
        End Function
    End Class

End Namespace

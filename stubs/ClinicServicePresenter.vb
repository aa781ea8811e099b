' Stand-in for the clinic-services view module's presenter base: the view, the WorkItem, the
' host's save and close, unit access, and status and messages shown on the base form.
' Not the real class.
Imports TALMEBEX.ErrorMessageController.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Interface.BusinessEntities

Namespace TALMEBEX.CSViewModule

    Public Class ClinicServicePresenter(Of TView)

        Public Property View As TView
        Public Property WorkItem As Microsoft.Practices.CompositeUI.WorkItem

        Public Overridable Sub OnViewReady()
        End Sub

        ''' <summary>The host's Save: the presenter saves and tells whether it did.</summary>
        Public Function OnSave() As Boolean
            Return Save()
        End Function

        ''' <summary>The host's Close: the presenter lets go of what it holds before the window closes.</summary>
        Public Sub OnCloseView()
            PrepareToClose()
        End Sub

        Protected Overridable Sub PrepareToClose()
        End Sub

        Protected Overridable Function Save() As Boolean
            Return True
        End Function

        ''' <summary>The login user's access to the unit, at the login agency and clinic.</summary>
        Public Function GetAccess(ByVal unitName As String) As IUnitAccess
            Dim setting As LoginController.Interface.BusinessEntities.cUserApplicationSetting = _
                WorkItem.Services.Get(Of LoginController.Interface.Services.ILoginService)(True).GetUserApplicationSetting()
            Return WorkItem.Services.Get(Of SecurityController.Interface.Services.ISecurityService)(True) _
                .GetUnitPermission(unitName, setting.LAID, setting.ClinicID)
        End Function

        Protected Sub DisplayStatus(ByVal status As String)
            Form.ShowStatus(status)
        End Sub

        Protected Sub DisplayErrorMessages(ByVal messages As ClientList(Of cErrorMessage))
            Form.ShowMessages(messages.Select(Function(message) message.PublicErrorDc))
        End Sub

        ''' <summary>The host adds no menu items for this module's views, so none are left to remove.</summary>
        Protected Sub RemoveMenuItems()
        End Sub

        Private ReadOnly Property Form As Infrastructure.Layout.BaseClass_Form
            Get
                Return DirectCast(CObj(View), Infrastructure.Layout.BaseClass_Form)
            End Get
        End Property

    End Class

End Namespace

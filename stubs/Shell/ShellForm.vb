' Stand-in for the host program that loads this module: it registers the stand-in services,
' builds the Retrieve Participant presenter and view as ObjectBuilder would, hosts the view in a
' window with Save and Close, and shows in a list what the panel's published events ask for.
' Not the real shell.
Imports Microsoft.Practices.CompositeUI
Imports TALMEBEX.ClinicServices.RetrieveParticipant
Imports TALMEBEX.ClinicServicesDataModule.Interface.Services

Public Class ShellForm
    Inherits Form

    Private ReadOnly lstRequests As New ListBox With {.Name = "lstRequests", .Dock = DockStyle.Bottom, .Height = 70}

    <STAThread()>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New ShellForm(XElement.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ClinicData.xml"))))
    End Sub

    Public Sub New(ByVal data As XElement)
        Text = "Clinic Services"
        ClientSize = New Drawing.Size(820, 720)

        WorkItem = New WorkItem
        With WorkItem.Services
            .Add(Of ErrorMessageController.Interface.Services.IErrorMessageService)(New ErrorMessageController.ErrorMessageService(data))
            .Add(Of LAClinicCountiesController.Interface.Services.ILocalAgencyService)(New LAClinicCountiesController.LocalAgencyService(data))
            .Add(Of LoginController.Interface.Services.ILoginService)(New LoginController.LoginService(data))
            .Add(Of CodeController.Interface.Services.ICodeService)(New CodeController.CodeService(data))
            .Add(Of SystemParameterController.Interface.Services.ISystemParameterService)(New SystemParameterController.SystemParameterService(data))
            .Add(Of SecurityController.Interface.Services.ISecurityService)(New SecurityController.SecurityService(data))
            .Add(Of IClinicServicesDataModuleService)(New ClinicServicesDataModule.ClinicServicesDataModuleService(data))
            .Add(Of ClinicProxyService.IClinicProxyService)(New ClinicProxyService.ClinicWebService(data))
            .Add(Of Infrastructure.Interface.Services.IEntityTranslatorService)(New Infrastructure.Interface.Services.EntityTranslatorService)
        End With

        ' ObjectBuilder's part: the presenter's service dependencies, then the view's CreateNew presenter.
        Presenter = New RetrieveParticipantPresenter(WorkItem.Services.Get(Of ClinicProxyService.IClinicProxyService)(True),
                                                     WorkItem.Services.Get(Of Infrastructure.Interface.Services.IEntityTranslatorService)(True))
        With Presenter
            .WorkItem = WorkItem
            .LAClinicCountiesService = WorkItem.Services.Get(Of LAClinicCountiesController.Interface.Services.ILocalAgencyService)(True)
            .LoginService = WorkItem.Services.Get(Of LoginController.Interface.Services.ILoginService)(True)
            .CodeService = WorkItem.Services.Get(Of CodeController.Interface.Services.ICodeService)(True)
            .SystemParmService = WorkItem.Services.Get(Of SystemParameterController.Interface.Services.ISystemParameterService)(True)
            .ErrorMessageService = WorkItem.Services.Get(Of ErrorMessageController.Interface.Services.IErrorMessageService)(True)
            .ClinicServiceDataModule = WorkItem.Services.Get(Of IClinicServicesDataModuleService)(True)
        End With
        View = New RetrieveParticipant With {.Presenter = Presenter, .FormBorderStyle = FormBorderStyle.None, .Dock = DockStyle.Fill}

        ' The event broker's part: the topics the presenter publishes.
        AddHandler Presenter.OnShowFamily, Sub() Report("Family intake: family " & FamilyMembers())
        AddHandler Presenter.OnSelectNode, Sub() Report("Family node selected")
        AddHandler Presenter.LoadRetrieveParticipants, Sub(sender, e) Report("Family search ID set: " & e.Data.ToString())
        AddHandler Presenter.StateWideSketchPopUp, Sub(sender, e) Report(String.Format("Participant sketch asked for: person {0} (walk-in transfer {1})", e.Data1, e.Data2))

        Dim btnSave As New Button With {.Name = "btnSave", .Text = "Save"}
        Dim btnClose As New Button With {.Name = "btnClose", .Text = "Close"}
        AddHandler btnSave.Click, Sub() Report("Saved family " & FamilyMembers() & "; the panel's Save returned " & Presenter.OnSave().ToString())
        AddHandler btnClose.Click, Sub() Close()
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        buttons.Controls.AddRange(New Control() {btnSave, btnClose})

        Controls.AddRange(New Control() {View, buttons, lstRequests})
        View.Show()
    End Sub

    Public ReadOnly Property WorkItem As WorkItem
    Public ReadOnly Property Presenter As RetrieveParticipantPresenter
    Public ReadOnly Property View As RetrieveParticipant

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        Presenter.OnCloseView()
        Report("Closed")
        MyBase.OnFormClosing(e)
    End Sub

    Private Function FamilyMembers() As String
        Dim family As ClinicServicesDataModule.Interface.BusinessEntities.cBenefitFamily = WorkItem.Services.Get(Of IClinicServicesDataModuleService)(True).BenefitFamily
        Return family.FFFamilyID & ", members " & String.Join(", ", family.cFamilyMemberList.Select(Function(member) member.FFMemberID))
    End Function

    Private Sub Report(ByVal request As String)
        lstRequests.Items.Add(request)
        lstRequests.TopIndex = lstRequests.Items.Count - 1
    End Sub

End Class

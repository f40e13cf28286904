Imports Microsoft.Practices.CompositeUI
Imports TALMEBEX.Infrastructure.Interface.Services
Imports TALMEBEX.Infrastructure.Library
Imports TALMEBEX.SystemAdmin.SystemWide.NewClinic

''' <summary>
''' Builds the root WorkItem and its services, creates the shell, loads the modules, and then runs
''' the shell as the main form.
''' </summary>
Public Module Program

    <STAThread()> _
    Public Sub Main()
        Application.EnableVisualStyles()
        ' Start runs to completion first, and the application ends when the shell it returns is
        ' closed.
        Application.Run(Start())
    End Sub

    Public Function Start() As ShellForm
        Dim rootWorkItem As New WorkItem()
        ' Services are registered before the shell and modules are created, so ServiceDependency
        ' lookups during their build-up can find them.
        rootWorkItem.Services.Add(Of IEntityTranslatorService)(New EntityTranslatorService())
        rootWorkItem.Services.Add(Of SystemAdminProxyService.ISystemAdminProxyService)(New SystemAdminProxyService.SystemAdminProxy())
        rootWorkItem.Services.Add(Of LAClinicCountiesController.Interface.Services.ILocalAgencyService)(New LAClinicCountiesController.Services.LocalAgencyService())
        rootWorkItem.Services.Add(Of CacheConfigController.Interface.Services.ICacheConfigService)(New CacheConfigController.Services.CacheConfigService())
        rootWorkItem.Services.Add(Of CodeController.Interface.Services.ICodeService)(New CodeController.Services.CodeService())
        rootWorkItem.Services.Add(Of ZipCodeLookUpController.Interface.Services.IZipCodeService)(New ZipCodeLookUpController.Services.ZipCodeService())
        rootWorkItem.Services.Add(Of ErrorMessageController.Interface.Services.IErrorMessageService)(New ErrorMessageController.Services.ErrorMessageService())
        rootWorkItem.Services.Add(Of SecurityController.Interface.Services.ISecurityService)(New SecurityController.Services.SecurityService())
        rootWorkItem.Services.Add(Of LoginController.Interface.Services.ILoginService)(New LoginController.Services.LoginService())
        rootWorkItem.Services.Add(Of SystemParameterController.Interface.Services.ISystemParameterService)(New SystemParameterController.Services.SystemParameterService())

        ' The shell receives the root WorkItem through its constructor and is kept in Items under
        ' the ID "Shell".
        Dim shell As ShellForm = rootWorkItem.Items.AddNew(Of ShellForm)("Shell")
        ' ModuleInitializer is built up in the same WorkItem, and its Load runs before
        ' Application.Run shows the form.
        rootWorkItem.Items.AddNew(Of ModuleInitializer)().Load()
        Return shell
    End Function

End Module

Imports System.Configuration

''' <summary>
''' The designer's settings, read from the running program's appSettings:
''' LoadConfigFileOnStartup (default True) and DefaultConfigFile (default "").
''' </summary>
Friend Class StepDesignConfig

    Public Shared ReadOnly Instance As New StepDesignConfig()

    ''' <summary>The file name of the user's own configuration file.</summary>
    Public Const DefaultConfigFileName As String = "StepDesignConfig.xml"

    Private Sub New()
        Dim sLoad As String = ConfigurationManager.AppSettings("LoadConfigFileOnStartup")
        LoadConfigFileOnStartup = sLoad Is Nothing OrElse CBool(sLoad)
        DefaultConfigFile = If(ConfigurationManager.AppSettings("DefaultConfigFile"), "")
    End Sub

    Public ReadOnly Property LoadConfigFileOnStartup As Boolean
    Public ReadOnly Property DefaultConfigFile As String

End Class

Friend Class TAMCommon

    ''' <summary>
    ''' The user's folder for the designer's files, under the user's application data folder;
    ''' made when missing.
    ''' </summary>
    Public Shared ReadOnly Property CurrentUserXmlPath() As String
        Get
            Dim sPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TaskAssistantSDK")
            IO.Directory.CreateDirectory(sPath)
            Return sPath
        End Get
    End Property

End Class

''' <summary>
''' The open and save file dialogs; each returns the chosen path, or "" when cancelled.
''' </summary>
Friend Class CommonDlgSupport

    Public Const XMLFILEFILTER As String = "XML files (*.xml)|*.xml|All files (*.*)|*.*"

    Public Shared Function OpenFile(ByVal owner As IWin32Window, ByVal sTitle As String, ByVal sFilter As String) As String
        Using dlg As New OpenFileDialog()
            Return ShowFileDialog(dlg, owner, sTitle, sFilter)
        End Using
    End Function

    Public Shared Function SaveFileAs(ByVal owner As IWin32Window, ByVal sTitle As String, ByVal sFilter As String) As String
        Using dlg As New SaveFileDialog()
            Return ShowFileDialog(dlg, owner, sTitle, sFilter)
        End Using
    End Function

    Private Shared Function ShowFileDialog(ByVal dlg As FileDialog, ByVal owner As IWin32Window, ByVal sTitle As String, ByVal sFilter As String) As String
        dlg.Title = sTitle
        dlg.Filter = sFilter
        If dlg.ShowDialog(owner) = DialogResult.OK Then Return dlg.FileName
        Return ""
    End Function

End Class

''' <summary>
''' The product's version and build, from the registry key below (values Version and Build), else
''' from this assembly's version.
''' </summary>
Friend Class TAMRegistryHelper

    Private Const ProductKey As String = "HKEY_CURRENT_USER\Software\TaskAssistantSDK"

    Public Function GetMajorMinorProductVersion() As String
        Return ReadValue("Version", GetType(TAMRegistryHelper).Assembly.GetName().Version.ToString(2))
    End Function

    Public Function GetBuildNumber() As String
        Return ReadValue("Build", CStr(GetType(TAMRegistryHelper).Assembly.GetName().Version.Build))
    End Function

    ' GetValue gives Nothing when the key is missing, and the default when only the value is.
    Private Shared Function ReadValue(ByVal sValueName As String, ByVal sDefault As String) As String
        Return CStr(If(Microsoft.Win32.Registry.GetValue(ProductKey, sValueName, sDefault), sDefault))
    End Function

End Class

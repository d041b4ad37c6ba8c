Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' The project's strings, read from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Esri.Apf.Apps.TaskAssistantSDK.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property sAboutBuild() As String
            Get
                Return ResourceManager.GetString("sAboutBuild")
            End Get
        End Property

        Friend ReadOnly Property sAboutSD1() As String
            Get
                Return ResourceManager.GetString("sAboutSD1")
            End Get
        End Property

        Friend ReadOnly Property sAboutSD2() As String
            Get
                Return ResourceManager.GetString("sAboutSD2")
            End Get
        End Property

        Friend ReadOnly Property sAboutSD3() As String
            Get
                Return ResourceManager.GetString("sAboutSD3")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileAppendMsg() As String
            Get
                Return ResourceManager.GetString("sConfigFileAppendMsg")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileBrowseMsg() As String
            Get
                Return ResourceManager.GetString("sConfigFileBrowseMsg")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileNotFoundError() As String
            Get
                Return ResourceManager.GetString("sConfigFileNotFoundError")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileOpenMsg() As String
            Get
                Return ResourceManager.GetString("sConfigFileOpenMsg")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileReadError() As String
            Get
                Return ResourceManager.GetString("sConfigFileReadError")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileReadErrorCaption() As String
            Get
                Return ResourceManager.GetString("sConfigFileReadErrorCaption")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileSaveCaption() As String
            Get
                Return ResourceManager.GetString("sConfigFileSaveCaption")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileSaveError() As String
            Get
                Return ResourceManager.GetString("sConfigFileSaveError")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileSaveErrorCaption() As String
            Get
                Return ResourceManager.GetString("sConfigFileSaveErrorCaption")
            End Get
        End Property

        Friend ReadOnly Property sConfigFileVersionReadError() As String
            Get
                Return ResourceManager.GetString("sConfigFileVersionReadError")
            End Get
        End Property

        Friend ReadOnly Property sStepCopyCaption() As String
            Get
                Return ResourceManager.GetString("sStepCopyCaption")
            End Get
        End Property

        Friend ReadOnly Property sStepCopyError() As String
            Get
                Return ResourceManager.GetString("sStepCopyError")
            End Get
        End Property

        Friend ReadOnly Property sStepCopyErrorCaption() As String
            Get
                Return ResourceManager.GetString("sStepCopyErrorCaption")
            End Get
        End Property

        Friend ReadOnly Property sStepCopyPasteMsg() As String
            Get
                Return ResourceManager.GetString("sStepCopyPasteMsg")
            End Get
        End Property

        Friend ReadOnly Property sStepDesignerVersion() As String
            Get
                Return ResourceManager.GetString("sStepDesignerVersion")
            End Get
        End Property

        Friend ReadOnly Property sStepNum() As String
            Get
                Return ResourceManager.GetString("sStepNum")
            End Get
        End Property

        Friend ReadOnly Property sStepPasteCaption() As String
            Get
                Return ResourceManager.GetString("sStepPasteCaption")
            End Get
        End Property

        Friend ReadOnly Property sStepPasteCaption2() As String
            Get
                Return ResourceManager.GetString("sStepPasteCaption2")
            End Get
        End Property

        Friend ReadOnly Property sStepPasteError() As String
            Get
                Return ResourceManager.GetString("sStepPasteError")
            End Get
        End Property

        Friend ReadOnly Property sStepPasteError2() As String
            Get
                Return ResourceManager.GetString("sStepPasteError2")
            End Get
        End Property

        Friend ReadOnly Property sStepPasteErrorCaption() As String
            Get
                Return ResourceManager.GetString("sStepPasteErrorCaption")
            End Get
        End Property

        Friend ReadOnly Property sStepPastePropertiesCaption() As String
            Get
                Return ResourceManager.GetString("sStepPastePropertiesCaption")
            End Get
        End Property

    End Module

End Namespace

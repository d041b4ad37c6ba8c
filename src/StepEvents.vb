''' <summary>
''' Hands a step to the handlers of a step event.
''' </summary>
Public Class StepEventArgs
    Inherits EventArgs

    Public Sub New(ByVal pStepInfo As StepInfo)
        StepInfo = pStepInfo
    End Sub

    Public ReadOnly Property StepInfo As StepInfo

End Class

''' <summary>
''' Hands the step before and after an edit, undo or reset to the handlers.
''' </summary>
Public Class StepEditEventArgs
    Inherits EventArgs

    Public Sub New(ByVal pOldStepInfo As StepInfo, ByVal pNewStepInfo As StepInfo, ByVal bSaved As Boolean)
        OldStepInfo = pOldStepInfo
        NewStepInfo = pNewStepInfo
        Saved = bSaved
    End Sub

    Public ReadOnly Property OldStepInfo As StepInfo
    Public ReadOnly Property NewStepInfo As StepInfo
    Public ReadOnly Property Saved As Boolean

End Class

''' <summary>
''' Hands a changed step, the name of the value changed ("All" for the whole step) and the new
''' value to the handlers.
''' </summary>
Public Class StepPropertyEventArgs
    Inherits EventArgs

    Public Sub New(ByVal pStepInfo As StepInfo, ByVal sPropertyChanged As String, ByVal value As Object)
        StepInfo = pStepInfo
        PropertyChanged = sPropertyChanged
        Me.Value = value
    End Sub

    Public ReadOnly Property StepInfo As StepInfo
    Public ReadOnly Property PropertyChanged As String
    Public ReadOnly Property Value As Object

End Class

''' <summary>
''' Marks a property shown for the root task and for a step not yet placed in the tree.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> _
Public NotInheritable Class AlwaysVisibleAttribute
    Inherits Attribute
End Class

''' <summary>
''' Marks a property shown for a step while the host edits with edit templates.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> _
Public NotInheritable Class TemplateEditingAttribute
    Inherits Attribute
End Class

''' <summary>
''' Marks a property shown for a step while the host edits with edit tasks.
''' </summary>
<AttributeUsage(AttributeTargets.Property)> _
Public NotInheritable Class TaskEditingAttribute
    Inherits Attribute
End Class

''' <summary>
''' The pieces of the step XML that goes through the clipboard and drag and drop.
''' </summary>
Public NotInheritable Class StepInfoGlobal
    Public Const sHEADER As String = "<?xml version=""1.0"" encoding=""utf-8""?>" & vbCrLf & "<root>" & vbCrLf
    Public Const sFOOTER As String = "</root>" & vbCrLf
    Public Const sIndentChar As Char = " "c
    Public Const Indent As Integer = 2
    Public Shared ReadOnly sTab As String = New String(sIndentChar, Indent)
End Class

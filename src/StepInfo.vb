Imports System.ComponentModel

''' <summary>
''' The workflow values of a step, which CopyStepInfo copies from one step to another.
''' </summary>
Public Interface IStepInfoWorkflow
    Property Name() As String
    Property UsingEditTemplates() As Boolean
    Property UsingClassicSnapping() As Boolean
    Property ConstructionTool() As String
    Property EditTask() As String
End Interface

''' <summary>
''' The host that shows the task's steps: its desktop edit modes.
''' </summary>
Public Interface ITaskAssistantControlHost
    Function UsingEditTemplates() As Boolean
    Function UsingClassicSnapping() As Boolean
End Interface

''' <summary>
''' One step of a workflow task. Each workflow value carries the attributes of the groups that
''' show it; StepPropertyGrid shows one group at a time.
''' </summary>
Public Class StepInfo
    Implements IStepInfoWorkflow, ICloneable

    ''' <summary>
    ''' Raised by a setter before the new value is stored, so a handler can still snapshot the
    ''' step as it was.
    ''' </summary>
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As StepPropertyEventArgs)
    ''' <summary>
    ''' Raised before the choices of an item (construction tool, edit task) are listed.
    ''' </summary>
    Public Event BeforeEditingItem(ByVal sender As Object)

    Private msName As String
    Private mbUsingEditTemplates As Boolean = True
    Private mbUsingClassicSnapping As Boolean = False
    Private msConstructionTool As String
    Private msEditTask As String
    Private mpTreeNode As TreeNode
    Private msLastEditLabel As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal sName As String)
        msName = sName
    End Sub

    Public Sub New(ByVal pStepInfo As StepInfo)
        CopyStepInfo(pStepInfo)
        msLastEditLabel = pStepInfo.LastEditLabel
    End Sub

    ''' <summary>
    ''' Reads the step from a task_step or root_task element.
    ''' </summary>
    Public Sub New(ByVal node As Xml.XmlNode)
        PopulateFromWorkflowXmlNode(node)
    End Sub

    <AlwaysVisible(), TemplateEditing(), TaskEditing(), Description("The name of the step.")> _
    Public Property Name() As String Implements IStepInfoWorkflow.Name
        Get
            Return msName
        End Get
        Set(ByVal Value As String)
            If Changing("Name", msName, Value) Then msName = Value
        End Set
    End Property

    <AlwaysVisible(), Description("Whether the desktop edits with edit templates.")> _
    Public Property UsingEditTemplates() As Boolean Implements IStepInfoWorkflow.UsingEditTemplates
        Get
            Return mbUsingEditTemplates
        End Get
        Set(ByVal Value As Boolean)
            If Changing("UsingEditTemplates", mbUsingEditTemplates, Value) Then mbUsingEditTemplates = Value
        End Set
    End Property

    <AlwaysVisible(), Description("Whether the desktop uses classic snapping.")> _
    Public Property UsingClassicSnapping() As Boolean Implements IStepInfoWorkflow.UsingClassicSnapping
        Get
            Return mbUsingClassicSnapping
        End Get
        Set(ByVal Value As Boolean)
            If Changing("UsingClassicSnapping", mbUsingClassicSnapping, Value) Then mbUsingClassicSnapping = Value
        End Set
    End Property

    <TemplateEditing(), TypeConverter(GetType(ConstructionToolConverter)), Description("The construction tool of the step.")> _
    Public Property ConstructionTool() As String Implements IStepInfoWorkflow.ConstructionTool
        Get
            Return msConstructionTool
        End Get
        Set(ByVal Value As String)
            If Changing("ConstructionTool", msConstructionTool, Value) Then msConstructionTool = Value
        End Set
    End Property

    <TaskEditing(), TypeConverter(GetType(EditTaskConverter)), Description("The edit task of the step.")> _
    Public Property EditTask() As String Implements IStepInfoWorkflow.EditTask
        Get
            Return msEditTask
        End Get
        Set(ByVal Value As String)
            If Changing("EditTask", msEditTask, Value) Then msEditTask = Value
        End Set
    End Property

    ''' <summary>
    ''' The node of the host's tree that holds the step: Nothing for a step not yet placed, a node
    ''' with no parent for the root task.
    ''' </summary>
    <Browsable(False)> _
    Public Property TreeNode() As TreeNode
        Get
            Return mpTreeNode
        End Get
        Set(ByVal Value As TreeNode)
            mpTreeNode = Value
        End Set
    End Property

    ''' <summary>
    ''' The name of the workflow value changed last.
    ''' </summary>
    <Browsable(False)> _
    Public ReadOnly Property LastEditLabel() As String
        Get
            Return msLastEditLabel
        End Get
    End Property

    ''' <summary>
    ''' True when the value differs; then the change is announced before the caller stores it.
    ''' </summary>
    Private Function Changing(ByVal sProperty As String, ByVal oldValue As Object, ByVal newValue As Object) As Boolean
        If Object.Equals(oldValue, newValue) Then Return False
        msLastEditLabel = sProperty
        RaiseEvent PropertyChanged(Me, New StepPropertyEventArgs(Me, sProperty, newValue))
        Return True
    End Function

    Friend Sub OnBeforeEditingItem()
        RaiseEvent BeforeEditingItem(Me)
    End Sub

    ''' <summary>
    ''' Copies every workflow value, raising no PropertyChanged.
    ''' </summary>
    Public Sub CopyStepInfo(ByVal pStepInfo As IStepInfoWorkflow)
        msName = pStepInfo.Name
        mbUsingEditTemplates = pStepInfo.UsingEditTemplates
        mbUsingClassicSnapping = pStepInfo.UsingClassicSnapping
        msConstructionTool = pStepInfo.ConstructionTool
        msEditTask = pStepInfo.EditTask
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Return New StepInfo(Me)
    End Function

    ''' <summary>
    ''' Empties every workflow value and sets the flags to their defaults, raising no
    ''' PropertyChanged.
    ''' </summary>
    Public Sub Clear()
        CopyStepInfo(New StepInfo())
    End Sub

    ''' <summary>
    ''' Sets the workflow values from the element's children, raising no PropertyChanged; a value
    ''' with no child is cleared.
    ''' </summary>
    Public Sub PopulateFromWorkflowXmlNode(ByVal node As Xml.XmlNode)
        Clear()
        For Each child As Xml.XmlNode In node.ChildNodes
            Select Case child.Name
                Case "name"
                    msName = child.InnerText
                Case "using_edit_templates"
                    mbUsingEditTemplates = Xml.XmlConvert.ToBoolean(child.InnerText)
                Case "using_classic_snapping"
                    mbUsingClassicSnapping = Xml.XmlConvert.ToBoolean(child.InnerText)
                Case "construction_tool"
                    msConstructionTool = child.InnerText
                Case "edit_task"
                    msEditTask = child.InnerText
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Writes one element a workflow value, each line starting with sIndent: the construction
    ''' tool when the host edits with templates, else the edit task.
    ''' </summary>
    Public Sub WriteToWorkflowXMLString(ByVal sb As Text.StringBuilder, ByVal bUsingEditTemplates As Boolean, ByVal sIndent As String)
        WriteElement(sb, sIndent, "name", msName)
        WriteElement(sb, sIndent, "using_edit_templates", Xml.XmlConvert.ToString(mbUsingEditTemplates))
        WriteElement(sb, sIndent, "using_classic_snapping", Xml.XmlConvert.ToString(mbUsingClassicSnapping))
        If bUsingEditTemplates Then
            WriteElement(sb, sIndent, "construction_tool", msConstructionTool)
        Else
            WriteElement(sb, sIndent, "edit_task", msEditTask)
        End If
    End Sub

    Private Shared Sub WriteElement(ByVal sb As Text.StringBuilder, ByVal sIndent As String, ByVal sTag As String, ByVal sValue As String)
        sb.Append(sIndent & "<" & sTag & ">" & Security.SecurityElement.Escape(sValue) & "</" & sTag & ">" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Makes the grid read the step's properties and their choices afresh.
    ''' </summary>
    Public Sub UpdatePropertyGridAttributes()
        TypeDescriptor.Refresh(Me)
    End Sub

End Class

''' <summary>
''' Offers a list of names for a step's item, raising the step's BeforeEditingItem before the list
''' is made.
''' </summary>
Friend MustInherit Class StepItemConverter
    Inherits StringConverter

    Public Overrides Function GetStandardValuesSupported(ByVal context As ITypeDescriptorContext) As Boolean
        Return True
    End Function

    Public Overrides Function GetStandardValues(ByVal context As ITypeDescriptorContext) As StandardValuesCollection
        Dim pStep As StepInfo = Nothing
        If context IsNot Nothing Then pStep = TryCast(context.Instance, StepInfo)
        If pStep IsNot Nothing Then pStep.OnBeforeEditingItem()
        Return New StandardValuesCollection(ItemNames())
    End Function

    Protected MustOverride Function ItemNames() As ArrayList

End Class

Friend Class ConstructionToolConverter
    Inherits StepItemConverter

    Protected Overrides Function ItemNames() As ArrayList
        Dim names As New ArrayList()
        For Each pTool As ConstructionToolItemConfig In StepConfiguration.Instance.GetAllConstructionTools()
            names.Add(pTool.Name)
        Next
        Return names
    End Function

End Class

Friend Class EditTaskConverter
    Inherits StepItemConverter

    Protected Overrides Function ItemNames() As ArrayList
        Dim names As New ArrayList()
        For Each sCategory As String In StepConfiguration.Instance.GetAllEditTaskCategoryNames()
            names.AddRange(StepConfiguration.Instance.GetEditTasks(sCategory))
        Next
        Return names
    End Function

End Class

Imports System.Collections.Specialized

''' <summary>
''' An item of the design content, known by its name.
''' </summary>
Public Class ConfigItem
    ''' <summary>
    ''' The name is the key an item is stored under when added; changing it later doesn't move the
    ''' item to a new key, and ConfigFileWriter writes the key for items inside frames and
    ''' categories.
    ''' </summary>
    Public Property Name As String
End Class

''' <summary>
''' A category of the design content: its items by name, in the order added.
''' </summary>
Public Class ConfigCategory
    Inherits ConfigItem
    ''' <summary>
    ''' Item values depend on the kind: snap agent and edit task categories hold name strings, the
    ''' others hold config objects. The dictionary can't be replaced, only filled or emptied.
    ''' </summary>
    Public ReadOnly Property Items As New OrderedDictionary()
End Class

''' <summary>
''' A data frame with its layers and composite templates, each by name.
''' </summary>
Public Class DataFrameConfig
    Inherits ConfigItem
    ''' <summary>
    ''' Both dictionaries are keyed by item name; StepConfiguration and ConfigFileReader fill them.
    ''' </summary>
    Public ReadOnly Property Layers As New OrderedDictionary()
    Public ReadOnly Property CompositeTemplates As New OrderedDictionary()
End Class

Public Class LayerItemConfig
    Inherits ConfigItem
End Class

Public Class CompositeTemplateItemConfig
    Inherits ConfigItem
End Class

''' <summary>A category of snap agents; its items are the agents' names.</summary>
Public Class SnapAgentCategoryConfig
    Inherits ConfigCategory
End Class

Public Class SnapCommandItemConfig
    Inherits ConfigItem
End Class

''' <summary>A category of edit tasks; its items are the tasks' names.</summary>
Public Class EditTaskCategoryConfig
    Inherits ConfigCategory
End Class

''' <summary>A category of command items; its items are ArcCommandItemConfig.</summary>
Public Class ArcCommandItemCategoryConfig
    Inherits ConfigCategory
End Class

Public Class ArcCommandItemConfig
    Inherits ConfigItem
End Class

''' <summary>A geoprocessing toolbox; its items are GPItemConfig.</summary>
Public Class GPItemToolboxConfig
    Inherits ConfigCategory
End Class

Public Class GPItemConfig
    Inherits ConfigItem
End Class

Public Class ConstructionToolItemConfig
    Inherits ConfigItem
End Class

''' <summary>
''' Keeps the styles of the steps.
''' </summary>
Public Class StyleManager
    ''' <summary>
    ''' The one list of styles; StepInfoStyles hands it out as is, so whatever a caller adds to that
    ''' list lands here.
    ''' </summary>
    Public ReadOnly Property Styles As New ArrayList()
End Class

''' <summary>
''' The design content, held in memory. Every kind is kept by name in the order added: adding
''' under a name that is there already replaces the item, and a data frame or category added under
''' a name that is there already gives its items to the one held. An item added to a data frame or
''' category that is missing makes it first, as a construction tool category comes into being with
''' its first tool. Lookups of what is missing give Nothing or an empty list.
''' </summary>
Public Class StepConfiguration
    Implements IStepConfiguration

    ''' <summary>
    ''' One shared instance, which ConfigFileWriter writes from and ConfigFileReader fills.
    ''' </summary>
    Public Shared ReadOnly Instance As New StepConfiguration()

    ''' <summary>
    ''' Every dictionary is keyed by name and keeps insertion order, the order the Get methods and
    ''' the written file follow. Reading a missing key gives Nothing instead of throwing, and
    ''' storing under a key already there replaces the value in place. Keys compare
    ''' case-sensitively, so "Parcels" and "parcels" are two entries.
    ''' </summary>
    Private mDataFrames As New OrderedDictionary()
    Private mSnapAgentCategories As New OrderedDictionary()
    Private mSnapCmds As New OrderedDictionary()
    Private mEditTaskCategories As New OrderedDictionary()
    Private mCmdItemCategories As New OrderedDictionary()
    Private mToolboxes As New OrderedDictionary()
    Private mConstructionToolCategories As New OrderedDictionary()
    ''' <summary>
    ''' Kept for the life of the instance; ClearAllContent empties its list rather than replacing
    ''' it.
    ''' </summary>
    Private mStyleManager As New StyleManager()

#Region "Helpers"

    ' The entry under that name, made first when missing.
    Private Shared Function Entry(Of T As {ConfigItem, New})(ByVal dict As OrderedDictionary, ByVal sName As String) As T
        ' Makes and stores a T holding only the name when the key is missing, then returns what is
        ' held. Example: AddEditTaskItem("Modify Tasks", "Reshape Feature") with no such category
        ' first stores a new EditTaskCategoryConfig named "Modify Tasks". An entry already held
        ' under the name must be a T, or the cast throws.
        If dict(sName) Is Nothing Then dict(sName) = New T With {.Name = sName}
        Return CType(dict(sName), T)
    End Function

    Private Shared Sub CopyItems(ByVal source As OrderedDictionary, ByVal target As OrderedDictionary)
        ' Each source key overwrites or joins the target: keys already in the target keep their
        ' place and new ones follow at its end. The same item objects end up in both dictionaries.
        For Each de As DictionaryEntry In source
            target(de.Key) = de.Value
        Next
    End Sub

    Private Shared Sub AddCategory(ByVal dict As OrderedDictionary, ByVal pCategory As ConfigCategory)
        ' The first category added under a name is stored itself, so later changes the caller
        ' makes to it show here. A later one of the same name only gives its items to the held
        ' category and is not kept.
        If dict(pCategory.Name) Is Nothing Then
            dict(pCategory.Name) = pCategory
        Else
            CopyItems(pCategory.Items, CType(dict(pCategory.Name), ConfigCategory).Items)
        End If
    End Sub

    Private Shared Function Items(ByVal dict As OrderedDictionary, ByVal sCategory As String) As IList
        Dim pCategory As ConfigCategory = CType(dict(sCategory), ConfigCategory)
        ' A missing category gives an empty list instead of Nothing.
        If pCategory Is Nothing Then Return New ArrayList()
        ' The list is a copy, so adding to it or removing from it leaves the category alone; the
        ' items in it are the held ones.
        Return New ArrayList(pCategory.Items.Values)
    End Function

    ''' <summary>
    ''' Joins the categories in order, each with its items in order, duplicates kept: categories A
    ''' with x and y and B with x give x, y, x.
    ''' </summary>
    Private Shared Function AllItems(ByVal dict As OrderedDictionary) As IList
        Dim all As New ArrayList()
        For Each pCategory As ConfigCategory In dict.Values
            all.AddRange(pCategory.Items.Values)
        Next
        Return all
    End Function

    ''' <summary>
    ''' For a missing frame a new empty dictionary is returned, so lookups give Nothing and removals
    ''' change nothing without a check; for a held frame its own dictionary is returned, so removals
    ''' act on it.
    ''' </summary>
    Private Function FrameItems(ByVal sDataFrameName As String, ByVal part As Func(Of DataFrameConfig, OrderedDictionary)) As OrderedDictionary
        Dim pFrame As DataFrameConfig = GetDataFrame(sDataFrameName)
        If pFrame Is Nothing Then Return New OrderedDictionary()
        Return part(pFrame)
    End Function

    ''' <summary>
    ''' Like AllItems, over the chosen part of every data frame in order.
    ''' </summary>
    Private Function AllFrameItems(ByVal part As Func(Of DataFrameConfig, OrderedDictionary)) As IList
        Dim all As New ArrayList()
        For Each pFrame As DataFrameConfig In mDataFrames.Values
            all.AddRange(part(pFrame).Values)
        Next
        Return all
    End Function

#End Region

#Region "Data frames"

    Public Sub AddDataframe(ByVal configDataFrame As DataFrameConfig) Implements IStepConfiguration.AddDataframe
        ' The first frame of a name is stored itself; a later one of that name gives its layers
        ' and templates to the held frame, replacing those of the same name, and is not kept.
        If mDataFrames(configDataFrame.Name) Is Nothing Then
            mDataFrames(configDataFrame.Name) = configDataFrame
        Else
            CopyItems(configDataFrame.Layers, GetDataFrame(configDataFrame.Name).Layers)
            CopyItems(configDataFrame.CompositeTemplates, GetDataFrame(configDataFrame.Name).CompositeTemplates)
        End If
    End Sub

    Public Sub AddLayerItem(ByVal sDataFrameName As String, ByVal itemLayer As LayerItemConfig) Implements IStepConfiguration.AddLayerItem
        ' Adding a layer to a frame that is missing makes the frame first; a layer of the same
        ' name is replaced.
        Entry(Of DataFrameConfig)(mDataFrames, sDataFrameName).Layers(itemLayer.Name) = itemLayer
    End Sub

    Public Sub AddCompositeTemplate(ByVal sDataFrameName As String, ByVal template As CompositeTemplateItemConfig) Implements IStepConfiguration.AddCompositeTemplate
        Entry(Of DataFrameConfig)(mDataFrames, sDataFrameName).CompositeTemplates(template.Name) = template
    End Sub

    Public Sub RemoveLayerItem(ByVal sDataFrameName As String, ByVal itemLayer As LayerItemConfig) Implements IStepConfiguration.RemoveLayerItem
        RemoveLayerItem(sDataFrameName, itemLayer.Name)
    End Sub

    Public Sub RemoveLayerItem(ByVal sDataFrameName As String, ByVal sLayerName As String) Implements IStepConfiguration.RemoveLayerItem
        ' Does nothing when the frame or the layer is missing.
        FrameItems(sDataFrameName, Function(f) f.Layers).Remove(sLayerName)
    End Sub

    Public Sub RemoveDataFrame(ByVal sDataFrameName As String) Implements IStepConfiguration.RemoveDataFrame
        ' The frame's layers and templates go with it, so they drop out of GetAllLayerItems and
        ' GetAllCompositeTemplates.
        mDataFrames.Remove(sDataFrameName)
    End Sub

    Public Function GetDataFrame(ByVal sDataFrameName As String) As DataFrameConfig Implements IStepConfiguration.GetDataFrame
        Return CType(mDataFrames(sDataFrameName), DataFrameConfig)
    End Function

    Public Function GetAllDataFrames() As IList Implements IStepConfiguration.GetAllDataFrames
        ' A copy of the frame list; the frames in it are the held ones, so changes to them stay.
        Return New ArrayList(mDataFrames.Values)
    End Function

    Public Function GetDataFrameNames() As IList Implements IStepConfiguration.GetDataFrameNames
        Return New ArrayList(mDataFrames.Keys)
    End Function

    Public Function GetLayerItem(ByVal sDataFrameName As String, ByVal sLayername As String) As LayerItemConfig Implements IStepConfiguration.GetLayerItem
        ' Nothing when either the frame or the layer is missing, since FrameItems gives an empty
        ' dictionary for a missing frame.
        Return CType(FrameItems(sDataFrameName, Function(f) f.Layers)(sLayername), LayerItemConfig)
    End Function

    Public Function GetLayerItems(ByVal sDataFrameName As String) As IList Implements IStepConfiguration.GetLayerItems
        Return New ArrayList(FrameItems(sDataFrameName, Function(f) f.Layers).Values)
    End Function

    Public Function GetAllLayerItems() As IList Implements IStepConfiguration.GetAllLayerItems
        Return AllFrameItems(Function(f) f.Layers)
    End Function

    Public Function GetCompositeTemplate(ByVal sDataFrameName As String, ByVal sTemplateName As String) As CompositeTemplateItemConfig Implements IStepConfiguration.GetCompositeTemplate
        Return CType(FrameItems(sDataFrameName, Function(f) f.CompositeTemplates)(sTemplateName), CompositeTemplateItemConfig)
    End Function

    Public Function GetCompositeTemplates(ByVal sDataFrameName As String) As IList Implements IStepConfiguration.GetCompositeTemplates
        Return New ArrayList(FrameItems(sDataFrameName, Function(f) f.CompositeTemplates).Values)
    End Function

    Public Function GetAllCompositeTemplates() As IList Implements IStepConfiguration.GetAllCompositeTemplates
        Return AllFrameItems(Function(f) f.CompositeTemplates)
    End Function

    Public Sub ClearAllDataFrames() Implements IStepConfiguration.ClearAllDataFrames
        ' Removes every frame along with its layers and templates.
        mDataFrames.Clear()
    End Sub

#End Region

#Region "Snap agents and snap commands"

    Public Sub AddSnapAgentCategory(ByVal configSnapAgentCat As SnapAgentCategoryConfig) Implements IStepConfiguration.AddSnapAgentCategory
        AddCategory(mSnapAgentCategories, configSnapAgentCat)
    End Sub

    Public Sub AddSnapAgentItem(ByVal sSnapAgentCategory As String, ByVal sSnapAgentItem As String) Implements IStepConfiguration.AddSnapAgentItem
        ' Each agent is stored under its own name with the name as value, so GetSnapAgents gives
        ' strings and adding an agent twice keeps one entry.
        Entry(Of SnapAgentCategoryConfig)(mSnapAgentCategories, sSnapAgentCategory).Items(sSnapAgentItem) = sSnapAgentItem
    End Sub

    Public Function GetAllSnapAgentCategories() As IList Implements IStepConfiguration.GetAllSnapAgentCategories
        Return New ArrayList(mSnapAgentCategories.Values)
    End Function

    Public Function GetAllSnapAgentCategoryNames() As IList Implements IStepConfiguration.GetAllSnapAgentCategoryNames
        Return New ArrayList(mSnapAgentCategories.Keys)
    End Function

    Public Function GetSnapAgents(ByVal sSnapAgentCategory As String) As IList Implements IStepConfiguration.GetSnapAgents
        Return Items(mSnapAgentCategories, sSnapAgentCategory)
    End Function

    Public Function GetAllSnapAgents() As IList Implements IStepConfiguration.GetAllSnapAgents
        Return AllItems(mSnapAgentCategories)
    End Function

    Public Sub ClearAllSnapAgents() Implements IStepConfiguration.ClearAllSnapAgents
        mSnapAgentCategories.Clear()
    End Sub

    Public Sub AddSnapCmdItem(ByVal snapCmdItem As SnapCommandItemConfig) Implements IStepConfiguration.AddSnapCmdItem
        ' Snap commands have no categories; one of the same name replaces the held one in its
        ' place.
        mSnapCmds(snapCmdItem.Name) = snapCmdItem
    End Sub

    Public Function GetAllSnapCmds() As IList Implements IStepConfiguration.GetAllSnapCmds
        Return New ArrayList(mSnapCmds.Values)
    End Function

    Public Sub ClearAllSnapCmds() Implements IStepConfiguration.ClearAllSnapCmds
        mSnapCmds.Clear()
    End Sub

#End Region

#Region "Edit tasks"

    Public Sub AddEditTaskCategory(ByVal configEditTaskCat As EditTaskCategoryConfig) Implements IStepConfiguration.AddEditTaskCategory
        AddCategory(mEditTaskCategories, configEditTaskCat)
    End Sub

    Public Sub AddEditTaskItem(ByVal sEditTaskCategory As String, ByVal sEditTaskItem As String) Implements IStepConfiguration.AddEditTaskItem
        ' As for snap agents: the task name is both key and value, and a missing category is made
        ' first.
        Entry(Of EditTaskCategoryConfig)(mEditTaskCategories, sEditTaskCategory).Items(sEditTaskItem) = sEditTaskItem
    End Sub

    Public Function GetAllEditTaskCategories() As IList Implements IStepConfiguration.GetAllEditTaskCategories
        Return New ArrayList(mEditTaskCategories.Values)
    End Function

    Public Function GetAllEditTaskCategoryNames() As IList Implements IStepConfiguration.GetAllEditTaskCategoryNames
        Return New ArrayList(mEditTaskCategories.Keys)
    End Function

    Public Function GetEditTasks(ByVal sEditTaskCategory As String) As IList Implements IStepConfiguration.GetEditTasks
        Return Items(mEditTaskCategories, sEditTaskCategory)
    End Function

    Public Sub ClearAllEditTasks() Implements IStepConfiguration.ClearAllEditTasks
        mEditTaskCategories.Clear()
    End Sub

#End Region

#Region "Command items"

    Public Sub AddCmdItemCategory(ByVal configCmdItemCat As ArcCommandItemCategoryConfig) Implements IStepConfiguration.AddCmdItemCategory
        AddCategory(mCmdItemCategories, configCmdItemCat)
    End Sub

    Public Sub AddArcCommandItem(ByVal sCommandItemCategory As String, ByVal configCmdItem As ArcCommandItemConfig) Implements IStepConfiguration.AddArcCommandItem
        ' The item is stored under its Name; a missing category is made first.
        Entry(Of ArcCommandItemCategoryConfig)(mCmdItemCategories, sCommandItemCategory).Items(configCmdItem.Name) = configCmdItem
    End Sub

    Public Function GetAllCommandItemCategories() As IList Implements IStepConfiguration.GetAllCommandItemCategories
        Return New ArrayList(mCmdItemCategories.Values)
    End Function

    Public Function GetAllCommandItemCategoryNames() As IList Implements IStepConfiguration.GetAllCommandItemCategoryNames
        Return New ArrayList(mCmdItemCategories.Keys)
    End Function

    Public Function GetCommandItems(ByVal sCommandItemCategory As String) As IList Implements IStepConfiguration.GetCommandItems
        Return Items(mCmdItemCategories, sCommandItemCategory)
    End Function

    Public Function GetAllCommandItems() As IList Implements IStepConfiguration.GetAllCommandItems
        Return AllItems(mCmdItemCategories)
    End Function

    Public Sub ClearAllCommandItems() Implements IStepConfiguration.ClearAllCommandItems
        mCmdItemCategories.Clear()
    End Sub

#End Region

#Region "Geoprocessing tools"

    Public Sub AddGPToolbox(ByVal toolboxConfigItem As GPItemToolboxConfig) Implements IStepConfiguration.AddGPToolbox
        AddCategory(mToolboxes, toolboxConfigItem)
    End Sub

    Public Sub AddGPTool(ByVal sToolboxName As String, ByVal toolConfigItem As GPItemConfig) Implements IStepConfiguration.AddGPTool
        ' The tool is keyed by its Name; a missing toolbox is made first.
        Entry(Of GPItemToolboxConfig)(mToolboxes, sToolboxName).Items(toolConfigItem.Name) = toolConfigItem
    End Sub

    Public Function GetAllToolboxes() As IList Implements IStepConfiguration.GetAllToolboxes
        Return New ArrayList(mToolboxes.Values)
    End Function

    Public Function GetAllToolboxNames() As IList Implements IStepConfiguration.GetAllToolboxNames
        Return New ArrayList(mToolboxes.Keys)
    End Function

    Public Function GetGPItems(ByVal sToolbox As String) As IList Implements IStepConfiguration.GetGPItems
        Return Items(mToolboxes, sToolbox)
    End Function

    Public Function GetGPItem(ByVal sToolbox As String, ByVal sName As String) As GPItemConfig Implements IStepConfiguration.GetGPItem
        Dim pToolbox As GPItemToolboxConfig = CType(mToolboxes(sToolbox), GPItemToolboxConfig)
        ' Nothing for a missing toolbox; a tool missing from a held toolbox also gives Nothing
        ' through the dictionary lookup.
        If pToolbox Is Nothing Then Return Nothing
        Return CType(pToolbox.Items(sName), GPItemConfig)
    End Function

    Public Function GetAllGPItems() As IList Implements IStepConfiguration.GetAllGPItems
        Return AllItems(mToolboxes)
    End Function

    Public Sub ClearAllGPItems() Implements IStepConfiguration.ClearAllGPItems
        mToolboxes.Clear()
    End Sub

#End Region

#Region "Construction tools"

    Public Sub AddConstructionTool(ByVal sConstructionToolCategory As String, ByVal constructionTool As ConstructionToolItemConfig) Implements IStepConfiguration.AddConstructionTool
        ' Construction tool categories are plain ConfigCategory objects, the only kind with no Add
        ' method for the category, so a category exists only once its first tool is added.
        Entry(Of ConfigCategory)(mConstructionToolCategories, sConstructionToolCategory).Items(constructionTool.Name) = constructionTool
    End Sub

    ''' <summary>
    ''' The categories as ConfigCategory, each with its tools.
    ''' </summary>
    Public Function GetAllConstructionToolCategories() As IList Implements IStepConfiguration.GetAllConstructionToolCategories
        Return New ArrayList(mConstructionToolCategories.Values)
    End Function

    Public Function GetAllConstructionToolCategoryNames() As IList Implements IStepConfiguration.GetAllConstructionToolCategoryNames
        Return New ArrayList(mConstructionToolCategories.Keys)
    End Function

    Public Function GetConstructionTools(ByVal sConstructionToolCategory As String) As IList Implements IStepConfiguration.GetConstructionTools
        Return Items(mConstructionToolCategories, sConstructionToolCategory)
    End Function

    Public Function GetAllConstructionTools() As IList Implements IStepConfiguration.GetAllConstructionTools
        Return AllItems(mConstructionToolCategories)
    End Function

    Public Sub ClearAllConstructionTools() Implements IStepConfiguration.ClearAllConstructionTools
        ' Drops the categories along with their tools; they return only when tools are added
        ' again.
        mConstructionToolCategories.Clear()
    End Sub

#End Region

    Public ReadOnly Property StepInfoStyles() As IList Implements IStepConfiguration.StepInfoStyles
        Get
            ' The held list itself, not a copy as the Get methods give; ConfigFileReader adds
            ' styles through it.
            Return mStyleManager.Styles
        End Get
    End Property

    Public ReadOnly Property StyleManager() As StyleManager Implements IStepConfiguration.StyleManager
        Get
            Return mStyleManager
        End Get
    End Property

    ''' <summary>
    ''' Empties every kind, styles included, while this instance and its StyleManager stay the same
    ''' objects, so references held to them still work.
    ''' </summary>
    Public Sub ClearAllContent() Implements IStepConfiguration.ClearAllContent
        ClearAllDataFrames()
        ClearAllSnapAgents()
        ClearAllSnapCmds()
        ClearAllEditTasks()
        ClearAllCommandItems()
        ClearAllGPItems()
        ClearAllConstructionTools()
        ' Cleared in place, so lists obtained from StepInfoStyles before the call see the cleared
        ' content.
        mStyleManager.Styles.Clear()
    End Sub

End Class

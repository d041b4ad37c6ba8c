''' <summary>
''' The step design content: data frames with their layers and composite templates, snap agents,
''' snap commands, edit tasks, command items, geoprocessing tools, construction tools and styles.
''' </summary>
Public Interface IStepConfiguration
    ''' <summary>
    ''' The data frame is named by string; the template is stored under its own Name.
    ''' </summary>
    Sub AddCompositeTemplate(ByVal sDataFrameName As String, ByVal template As CompositeTemplateItemConfig)
    Sub AddDataframe(ByVal configDataFrame As DataFrameConfig)
    Sub AddLayerItem(ByVal sDataFrameName As String, ByVal itemLayer As LayerItemConfig)
    Sub AddSnapAgentCategory(ByVal configSnapAgentCat As SnapAgentCategoryConfig)
    ''' <summary>
    ''' Snap agents and edit tasks are added as bare names, while command items, tools, layers and
    ''' templates are config objects keyed by their Name.
    ''' </summary>
    Sub AddSnapAgentItem(ByVal sSnapAgentCategory As String, ByVal sSnapAgentItem As String)
    Sub AddSnapCmdItem(ByVal snapCmdItem As SnapCommandItemConfig)
    Sub AddEditTaskCategory(ByVal configEditTaskCat As EditTaskCategoryConfig)
    Sub AddEditTaskItem(ByVal sEditTaskCategory As String, ByVal sEditTaskItem As String)
    Sub AddCmdItemCategory(ByVal configCmdItemCat As ArcCommandItemCategoryConfig)
    Sub AddArcCommandItem(ByVal sCommandItemCategory As String, ByVal configCmdItem As ArcCommandItemConfig)
    Sub AddGPToolbox(ByVal toolboxConfigItem As GPItemToolboxConfig)
    Sub AddGPTool(ByVal sToolboxName As String, ByVal toolConfigItem As GPItemConfig)
    Sub AddConstructionTool(ByVal sConstructionToolCategory As String, ByVal constructionTool As ConstructionToolItemConfig)
    ''' <summary>
    ''' Both overloads remove by layer name; this one uses the item's Name.
    ''' </summary>
    Sub RemoveLayerItem(ByVal sDataFrameName As String, ByVal itemLayer As LayerItemConfig)
    Sub RemoveLayerItem(ByVal sDataFrameName As String, ByVal sLayerName As String)
    Sub RemoveDataFrame(ByVal sDataFrameName As String)
    Function GetCompositeTemplate(ByVal sDataFrameName As String, ByVal sTemplateName As String) As CompositeTemplateItemConfig
    ''' <summary>
    ''' Each list is untyped: the Names methods give strings, GetSnapAgents and GetEditTasks give
    ''' the agent and task names, and the rest give config objects.
    ''' </summary>
    Function GetCompositeTemplates(ByVal sDataFrameName As String) As IList
    ''' <summary>
    ''' The GetAll forms join the items of every data frame or category into one list, in order.
    ''' </summary>
    Function GetAllCompositeTemplates() As IList
    Function GetAllDataFrames() As IList
    Function GetDataFrameNames() As IList
    Function GetDataFrame(ByVal sDataFrameName As String) As DataFrameConfig
    Function GetAllLayerItems() As IList
    Function GetLayerItems(ByVal sDataFrameName As String) As IList
    Function GetLayerItem(ByVal sDataFrameName As String, ByVal sLayername As String) As LayerItemConfig
    Function GetAllSnapAgentCategories() As IList
    Function GetAllSnapAgentCategoryNames() As IList
    Function GetSnapAgents(ByVal sSnapAgentCategory As String) As IList
    Function GetAllSnapAgents() As IList
    Function GetAllSnapCmds() As IList
    Function GetAllEditTaskCategories() As IList
    Function GetAllEditTaskCategoryNames() As IList
    Function GetEditTasks(ByVal sEditTaskCategory As String) As IList
    Function GetAllCommandItemCategories() As IList
    Function GetAllCommandItemCategoryNames() As IList
    Function GetAllCommandItems() As IList
    Function GetCommandItems(ByVal sCommandItemCategory As String) As IList
    Function GetAllToolboxes() As IList
    Function GetAllToolboxNames() As IList
    Function GetAllGPItems() As IList
    Function GetGPItems(ByVal sToolbox As String) As IList
    Function GetGPItem(ByVal sToolbox As String, ByVal sName As String) As GPItemConfig
    ''' <summary>
    ''' Construction tool categories have no Add method of their own; they come from
    ''' AddConstructionTool.
    ''' </summary>
    Function GetAllConstructionToolCategories() As IList
    Function GetAllConstructionToolCategoryNames() As IList
    Function GetAllConstructionTools() As IList
    Function GetConstructionTools(ByVal sConstructionToolCategory As String) As IList
    Sub ClearAllContent()
    ''' <summary>
    ''' These per-kind Clear methods drop whole data frames and categories with their items, not
    ''' just the items.
    ''' </summary>
    Sub ClearAllDataFrames()
    Sub ClearAllSnapAgents()
    Sub ClearAllSnapCmds()
    Sub ClearAllEditTasks()
    Sub ClearAllCommandItems()
    Sub ClearAllGPItems()
    Sub ClearAllConstructionTools()
    ''' <summary>
    ''' StepInfoStyles and StyleManager reach the same styles: in StepConfiguration the first is the
    ''' manager's Styles list.
    ''' </summary>
    ReadOnly Property StepInfoStyles() As IList
    ReadOnly Property StyleManager() As StyleManager
End Interface

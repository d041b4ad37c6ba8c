''' <summary>
''' Writes all of StepConfiguration's content as one XML file:
''' a step_design_configuration element with a version, and under it one element a data frame,
''' category, snap command and style, each with a name attribute and its items as child elements.
''' </summary>
Friend Class ConfigFileWriter

    ''' <summary>
    ''' ConfigFileReader always checks the root name and checks the version when asked, so changing
    ''' either constant makes files written before the change be rejected.
    ''' </summary>
    Friend Const RootElement As String = "step_design_configuration"
    Friend Const Version As String = "1.0"

    ''' <summary>
    ''' Writes from the shared StepConfiguration.Instance in a fixed order of kinds. Only names are
    ''' written, so each item read back by ConfigFileReader is a new object holding just its name.
    ''' </summary>
    Public Sub WriteFile(ByVal sFileName As String)
        Dim cfg As StepConfiguration = StepConfiguration.Instance
        Dim settings As New Xml.XmlWriterSettings()
        settings.Indent = True
        ' XmlWriter.Create on a file name creates or overwrites the file; the Using block disposes
        ' the writer, flushing and closing it, even when writing throws.
        Using w As Xml.XmlWriter = Xml.XmlWriter.Create(sFileName, settings)
            w.WriteStartElement(RootElement)
            w.WriteAttributeString("version", Version)
            ' Layer and template names come from the dictionary keys, the names the items were
            ' stored under, not from their Name properties if those changed later.
            For Each pFrame As DataFrameConfig In cfg.GetAllDataFrames()
                StartItem(w, "data_frame", pFrame.Name)
                WriteItems(w, "layer", pFrame.Layers.Keys)
                WriteItems(w, "composite_template", pFrame.CompositeTemplates.Keys)
                w.WriteEndElement()
            Next
            ' WriteCategories handles each kind that groups named items in categories; snap
            ' commands and styles have none and are written flat.
            WriteCategories(w, "snap_agent_category", "snap_agent", cfg.GetAllSnapAgentCategories())
            For Each pCmd As SnapCommandItemConfig In cfg.GetAllSnapCmds()
                StartItem(w, "snap_command", pCmd.Name)
                w.WriteEndElement()
            Next
            WriteCategories(w, "edit_task_category", "edit_task", cfg.GetAllEditTaskCategories())
            WriteCategories(w, "command_item_category", "command_item", cfg.GetAllCommandItemCategories())
            WriteCategories(w, "gp_toolbox", "gp_tool", cfg.GetAllToolboxes())
            WriteCategories(w, "construction_tool_category", "construction_tool", cfg.GetAllConstructionToolCategories())
            ' Every style must be a String, since WriteItems casts each entry as it loops.
            WriteItems(w, "style", cfg.StepInfoStyles)
            w.WriteEndElement()
        End Using
    End Sub

    ''' <summary>
    ''' Leaves the element open so children can be written inside it; each caller closes it with
    ''' WriteEndElement.
    ''' </summary>
    Private Shared Sub StartItem(ByVal w As Xml.XmlWriter, ByVal sTag As String, ByVal sName As String)
        w.WriteStartElement(sTag)
        w.WriteAttributeString("name", sName)
    End Sub

    Private Shared Sub WriteItems(ByVal w As Xml.XmlWriter, ByVal sTag As String, ByVal names As IEnumerable)
        For Each sName As String In names
            StartItem(w, sTag, sName)
            w.WriteEndElement()
        Next
    End Sub

    ''' <summary>
    ''' Every list passed in must hold ConfigCategory objects, as each of StepConfiguration's
    ''' category lists does.
    ''' </summary>
    Private Shared Sub WriteCategories(ByVal w As Xml.XmlWriter, ByVal sTag As String, ByVal sItemTag As String, ByVal categories As IList)
        For Each pCategory As ConfigCategory In categories
            StartItem(w, sTag, pCategory.Name)
            WriteItems(w, sItemTag, pCategory.Items.Keys)
            w.WriteEndElement()
        Next
    End Sub

End Class

''' <summary>
''' Reads a file that ConfigFileWriter wrote into StepConfiguration.
''' </summary>
Friend Class ConfigFileReader

    ''' <summary>
    ''' Returns False, reading nothing, for XML that is not a step design configuration or, with
    ''' bCheckVersion, is of another version. Without bAppend the content is cleared first. A file
    ''' that is not XML throws.
    ''' </summary>
    Public Function ReadFile(ByVal sFileName As String, ByVal bAppend As Boolean, ByVal bCheckVersion As Boolean) As Boolean
        Dim doc As New Xml.XmlDocument()
        ' With no resolver, no external DTD or entity the file refers to is fetched during Load.
        doc.XmlResolver = Nothing
        doc.Load(sFileName)
        Dim root As Xml.XmlElement = doc.DocumentElement
        ' Both checks come before anything is cleared, so a rejected file leaves the current
        ' content as it was.
        If root.Name <> ConfigFileWriter.RootElement Then Return False
        If bCheckVersion AndAlso root.GetAttribute("version") <> ConfigFileWriter.Version Then Return False

        Dim cfg As StepConfiguration = StepConfiguration.Instance
        If Not bAppend Then cfg.ClearAllContent()
        ' "*" selects the root's child elements in document order; elements with other names match
        ' no Case and are skipped.
        For Each node As Xml.XmlElement In root.SelectNodes("*")
            Dim sName As String = node.GetAttribute("name")
            Select Case node.Name
                Case "data_frame"
                    ' The whole frame is built before AddDataframe, so a second data_frame element
                    ' of the same name merges its layers and templates into the first.
                    Dim pFrame As New DataFrameConfig With {.Name = sName}
                    For Each sLayer As String In ChildNames(node, "layer")
                        pFrame.Layers(sLayer) = New LayerItemConfig With {.Name = sLayer}
                    Next
                    For Each sTemplate As String In ChildNames(node, "composite_template")
                        pFrame.CompositeTemplates(sTemplate) = New CompositeTemplateItemConfig With {.Name = sTemplate}
                    Next
                    cfg.AddDataframe(pFrame)
                Case "snap_agent_category"
                    ' The category is added before its agents so it appears even with no children;
                    ' a repeated category name merges its agents into the held one.
                    cfg.AddSnapAgentCategory(New SnapAgentCategoryConfig With {.Name = sName})
                    For Each sAgent As String In ChildNames(node, "snap_agent")
                        cfg.AddSnapAgentItem(sName, sAgent)
                    Next
                Case "snap_command"
                    cfg.AddSnapCmdItem(New SnapCommandItemConfig With {.Name = sName})
                Case "edit_task_category"
                    cfg.AddEditTaskCategory(New EditTaskCategoryConfig With {.Name = sName})
                    For Each sTask As String In ChildNames(node, "edit_task")
                        cfg.AddEditTaskItem(sName, sTask)
                    Next
                Case "command_item_category"
                    cfg.AddCmdItemCategory(New ArcCommandItemCategoryConfig With {.Name = sName})
                    For Each sItem As String In ChildNames(node, "command_item")
                        cfg.AddArcCommandItem(sName, New ArcCommandItemConfig With {.Name = sItem})
                    Next
                Case "gp_toolbox"
                    cfg.AddGPToolbox(New GPItemToolboxConfig With {.Name = sName})
                    For Each sTool As String In ChildNames(node, "gp_tool")
                        cfg.AddGPTool(sName, New GPItemConfig With {.Name = sTool})
                    Next
                ' No category object is added here: the category comes into being only through its
                ' first tool, so an element with no construction_tool children leaves nothing
                ' behind.
                Case "construction_tool_category"
                    For Each sTool As String In ChildNames(node, "construction_tool")
                        cfg.AddConstructionTool(sName, New ConstructionToolItemConfig With {.Name = sTool})
                    Next
                Case "style"
                    ' Contains keeps styles unique, so a style already held, or listed twice in
                    ' the file, is added once.
                    If Not cfg.StepInfoStyles.Contains(sName) Then cfg.StepInfoStyles.Add(sName)
            End Select
        Next
        ' True also when no element was recognized.
        Return True
    End Function

    ''' <summary>
    ''' SelectNodes with a plain name matches direct children of that name only, in document order;
    ''' deeper elements are not seen.
    ''' </summary>
    Private Shared Function ChildNames(ByVal node As Xml.XmlElement, ByVal sTag As String) As IList
        Dim names As New ArrayList()
        For Each child As Xml.XmlElement In node.SelectNodes(sTag)
            names.Add(child.GetAttribute("name"))
        Next
        Return names
    End Function

End Class

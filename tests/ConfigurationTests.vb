Imports System.IO
Imports System.Windows.Forms
Imports Esri.Apf.Apps.TaskAssistantSDK
Imports Xunit

''' <summary>
''' The design content and its configuration files, through the control.
''' </summary>
Public Class ConfigurationTests
    Inherits GridTest

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so each test gets its own folder
    ''' under the temp path, named by a fresh GUID in "N" form. Only NewFile creates it; the save
    ''' test writes under a "made" subfolder that nothing in this file creates.
    ''' </summary>
    Private ReadOnly mFolder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))

    ''' <summary>
    ''' CreateDirectory does nothing when the folder is already there, so this can be called once
    ''' per file; a file of the same name is overwritten.
    ''' </summary>
    Private Function NewFile(ByVal sName As String, ByVal sText As String) As String
        Dim sPath As String = Path.Combine(mFolder, sName)
        Directory.CreateDirectory(mFolder)
        File.WriteAllText(sPath, sText)
        Return sPath
    End Function

    ''' <summary>
    ''' Gives each item's name for comparison: a ConfigItem gives its Name, and anything else goes
    ''' through CStr, so lists of plain strings and lists of config items compare alike. Order is
    ''' kept, so every Assert.Equal on these arrays also checks order.
    ''' </summary>
    Private Shared Function Names(ByVal items As IList) As String()
        Return items.Cast(Of Object)().Select(Function(o) If(TypeOf o Is ConfigItem, CType(o, ConfigItem).Name, CStr(o))).ToArray()
    End Function

    ''' <summary>
    ''' Adds one item of each kind not covered elsewhere (snap command, edit task, command item, GP
    ''' tool, construction tool, style), so the clear checks and the save round trip cover them too.
    ''' </summary>
    Private Sub AddOneOfTheOtherKinds()
        Grid.AddSnapCmdItem(New SnapCommandItemConfig With {.Name = "Snap Tolerance"})
        Grid.AddEditTaskItem("Modify", "Reshape")
        Grid.AddArcCommandItem("Editor", New ArcCommandItemConfig With {.Name = "Split"})
        Grid.AddGPTool("Analysis", New GPItemConfig With {.Name = "Buffer"})
        Grid.AddConstructionTool("Polygon", New ConstructionToolItemConfig With {.Name = "Rectangle"})
        Grid.StepInfoStyles.Add("Bold")
    End Sub

    <Fact>
    Public Sub DesignContent_IsAddedFoundRemovedAndCleared_ThroughTheControl()
        ' Clears first so that items left by other tests don't enter the name lists checked below.
        Grid.ClearAllContent()
        Dim pParcels As New LayerItemConfig With {.Name = "Parcels"}
        Grid.AddDataframe(New DataFrameConfig With {.Name = "Layers"})
        Grid.AddLayerItem("Layers", pParcels)
        ' "Roads" was never added as a data frame, yet the layer is accepted; the next line shows
        ' that the frame was made and listed after "Layers", in the order of adding.
        Grid.AddLayerItem("Roads", New LayerItemConfig With {.Name = "Streets"})
        Grid.AddCompositeTemplate("Layers", New CompositeTemplateItemConfig With {.Name = "Lot"})
        Assert.Equal(New String() {"Layers", "Roads"}, Names(Grid.GetDataFrameNames()))
        ' Same, not Equal: the held item is the object passed in, which is what lets
        ' RemoveLayerItem below find it by reference.
        Assert.Same(pParcels, Grid.GetLayerItem("Layers", "Parcels"))
        Assert.Equal(New String() {"Parcels", "Streets"}, Names(Grid.GetAllLayerItems()))
        Assert.Equal("Lot", Grid.GetCompositeTemplate("Layers", "Lot").Name)
        Assert.Equal(New String() {"Lot"}, Names(Grid.GetAllCompositeTemplates()))
        Grid.RemoveLayerItem("Layers", pParcels)
        Assert.Empty(Grid.GetLayerItems("Layers"))
        ' After the frame is removed, GetDataFrame gives Nothing, but GetLayerItems on the same
        ' name gives an empty list rather than Nothing.
        Grid.RemoveDataFrame("Roads")
        Assert.Null(Grid.GetDataFrame("Roads"))
        Assert.Empty(Grid.GetLayerItems("Roads"))

        ' A category added under a name that is there gives its items to the one held.
        Grid.AddSnapAgentItem("Vertex", "End")
        Dim pVertex As New SnapAgentCategoryConfig With {.Name = "Vertex"}
        pVertex.Items.Add("Start", "Start")
        Grid.AddSnapAgentCategory(pVertex)
        Grid.AddSnapAgentItem("Edge", "Midpoint")
        ' "End" came first through AddSnapAgentItem, and "Start" was merged in from pVertex
        ' afterwards, so End precedes Start. "Edge" was made last, so the categories read Vertex,
        ' Edge.
        Assert.Equal(New String() {"End", "Start"}, Names(Grid.GetSnapAgents("Vertex")))
        Assert.Equal(New String() {"Vertex", "Edge"}, Names(Grid.GetAllSnapAgentCategoryNames()))
        ' Three agents: End and Start under Vertex, plus Midpoint under Edge.
        Assert.Equal(3, Grid.GetAllSnapAgents().Count)

        AddOneOfTheOtherKinds()
        Assert.Equal(New String() {"Reshape"}, Names(Grid.GetEditTasks("Modify")))
        Assert.Equal(New String() {"Split"}, Names(Grid.GetAllCommandItems()))
        Assert.Equal("Buffer", Grid.GetGPItem("Analysis", "Buffer").Name)
        Assert.Equal(New String() {"Polygon"}, Names(Grid.GetAllConstructionToolCategoryNames()))
        ' StepInfoStyles is the style manager's own list, not a copy, so the "Bold" added through
        ' it in AddOneOfTheOtherKinds reaches the manager.
        Assert.Same(Grid.StyleManager.Styles, Grid.StepInfoStyles)

        ' Only the snap agent categories are emptied; the one snap command from
        ' AddOneOfTheOtherKinds is still there.
        Grid.ClearAllSnapAgents()
        Assert.Empty(Grid.GetAllSnapAgentCategories())
        Assert.Single(Grid.GetAllSnapCmds())
        Grid.ClearAllContent()
        ' ClearAllContent, unlike ClearAllSnapAgents, empties every kind, styles included.
        For Each all As IList In New IList() {Grid.GetAllDataFrames(), Grid.GetAllSnapCmds(), Grid.GetAllEditTaskCategories(),
                Grid.GetAllCommandItemCategories(), Grid.GetAllToolboxes(), Grid.GetAllConstructionTools(), Grid.StepInfoStyles}
            Assert.Empty(all)
        Next
    End Sub

    <Fact>
    Public Sub SaveClearOpenAndAppend_GiveTheContentBack()
        Grid.ClearAllContent()
        Grid.AddLayerItem("Layers", New LayerItemConfig With {.Name = "Parcels & Lots"})
        Grid.AddCompositeTemplate("Layers", New CompositeTemplateItemConfig With {.Name = "Lot"})
        Grid.AddDataframe(New DataFrameConfig With {.Name = "Empty"})
        Grid.AddSnapAgentItem("Vertex", "End")
        AddOneOfTheOtherKinds()
        ' The name holds an ampersand, and one data frame has no items, so the round trip also
        ' covers escaping and an empty frame.
        Dim sFile As String = Path.Combine(mFolder, "made", "config.xml")
        Grid.SaveConfigFile(sFile)
        Dim sSaved As String = File.ReadAllText(sFile)

        Grid.ClearAllContent()
        Grid.AddSnapCmdItem(New SnapCommandItemConfig With {.Name = "Left over"})
        ' A second argument of False replaces the content: the re-saved text equals the first
        ' save, so the "Left over" snap command added after clearing is gone.
        Assert.True(Grid.OpenConfigFile(sFile, False, True))
        Grid.SaveConfigFile(sFile)
        Assert.Equal(sSaved, File.ReadAllText(sFile))

        Grid.ClearAllContent()
        Grid.AddEditTaskItem("Modify", "Cut")
        Grid.AddEditTaskItem("Create", "Sketch")
        ' True appends. The file's Reshape joins the Cut already held under Modify. Create, which
        ' is not in the file, stays after Modify, so category order follows the content that was
        ' already there.
        Assert.True(Grid.OpenConfigFile(sFile, True, True))
        Assert.Equal(New String() {"Cut", "Reshape"}, Names(Grid.GetEditTasks("Modify")))
        Assert.Equal(New String() {"Modify", "Create"}, Names(Grid.GetAllEditTaskCategoryNames()))
        Assert.Equal(New String() {"Layers", "Empty"}, Names(Grid.GetDataFrameNames()))
    End Sub

    <Fact>
    Public Sub OpenConfigFile_RefusesOtherFiles_AndAsksToBrowseForAMissingOne()
        Grid.ClearAllContent()
        Grid.AddEditTaskItem("Modify", "Reshape")
        Dim sOther As String = NewFile("other.xml", "<tasks/>")
        ' Same root element as the file accepted in the drop test, but with version 0.9 instead of
        ' 1.0; it is refused with a read error.
        Dim sOldVersion As String = NewFile("old.xml", "<step_design_configuration version=""0.9""><snap_command name=""x""/></step_design_configuration>")
        Dim sNotXml As String = NewFile("notes.xml", "not xml")
        ' This call runs outside the answerer, so the test counts on no dialog being shown for a
        ' file with another root element when the third argument is False.
        Assert.False(Grid.OpenConfigFile(sOther, False, False))
        Using answerer As New DialogAnswerer(DialogResult.No)
            Assert.False(Grid.OpenConfigFile(sOldVersion, False, True))
            Assert.False(Grid.OpenConfigFile(sNotXml, False, False))
            Assert.False(Grid.OpenConfigFile(Path.Combine(mFolder, "missing.xml"), False, True))
            ' One caption per refused call, in call order. The text that isn't XML gets a read
            ' error even with the third argument False.
            Assert.Equal(New String() {"Configuration File Read Error", "Configuration File Read Error", "Configuration File Not Found"}, answerer.Captions())
        End Using
        ' None of the failed opens changed the content: only the Reshape task remains, in a single
        ' category.
        Assert.Equal(New String() {"Reshape"}, Names(Grid.GetAllEditTaskCategories().Cast(Of EditTaskCategoryConfig)().Single().Items.Keys.Cast(Of String)().ToList()))
    End Sub

    <Fact>
    Public Sub DropOfAnXmlFile_AppendsItAsConfiguration()
        Grid.ClearAllContent()
        Grid.AddEditTaskItem("Modify", "Reshape")
        Dim sFile As String = NewFile("dropped.xml", "<step_design_configuration version=""1.0""><snap_command name=""Dropped""/></step_design_configuration>")
        Dim data As New DataObject()
        data.SetData(DataFormats.FileDrop, New String() {sFile})
        ' Sends the grid a drop of one file path; the drop appends rather than replaces, since the
        ' edit task added before it is still there afterwards.
        RaiseOnGrid("OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Assert.Equal(New String() {"Dropped"}, Names(Grid.GetAllSnapCmds()))
        Assert.Equal(New String() {"Reshape"}, Names(Grid.GetEditTasks("Modify")))
    End Sub

End Class

''' <summary>
''' The configuration that the control loads when it starts and writes when it goes away.
''' </summary>
Public Class StartupTests

    ''' <summary>
    ''' Showing the form and pumping messages lets the grid's start-up work run before the action.
    ''' Leaving the Using block disposes the form and the grid, which is when the test expects the
    ''' user file to be written.
    ''' </summary>
    Private Shared Sub WithNewGrid(ByVal action As Action(Of StepPropertyGrid))
        Using f As New Form()
            Dim pGrid As New StepPropertyGrid()
            f.Controls.Add(pGrid)
            f.Show()
            Application.DoEvents()
            action(pGrid)
        End Using
    End Sub

    <Fact>
    Public Sub OnStart_TheDefaultFileIsLoadedElseTheUsersFile_WhichIsWrittenWhenTheControlGoesAway()
        Dim cfg As StepConfiguration = StepConfiguration.Instance
        ' Comes from the test program's appSettings, with "" when it is absent; the test writes to
        ' and deletes this path, so it needs a value there.
        Dim sDefault As String = StepDesignConfig.Instance.DefaultConfigFile
        Dim sUserFile As String = New StepPropertyGrid().LocalUserConfigFile
        ' Deleted so that what is read from the user file later can only come from this run.
        File.Delete(sUserFile)
        cfg.ClearAllContent()
        cfg.AddSnapCmdItem(New SnapCommandItemConfig With {.Name = "From the default file"})
        Call New ConfigFileWriter().WriteFile(sDefault)
        Try
            ' Emptied so that the name the grid shows can only have come from the default file.
            cfg.ClearAllContent()
            WithNewGrid(Sub(g) Assert.Equal("From the default file", CType(g.GetAllSnapCmds()(0), ConfigItem).Name))
        Finally
            File.Delete(sDefault)
        End Try
        ' After the first grid has gone, the user file holds what was loaded from the default
        ' file.
        Assert.Contains("From the default file", File.ReadAllText(sUserFile))

        ' The default file is gone now, so this grid starts from the user file; the content it
        ' replaces is written back out when it is disposed.
        WithNewGrid(Sub(g)
                        g.ClearAllContent()
                        g.AddSnapCmdItem(New SnapCommandItemConfig With {.Name = "The user's"})
                    End Sub)
        Assert.Contains("The user's", File.ReadAllText(sUserFile))
        ' With the configuration emptied and no default file, the user file is the only place the
        ' third grid can get "The user's" from.
        cfg.ClearAllContent()
        WithNewGrid(Sub(g) Assert.Equal("The user's", CType(g.GetAllSnapCmds()(0), ConfigItem).Name))
    End Sub

End Class

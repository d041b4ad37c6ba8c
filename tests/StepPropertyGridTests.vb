Imports System.ComponentModel
Imports System.Windows.Forms
Imports Esri.Apf.Apps.TaskAssistantSDK
Imports Xunit

''' <summary>
''' The control's step jobs, through its menu items, keys and events.
''' </summary>
Public Class StepPropertyGridTests
    Inherits GridTest

    ''' <summary>
    ''' A minimal step document: the shared header and footer wrap one task_step named "Pasted". The
    ''' paste, drop, clipboard and key tests use it.
    ''' </summary>
    Private Shared ReadOnly StepXml As String = StepInfoGlobal.sHEADER & "<task_step><name>Pasted</name></task_step>" & StepInfoGlobal.sFOOTER

    <Fact>
    Public Sub SelectedStep_ShowsTheGroupOfItsNode_AndRaisesTheSelectionEvents()
        Dim before As New List(Of String)
        Dim after As New List(Of String)
        AddHandler Grid.BeforeSelectedStepInfo, Sub(s, e) before.Add(e.StepInfo.Name)
        AddHandler Grid.AfterSelectedStepInfo, Sub(s, e) after.Add(e.StepInfo.Name)
        ' ChildStep puts the step under the root task's tree node, and that placement makes the
        ' grid show the child step's properties instead of the task's.
        Dim pChild As StepInfo = ChildStep("Child")
        ' Mono's grid drops the first filter it is given, so the first step is shown twice.
        Grid.SelectedStep = New StepInfo("Loose")
        Grid.SelectedStep = New StepInfo("Loose")
        ' A step with no node and the root task both show the task-level properties, while a child
        ' shows ConstructionTool under edit templates and EditTask without them.
        Assert.Equal(New String() {"Name", "UsingClassicSnapping", "UsingEditTemplates"}, ShownProperties())
        Grid.SelectedStep = RootTask
        Assert.Equal(New String() {"Name", "UsingClassicSnapping", "UsingEditTemplates"}, ShownProperties())
        Grid.SelectedStep = pChild
        Assert.Equal(New String() {"ConstructionTool", "Name"}, ShownProperties())
        Host.EditTemplates = False
        ' Selecting the same step again still filters the grid using the host's current mode.
        Grid.SelectedStep = pChild
        Assert.Equal(New String() {"EditTask", "Name"}, ShownProperties())

        ' BeforeSelectedStepInfo is skipped when the step already selected is selected again,
        ' while AfterSelectedStepInfo fires every time; the two "Loose" steps are separate
        ' instances, so both raise it.
        Assert.Equal(New String() {"Loose", "Loose", "Task", "Child"}, before)
        Assert.Equal(New String() {"Loose", "Loose", "Task", "Child", "Child"}, after)
        Assert.True(Grid.mnuCopyStep.Enabled)
    End Sub

    <Fact>
    Public Sub EditInTheGrid_RaisesUpdateStepWithLabelAndValue_AndEnablesReset()
        Grid.SelectedStep = ChildStep("One")
        Assert.False(Grid.mnuResetStep.Enabled)
        EditInGrid("Name", "Two")
        ' UpdateStep carries the label and new value of the edited property, which the harness
        ' records as label=value.
        Assert.Equal(New String() {"Name=Two"}, Updates)
        Assert.True(Grid.mnuResetStep.Enabled)
    End Sub

    <Fact>
    Public Sub NewStep_IsNamedFromTheCounter_AndRaisedBeforeItIsSelected()
        Dim seen As New List(Of String)
        AddHandler Grid.NewStep, Sub(s, e) seen.Add(e.StepInfo.Name & " after " & Grid.SelectedStep.Name)
        Grid.SelectedStep = ChildStep("One")
        Grid.mnuNewStep.PerformClick()
        Grid.mnuNewStep.PerformClick()
        ' NewStep is raised while the previous step is still selected, and in a new grid the name
        ' counter starts at 1.
        Assert.Equal(New String() {"Step 1 after One", "Step 2 after Step 1"}, seen)
        Assert.Equal("Step 2", Grid.SelectedStep.Name)
    End Sub

    <Fact>
    Public Sub CopyThenPaste_OverwritesTheSelectedStep_WithOneUpdate()
        Dim pSource As StepInfo = ChildStep("Source")
        ' XML-special characters in the value must survive the round trip through the clipboard.
        pSource.ConstructionTool = "Polygon <&>"
        Grid.SelectedStep = pSource
        Grid.mnuCopyStep.PerformClick()
        ' Copy writes indented XML: the shared header, then the task_step indented by two spaces
        ' with its name on its own line.
        Assert.StartsWith(StepInfoGlobal.sHEADER & "  <task_step>" & vbCrLf & "    <name>Source</name>", Clipboard.GetText())

        Dim pTarget As StepInfo = ChildStep("Target")
        pTarget.EditTask = "Reshape"
        Grid.SelectedStep = pTarget
        Grid.mnuPasteStep.PerformClick()
        Assert.Equal("Source", pTarget.Name)
        Assert.Equal("Polygon <&>", pTarget.ConstructionTool)
        ' Paste replaces the whole step, so a value the copied step lacked becomes Nothing rather
        ' than being kept.
        Assert.Null(pTarget.EditTask)
        ' The whole paste is reported as one UpdateStep with label "All" and an empty value, not
        ' one event per property.
        Assert.Equal(New String() {"All="}, Updates)
        Assert.True(Grid.mnuResetStep.Enabled)
    End Sub

    <Fact>
    Public Sub Paste_OfBadXmlXmlWithoutAStepOrABadValue_GivesItsMessage_AndLeavesTheStep()
        Dim pTarget As StepInfo = ChildStep("Target")
        Grid.SelectedStep = pTarget
        Using answerer As New DialogAnswerer(DialogResult.OK)
            ' Three bad clipboards: unclosed XML, a header and footer with no step, and a step
            ' whose Boolean element holds "yes". The two that fail to read give "Paste Step
            ' Error"; the one with no step gives "Paste Step Properties".
            Clipboard.SetText("<?xml version=""1.0""?><root><task_step>")
            Grid.mnuPasteStep.PerformClick()
            Clipboard.SetText(StepInfoGlobal.sHEADER & StepInfoGlobal.sFOOTER)
            Grid.mnuPasteStep.PerformClick()
            Clipboard.SetText(StepXml.Replace("</name>", "</name><using_edit_templates>yes</using_edit_templates>"))
            Grid.mnuPasteStep.PerformClick()
            Assert.Equal(New String() {"Paste Step Error", "Paste Step Properties", "Paste Step Error"}, answerer.Captions())
        End Using
        Assert.Equal("Target", pTarget.Name)
        ' No failed paste changes the step or raises UpdateStep, and the grid still takes edits
        ' afterwards.
        Assert.Empty(Updates)
        EditInGrid("Name", "Two")
        Assert.Equal(New String() {"Name=Two"}, Updates)
    End Sub

    <Fact>
    Public Sub PasteAsNewStep_OnlyAfterYes_RaisesNewStepThenSelectsIt()
        Dim news As New List(Of String)
        AddHandler Grid.NewStep, Sub(s, e) news.Add(e.StepInfo.Name)
        Grid.SelectedStep = ChildStep("One")
        Clipboard.SetText(StepXml)
        Using answerer As New DialogAnswerer(DialogResult.No)
            ' Paste as new step first asks a question; answering No creates nothing.
            Grid.mnuPasteNewStep.PerformClick()
        End Using
        Assert.Empty(news)
        Using answerer As New DialogAnswerer(DialogResult.Yes)
            Grid.mnuPasteNewStep.PerformClick()
            Assert.Equal(New String() {"Paste Step"}, answerer.Captions())
        End Using
        Assert.Equal(New String() {"Pasted"}, news)
        Assert.Equal("Pasted", Grid.SelectedStep.Name)
    End Sub

    <Fact>
    Public Sub ClearStep_EmptiesTheValues_WithOneUpdate()
        Dim pStep As StepInfo = ChildStep("One")
        pStep.UsingEditTemplates = False
        pStep.ConstructionTool = "Polygon"
        Grid.SelectedStep = pStep
        Grid.mnuClearStep.PerformClick()
        ' Clear sets the strings to Nothing but sets UsingEditTemplates back to True.
        Assert.Null(pStep.Name)
        Assert.Null(pStep.ConstructionTool)
        Assert.True(pStep.UsingEditTemplates)
        Assert.Equal(New String() {"All="}, Updates)
    End Sub

    <Fact>
    Public Sub ResetStep_BringsBackTheStepAsItWasSelected()
        Dim resets As New List(Of String)
        AddHandler Grid.ResetStepEdits, Sub(s, e) resets.Add(e.OldStepInfo.Name & " > " & e.NewStepInfo.Name)
        Dim pStep As StepInfo = ChildStep("One")
        Grid.SelectedStep = pStep
        EditInGrid("Name", "Two")
        ' Reset restores the step as it was when selected, raises ResetStepEdits with the edited
        ' and restored names, and disables Reset again.
        Grid.mnuResetStep.PerformClick()
        Assert.Equal("One", pStep.Name)
        Assert.Equal(New String() {"Two > One"}, resets)
        Assert.False(Grid.mnuResetStep.Enabled)
    End Sub

    <Fact>
    Public Sub ClipboardMonitor_EnablesBothPastes_OnlyForXmlTextOrAnXmlFile()
        Clipboard.SetText(StepXml)
        ' The clipboard monitor runs through the form's message loop, so the test pumps messages
        ' long enough for it to see each change.
        Pump(1200)
        Assert.True(Grid.mnuPasteStep.Enabled And Grid.mnuPasteNewStep.Enabled)
        Clipboard.SetText("<root><task_step/></root>")
        Pump(1200)
        Assert.False(Grid.mnuPasteStep.Enabled Or Grid.mnuPasteNewStep.Enabled)
        ' A file drop naming a file with an upper-case .XML extension enables Paste.
        Clipboard.SetData(DataFormats.FileDrop, New String() {IO.Path.Combine(IO.Path.GetTempPath(), "steps.XML")})
        Pump(1200)
        Assert.True(Grid.mnuPasteStep.Enabled)
    End Sub

    <Fact>
    Public Sub DropOfText_PastesIntoTheStep()
        Dim pStep As StepInfo = ChildStep("One")
        Grid.SelectedStep = pStep
        Dim data As New DataObject(StepXml)
        ' OnDragEnter allows Copy for step text, and OnDragDrop then pastes as the menu does, with
        ' one "All=" update.
        Dim args As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
        RaiseOnGrid("OnDragEnter", args)
        Assert.Equal(DragDropEffects.Copy, args.Effect)
        RaiseOnGrid("OnDragDrop", args)
        Assert.Equal("Pasted", pStep.Name)
        Assert.Equal(New String() {"All="}, Updates)
    End Sub

    <Fact>
    Public Sub About_ShowsTheDialogWithVersionBuildAndImage()
        Dim image As Drawing.Image = Nothing
        ' The image is read in OnDialog while the dialog is still shown, because it is answered
        ' right after.
        Using answerer As New DialogAnswerer(DialogResult.OK) With {.OnDialog = Sub(f) image = CType(f, Esri.Apf.Windows.BaseAboutDialog).AboutHeaderImage}
            Grid.mnuAboutSD.PerformClick()
            Dim about As Esri.Apf.Windows.BaseAboutDialog = CType(answerer.Dialogs.Single(), Esri.Apf.Windows.BaseAboutDialog)
            Dim version As Version = GetType(StepPropertyGrid).Assembly.GetName().Version
            ' The title uses the assembly's major and minor version, and the application name ends
            ' with its build number.
            Assert.Equal("Step Designer " & version.ToString(2), about.AboutTitle)
            Assert.EndsWith("Build " & version.Build, about.AboutApplicationName)
            Assert.NotNull(image)
        End Using
    End Sub

    <Fact>
    Public Sub HandleKeyEvent_ActsOnlyWhenTheHostHandlesShortcutKeys()
        Dim pStep As StepInfo = ChildStep("One")
        Grid.SelectedStep = pStep
        ' Keys are ignored until RunningInArcmap is True. After that, Ctrl+D clears the step,
        ' Insert adds a new step and Ctrl+C copies.
        Grid.HandleKeyEvent(New KeyEventArgs(Keys.Control Or Keys.D))
        Assert.Equal("One", pStep.Name)

        Grid.RunningInArcmap = True
        Grid.HandleKeyEvent(New KeyEventArgs(Keys.Control Or Keys.D))
        Assert.Null(pStep.Name)
        Grid.HandleKeyEvent(New KeyEventArgs(Keys.Insert))
        Assert.Equal("Step 1", Grid.SelectedStep.Name)
        Grid.HandleKeyEvent(New KeyEventArgs(Keys.Control Or Keys.C))
        Assert.Contains("<name>Step 1</name>", Clipboard.GetText())
        ' Ctrl+V pastes only while the clipboard monitor has enabled Paste.
        Clipboard.SetText(StepXml)
        ' No messages were pumped after the clipboard was set, so Paste is not yet enabled and
        ' Ctrl+V changes nothing.
        Grid.HandleKeyEvent(New KeyEventArgs(Keys.Control Or Keys.V))
        Assert.Equal("Step 1", Grid.SelectedStep.Name)
    End Sub

    <Fact>
    Public Sub ListingTheChoicesOfAnItem_CopiesTheHostsModesOntoTheStep()
        ' Config is the shared instance, so entries added here stay for every later test in the
        ' run.
        Config.AddConstructionTool("Polygon", New ConstructionToolItemConfig With {.Name = "Polygon"})
        Config.AddEditTaskItem("Modify", "Reshape")
        Config.AddEditTaskItem("Create", "Create New Feature")
        Host.ClassicSnapping = True
        Dim pStep As StepInfo = ChildStep("One")
        Grid.SelectedStep = pStep
        ' The step is selected twice so the filter takes effect, as in the selection test.
        Grid.SelectedStep = pStep
        ' Listing an item's choices also copies the host's modes onto the step, as the snapping
        ' and template checks show.
        Assert.Contains("Polygon", StandardValues("ConstructionTool"))
        Assert.True(pStep.UsingClassicSnapping)

        Host.EditTemplates = False
        Grid.SelectedStep = pStep
        ' Intersect keeps the order of the listed values, so this also checks that the two edit
        ' tasks come in the order they were added.
        Assert.Equal(New String() {"Reshape", "Create New Feature"}, StandardValues("EditTask").Intersect({"Reshape", "Create New Feature"}))
        Assert.False(pStep.UsingEditTemplates)
    End Sub

    Private Function StandardValues(ByVal sLabel As String) As IEnumerable(Of String)
        Dim item As GridItem = GridItem(sLabel)
        ' The cast relies on the grid's items implementing ITypeDescriptorContext, so the
        ' converter receives the item as its context.
        Return item.PropertyDescriptor.Converter.GetStandardValues(CType(item, ITypeDescriptorContext)).Cast(Of String)()
    End Function

    <Fact>
    Public Sub RefreshGrid_RebuildsWithoutEvents_AndReset_EmptiesTheGrid()
        Dim pStep As StepInfo = ChildStep("One")
        Grid.SelectedStep = pStep
        Dim iEvents As Integer = 0
        AddHandler Grid.AfterSelectedStepInfo, Sub(s, e) iEvents += 1
        AddHandler Grid.BeforeSelectedStepInfo, Sub(s, e) iEvents += 1
        ' RefreshGrid rebuilds the grid for the same step without raising selection events; Reset
        ' clears the selection, raises one event and disables New, Clear and Reset.
        Grid.RefreshGrid()
        Assert.Same(pStep, Grid.SelectedStep)
        Assert.Equal(0, iEvents)
        Grid.Reset()
        Assert.Null(Grid.SelectedStep)
        Assert.False(Grid.mnuNewStep.Enabled Or Grid.mnuClearStep.Enabled Or Grid.mnuResetStep.Enabled)
        Assert.Equal(1, iEvents)
    End Sub

End Class
